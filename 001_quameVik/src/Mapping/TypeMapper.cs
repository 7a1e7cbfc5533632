#region Using directives


#endregion

namespace Mapping
{
    /// <summary>
    /// Converts between local model values and quameVik.CoreFoundation types in pairs, one method
    /// for each direction. Every method here returns the default value of its return type whatever
    /// the input is.
    /// </summary>
    class TypeMapper
    {
        /// <summary>
        /// Each To-Label method has a matching Label-To method, so a change to one conversion needs
        /// the same change in its partner.
        /// </summary>
        public static quameVik.CoreFoundation.LabelType ModelToLabel(LabelModel value) { return default; }
        public static LabelModel LabelToModel(quameVik.CoreFoundation.LabelType value) { return default; }
        public static quameVik.CoreFoundation.LabelType DeviceToLabel(DeviceModel value) { return default; }
        public static DeviceModel LabelToDevice(quameVik.CoreFoundation.LabelType value) { return default; }
        public static quameVik.CoreFoundation.LabelType ProfileToLabel(ProfileModel value) { return default; }
        public static ProfileModel LabelToProfile(quameVik.CoreFoundation.LabelType value) { return default; }
        public static quameVik.CoreFoundation.IMType MessageKindToType(MessageKind value) { return default; }
        public static MessageKind TypeToMessageKind(quameVik.CoreFoundation.IMType value) { return default; }
        public static quameVik.CoreFoundation.LabelType SessionToLabel(SessionModel value) { return default; }
        public static SessionModel LabelToSession(quameVik.CoreFoundation.LabelType value) { return default; }
        public static quameVik.CoreFoundation.LabelType ChannelToLabel(ChannelModel value) { return default; }
        public static ChannelModel LabelToChannel(quameVik.CoreFoundation.LabelType value) { return default; }
    }
}
