/*
 * Carries the outcome of a command as mutable properties: a success flag, a code, a message, a
 * value and JSON data, plus HasReturn. Success and Fail build a new instance on each read, with
 * HasReturn set to true. Callers can therefore change the returned object without affecting other
 * callers.
 */
using quameVik.CoreFoundation;

namespace quameVik.Android
{
    /// <summary>
    /// Command result: success, code, message and the value or data returned.
    /// </summary>
    public class ExecuteResult
    {
        private int _nCode;
        private string strMessage;
        private object objValue;
        private IJsonType data;
        private bool blnResult;
        private bool blnhasReturn;
        public int Code
        {
            get { return _nCode; }
            set { _nCode = value; }
        }
        public string Message
        {
            get { return strMessage; }
            set { strMessage = value; }
        }
        public object Value
        {
            get { return objValue; }
            set { objValue = value; }
        }

        public IJsonType Data
        {
            get { return data; }
            set { data = value; }
        }

        public bool Result
        {
            get { return blnResult; }
            set { blnResult = value; }
        }

        /// <summary>
        /// Leaves the defaults in place: Code is 0, Message, Value and Data are null, and Result
        /// and HasReturn are false.
        /// </summary>
        public ExecuteResult()
        { 
        }

        public static ExecuteResult Empty
        {
            get { return null; }
        }
        /// <summary>
        /// Declared with new, so it hides object.ToString instead of overriding it. A call through
        /// an object-typed reference still uses the default implementation.
        /// </summary>
        public new string ToString()
        {
            return strMessage;
        }
        public static ExecuteResult Success
        {
            get { return new ExecuteResult { Result = true, HasReturn = true }; }
        }

        public static ExecuteResult Fail
        {
            get { return new ExecuteResult { Result = false, HasReturn = true }; }
        }

        public static ExecuteResult Parse(string strResult)
        {
            return null;
        }

        public bool HasReturn
        {
            get { return blnhasReturn; }
            set { blnhasReturn = value; }
        }
    }
}
