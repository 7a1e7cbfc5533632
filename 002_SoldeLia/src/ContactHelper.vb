' Builds a contact's name string either for sorting or for display, and falls back to the
' contact's first phone number when that name comes out empty. Both public paths read the name
' fields from the contact, pass them to BuildFullName with a different order type, and then pass
' the result through GetContactName. The sort path joins the first name, the bracketed middle name
' and the last name, while the show path uses only the name item's display name.
Imports quameVik.Android
Imports quameVik.CoreFoundation

Public Class ContactHelper
    Public Shared Function GetSortContactName(ByVal cont As Contact) As String
        Return ContactHelper.GetContactName(cont, ContactHelper.GetSortFullName(cont))
    End Function

    Public Shared Function GetShowContactName(ByVal cont As Contact) As String
        Return ContactHelper.GetContactName(cont, ContactHelper.GetShowFullName(cont))
    End Function

    Public Shared Function GetContactName(ByVal cont As Contact, ByVal strName As String) As String
        ' The phone fallback applies only when the name is Nothing or empty and at least one
        ' number exists. With no numbers, the empty or Nothing name is returned as it is.
        If String.IsNullOrEmpty(strName) AndAlso cont.PhoneNumbers.Count > 0 Then
            Return cont.PhoneNumbers(0).Value
        End If
        Return strName
    End Function

    Public Shared Function GetSortFullName(ByVal cont As Contact) As String
        ' NameItem can be Nothing, and then Nothing is passed as the display name. The sort path
        ' never reads it anyway.
        Return ContactHelper.GetSortFullName(cont.FirstName, cont.LastName, cont.MiddleName, If(cont.NameItem Is Nothing, Nothing, cont.NameItem.DisplayName))
    End Function

    Public Shared Function GetSortFullName(ByVal firstName As String, ByVal lastName As String, ByVal middlename As String, ByVal displayName As String) As String
        Return ContactHelper.BuildFullName(firstName, displayName, middlename, lastName, SurnameNameOrderType.FirstNameMiddleSurname)
    End Function

    Public Shared Function GetShowFullName(ByVal cont As Contact) As String
        Return ContactHelper.GetShowFullName(cont.FirstName, cont.LastName, cont.MiddleName, If(cont.NameItem Is Nothing, Nothing, cont.NameItem.DisplayName))
    End Function

    Public Shared Function GetShowFullName(ByVal firstName As String, ByVal lastName As String, ByVal middlename As String, ByVal displayName As String) As String
        Return ContactHelper.BuildFullName(firstName, displayName, middlename, lastName, SurnameNameOrderType.DisplayName)
    End Function

    ''' <summary>
    ''' The parameter order differs from the public overloads: the display name comes second and the
    ''' last name fourth, and the callers match this order.
    ''' </summary>
    Private Shared Function BuildFullName(ByVal strFirstName As String, ByVal strDisplayName As String, ByVal strMiddleName As String, ByVal strLastName As String, ByVal eOrderType As SurnameNameOrderType) As String
        Dim strSortName As String = ""
        Dim strMidName As String = ""
        If Not String.IsNullOrEmpty(strMiddleName) Then
            ' The brackets are added only for a non-empty middle name, so a missing middle name
            ' never leaves "()" in the result.
            strMidName = "(" & strMiddleName & ")"
        End If
        Select Case eOrderType
            Case SurnameNameOrderType.DisplayName
                strSortName = strDisplayName
            Case SurnameNameOrderType.FirstNameMiddleSurname
                ' No separators are inserted, so "Ann", "Lee", "Park" gives "Ann(Lee)Park".
                ' String.Concat treats Nothing elements as empty strings.
                strSortName = String.Concat(New String() {strFirstName, strMidName, strLastName})
            Case SurnameNameOrderType.SurnameFirstNameMiddle
                strSortName = String.Concat(New String() {strLastName, strFirstName, strMidName})
            ' Any other order value yields just the first name.
            Case Else
                strSortName = strFirstName
        End Select
        Return strSortName
    End Function

End Class
