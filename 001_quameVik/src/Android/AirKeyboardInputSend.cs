using System;
using quameVik.Android;

namespace quameVik.Android
{
    /// <summary>
    /// Holds one input to send: a key direction with a repeat count, a piece of text, or a raw
    /// keyboard event with its args. Each constructor fills only its own fields; the rest keep
    /// their default values.
    /// </summary>
    public class AirKeyboardInputSend
    {

        /// <summary>
        /// type of input.
        /// </summary>
        AirKeyboardInputType type;
        /// <summary>
        /// cout of input.
        /// </summary>
        int count;
        /// <summary>
        /// value of input info.
        /// </summary>
        string text;
        /// <summary>
        /// keyboard type of input info.
        /// </summary>
        quameVik.CoreModule.EventKeyboard keyboardType;
        /// <summary>
        /// keyboard args of input info.
        /// </summary>
        quameVik.CoreModule.scEventKeyArgs _args;

        /// <summary>
        /// ctor for AirKeyboardInputSend.
        /// </summary>
        public AirKeyboardInputSend(AirKeyboardInputType type, int count)
        {
            // Count is only meaningful for the direction types; Text stays null here.
            this.type = type;
            this.count = count;
        }

        /// <summary>
        /// ctor for AirKeyboardInputSend.
        /// </summary>
        public AirKeyboardInputSend(AirKeyboardInputType type, string text)
        {
            // Count stays 0 with this constructor.
            this.type = type;
            this.text = text;
        }

        /// <summary>
        /// ctor for AirKeyboardInputSend.
        /// </summary>
        public AirKeyboardInputSend(quameVik.CoreModule.EventKeyboard type, quameVik.CoreModule.scEventKeyArgs e)
        {
            // Type is not set here, so ToString falls to whatever the default AirKeyboardInputType
            // value maps to.
            this.keyboardType = type;
            this._args = e;
        }

        /// <summary>
        /// get and set the Type.
        /// </summary>
        public AirKeyboardInputType Type { get => type; set => type = value; }
        /// <summary>
        /// get and set the Count.
        /// </summary>
        public int Count { get => count; set => count = value; }
        /// <summary>
        /// get and set the Text.
        /// </summary>
        public string Text { get => text; set => text = value; }

        /// <summary>
        /// get and set the KeyboardType.
        /// </summary>
        public quameVik.CoreModule.EventKeyboard KeyboardType { get => keyboardType; set => keyboardType = value; }

        /// <summary>
        /// get and set the args.
        /// </summary>
        public quameVik.CoreModule.scEventKeyArgs args { get => _args; set => _args = value; }

        /// <summary>
        /// return a value of current.
        /// </summary>
        public override string ToString()
        {
            switch (type)
            {
                case AirKeyboardInputType.Left:
                    return "Left";
                case AirKeyboardInputType.Up:
                    return "Up";
                case AirKeyboardInputType.Right:
                    return "Right";
                case AirKeyboardInputType.Down:
                    return "Down";
                // A null text prints as "Text: " with nothing after it.
                case AirKeyboardInputType.Text:
                    return "Text: " + text;
                // Keyboard-event instances and any other type use the base name of the class.
                default:
                    return base.ToString();
            }
        }
    }
}
