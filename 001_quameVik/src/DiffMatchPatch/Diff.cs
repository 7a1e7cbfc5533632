using System;

namespace DiffMatchPatch
{
#if !NET3

    /// <summary>
    ///      Class representing one diff operation.
    /// </summary>
    public class Diff
    {
        /// <summary>
        ///     One of: INSERT, DELETE or EQUAL.
        /// </summary>
        public Operation operation;
        /// <summary>
        ///     The text associated with this diff operation.
        /// </summary>
        public string text;

        /// <summary>
        ///     Constructor.  Initializes the diff with the provided values.
        /// </summary>
        /// <param name="operation">
        ///     One of INSERT, DELETE or EQUAL.
        /// </param>
        /// <param name="text">
        ///     The text being applied
        /// </param>
        public Diff(Operation operation, string text)
        {
            // Construct a diff with the specified operation and text.
            this.operation = operation;
            this.text = text;
        }


        /// <summary>
        ///     Display a human-readable version of this Diff.
        /// </summary>
        /// <returns>text version</returns>
        public override string ToString()
        {
            var prettyText = this.text.Replace('\n', '\u00b6');
            return "Diff(" + this.operation + ",\"" + prettyText + "\")";
        }

        /// <summary>
        ///     Is this Diff equivalent to another Diff?
        /// </summary>
        /// <param name="obj">
        ///     Another Diff to compare against
        /// </param>
        /// <returns>
        ///     true or false
        /// </returns>
        public override bool Equals(Object obj)
        {
            if (obj is Diff)
            {
                return Equals((Diff)obj);
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        ///     Is this Diff equivalent to another Diff?
        /// </summary>
        /// <param name="obj">
        ///     Another Diff to compare against
        /// </param>
        /// <returns>
        ///     true or false
        /// </returns>
        public bool Equals(Diff obj)
        {
            return (obj != null) && (obj.operation == this.operation) && (obj.text == this.text);
        }
        /// <summary>
        ///     Hash code for this object.
        /// </summary>
        /// <returns>
        ///     hash code
        /// </returns>
        public override int GetHashCode()
        {
            return this.text.GetHashCode();
        }
    }

#endif
}
