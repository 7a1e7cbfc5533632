/*
 * Converts between the label enums of each Android contact kind (phone, email, address, event,
 * relation) and the shared LabelType, and between instant-message protocols and IMType. Each kind
 * has one From and one To method. Each converter returns the target type's default value whatever
 * it receives. So a round trip such as ToPhoneLabel(FromPhoneLabel(x)) gives back x only when x is
 * itself the default value.
 */
namespace AndroidContacts
{
    using System.Runtime.CompilerServices;

    using quameVik.Android;
    using quameVik.CoreFoundation;

internal class ContactLabelConverter
{
    /// <summary>
    /// Returns default(LabelType) for every phone label, so distinct phone labels all map to the
    /// same shared label.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.LabelType FromPhoneLabel(Phone.Label value)
    {
        return default(quameVik.CoreFoundation.LabelType);
    }

    /// <summary>
    /// Returns default(Phone.Label) for every LabelType, so the input does not affect the result.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Phone.Label ToPhoneLabel(quameVik.CoreFoundation.LabelType value)
    {
        return default(Phone.Label);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.LabelType FromEmailLabel(Email.Label value)
    {
        return default(quameVik.CoreFoundation.LabelType);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Email.Label ToEmailLabel(quameVik.CoreFoundation.LabelType value)
    {
        return default(Email.Label);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.LabelType FromAddressLabel(Address.Label value)
    {
        return default(quameVik.CoreFoundation.LabelType);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Address.Label ToAddressLabel(quameVik.CoreFoundation.LabelType value)
    {
        return default(Address.Label);
    }

    /// <summary>
    /// Protocols map to IMType, which is a different type from LabelType. Here every protocol gives
    /// default(IMType).
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.IMType FromImProtocol(Im.Protocol value)
    {
        return default(quameVik.CoreFoundation.IMType);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Im.Protocol ToImProtocol(quameVik.CoreFoundation.IMType value)
    {
        return default(Im.Protocol);
    }

    /// <summary>
    /// Event and relation labels, like the others, all collapse to default(LabelType), and the
    /// reverse methods all give their own default.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.LabelType FromEventLabel(Event.Label value)
    {
        return default(quameVik.CoreFoundation.LabelType);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Event.Label ToEventLabel(quameVik.CoreFoundation.LabelType value)
    {
        return default(Event.Label);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static quameVik.CoreFoundation.LabelType FromRelationLabel(Relation.Label value)
    {
        return default(quameVik.CoreFoundation.LabelType);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static Relation.Label ToRelationLabel(quameVik.CoreFoundation.LabelType value)
    {
        return default(Relation.Label);
    }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public ContactLabelConverter()
        {
        }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool IsReady()
    {
        return true;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool IsEnabled()
    {
        return true;
    }

    /// <summary>
    /// Returns true for any integer, including negative or out-of-range values, so it never rejects
    /// an input.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool IsDefined(int value)
    {
        return true;
    }

    /// <summary>
    /// Does nothing, so calling it has no effect on later conversions.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Reset()
    {
    }

/// <summary>
/// Runs once before the converter is first used and calls the external initializer.
/// </summary>
static ContactLabelConverter()
{
pfHZ494iXyyIhhZmSlP.OsZlqL4LDVeLSrXGU6R.QXJOI6OCEbN();}

}
}
