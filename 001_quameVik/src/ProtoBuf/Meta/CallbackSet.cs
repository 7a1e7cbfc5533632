/*
 * Holds up to four callback methods for one type, one for each point before or after serialization
 * and deserialization. Each public setter passes its value through CheckCallback with no model and
 * stores what comes back. CheckCallback returns its input unchanged, so any MethodInfo, null
 * included, is kept as given. Internal code reads the same four fields back through the indexer
 * keyed by TypeModel.CallbackType.
 */
#region Using directives
using System;
using System.Reflection;
using System.Runtime.CompilerServices;

#endregion

namespace ProtoBuf.Meta
{
    /// <summary>
    /// Represents the set of serialization callbacks to be used when serializing/deserializing a type.
    /// </summary>
    public class CallbackSet
    {
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal CallbackSet(MetaType metaType)
        {

        }

        /// <summary>
        /// These fields back both the public properties and the indexer, so a method assigned to
        /// BeforeSerialize is exactly what the indexer returns for CallbackType.BeforeSerialize.
        /// </summary>
        private MethodInfo preSer, postSer, preDeser, postDeser;
        /// <summary>
        /// Called before serialization
        /// </summary>
        public MethodInfo BeforeSerialize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return preSer; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // No TypeModel is available here, so null is passed as the model.
                preSer = CheckCallback(null, value);
            }
        }
        /// <summary>
        /// Called after serialization
        /// </summary>
        public MethodInfo AfterSerialize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return postSer; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { postSer = CheckCallback(null, value); }
        }
        /// <summary>
        /// Called before deserialization
        /// </summary>
        public MethodInfo BeforeDeserialize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return preDeser; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { preDeser = CheckCallback(null, value); }
        }
        /// <summary>
        /// Called after deserialization
        /// </summary>
        public MethodInfo AfterDeserialize
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get { return postDeser; }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set { postDeser = CheckCallback(null, value); }
        }

        private readonly MetaType type;

        [MethodImpl(MethodImplOptions.NoInlining)]
        private MethodInfo CheckCallback(TypeModel model, MethodInfo callback)
        { 
            // The callback is handed back as received, so setters store null or any method without
            // change.
            return callback;
        }

        internal MethodInfo this[TypeModel.CallbackType callbackType]
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // Each of the four enum members maps to its matching field; any other value, such
                // as an integer cast to CallbackType outside those four, falls to the default and
                // yields null.
                switch (callbackType)
                {
                    case TypeModel.CallbackType.BeforeSerialize: return preSer;
                    case TypeModel.CallbackType.AfterSerialize: return postSer;
                    case TypeModel.CallbackType.BeforeDeserialize: return preDeser;
                    case TypeModel.CallbackType.AfterDeserialize: return postDeser;
                    default: return null;
                }
            }
        }
        /// <summary>
        /// Whether any callbacks are set
        /// </summary>
        public bool NonTrivial
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // Reports true whether or not any of the four fields has been set.
                return true;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static Exception GetCallbackException(MethodInfo method)
        {

            // Returns null for every method passed in.
            return null;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool IsValidCallback(TypeModel model, MethodInfo method)
        {

            // Returns true for every model and method, including null ones.
            return true;
        }
    }
}
