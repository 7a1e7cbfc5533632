/*
 * Surname and given-name orders, where later names are aliases of earlier values.
 */
namespace quameVik.Android
{
    public enum SurnameNameOrderType
    {
        SurnameName, 
        NameSurname,
        Auto,
        None,
        /// <summary>
        /// The alias is 1; DisplayName is None + 1, which is 4.
        /// </summary>
        FirstNameMiddleSurname = NameSurname,
        SurnameFirstNameMiddle = SurnameName,
        DisplayName = None + 1
    }
}
