using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace quameVik.CoreFoundation
{
    /// <summary>Writes JSON text, compact or indented.</summary>
    public class JsonTextWriter : IJsonWriter
    {
        private readonly StringBuilder _sb = new StringBuilder();
        private readonly Stack<bool> _first = new Stack<bool>();
        private readonly bool _indent;
        private readonly bool _forWebKit;
        private bool _afterMember;

        /// <param name="indent">one member or item per line, two spaces per level</param>
        /// <param name="forWebKit">also escape &lt; &gt; &amp; ' and the line separators, so the text can stand in a web page's script</param>
        public JsonTextWriter(bool indent = false, bool forWebKit = false)
        {
            _indent = indent;
            _forWebKit = forWebKit;
        }

        private void BeforeValue()
        {
            if (_afterMember)
            {
                _afterMember = false;
                return;
            }
            if (_first.Count > 0)
            {
                if (!_first.Peek())
                    _sb.Append(',');
                _first.Pop();
                _first.Push(false);
                NewLine();
            }
        }

        private void NewLine()
        {
            if (_indent)
                _sb.Append('\n').Append(' ', _first.Count * 2);
        }

        private void Open(char c)
        {
            BeforeValue();
            _sb.Append(c);
            _first.Push(true);
        }

        private void Close(char c)
        {
            bool empty = _first.Pop();
            if (!empty)
                NewLine();
            _sb.Append(c);
        }

        public void WriteStartObject() { Open('{'); }

        public void WriteEndObject() { Close('}'); }

        public void WriteStartArray() { Open('['); }

        public void WriteEndArray() { Close(']'); }

        public void WriteMember(string name)
        {
            BeforeValue();
            WriteQuoted(name);
            _sb.Append(_indent ? ": " : ":");
            _afterMember = true;
        }

        public void WriteString(string value)
        {
            BeforeValue();
            WriteQuoted(value);
        }

        public void WriteNumber(long value)
        {
            BeforeValue();
            _sb.Append(value.ToString(CultureInfo.InvariantCulture));
        }

        public void WriteNumber(double value)
        {
            BeforeValue();
            if (double.IsNaN(value) || double.IsInfinity(value))
                _sb.Append("null");
            else
                _sb.Append(value.ToString("R", CultureInfo.InvariantCulture));
        }

        public void WriteBoolean(bool value)
        {
            BeforeValue();
            _sb.Append(value ? "true" : "false");
        }

        public void WriteNull()
        {
            BeforeValue();
            _sb.Append("null");
        }

        private void WriteQuoted(string s)
        {
            _sb.Append('"');
            foreach (char c in s ?? string.Empty)
            {
                switch (c)
                {
                    case '"': _sb.Append("\\\""); break;
                    case '\\': _sb.Append("\\\\"); break;
                    case '\n': _sb.Append("\\n"); break;
                    case '\r': _sb.Append("\\r"); break;
                    case '\t': _sb.Append("\\t"); break;
                    case '\b': _sb.Append("\\b"); break;
                    case '\f': _sb.Append("\\f"); break;
                    default:
                        if (c < 0x20 || (_forWebKit && (c == '<' || c == '>' || c == '&' || c == '\'' || c == '\u2028' || c == '\u2029')))
                            _sb.Append("\\u").Append(((int)c).ToString("x4"));
                        else
                            _sb.Append(c);
                        break;
                }
            }
            _sb.Append('"');
        }

        public override string ToString()
        {
            return _sb.ToString();
        }
    }
}
