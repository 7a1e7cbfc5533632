' Builds lists of contact records either from three parallel semicolon-separated strings or from a
' JSON array, and joins a list back into one semicolon-separated display string. Every method
' swallows exceptions: the converters then return Nothing and the name helpers return "--". The
' string overload of GetNewMessageContactName deserializes the JSON and hands the result to the
' list overload.
Imports System.Web.Script.Serialization
Imports quameVik.CoreFoundation
Imports quameVik.CoreFoundation.XMLStringManager
Imports quameVik.Android
Imports quameVik.Components

Public Class NewMessageContact
    Public Shared mLanguage As LanguageInterface = Nothing
    Public mId As String
    Public mName As String
    Public mPhone As String

    Public Shared Function Convert(strContactId As String, strContactName As String, strContactPhone As String) As List(Of NewMessageContact)
        Dim listContact As List(Of NewMessageContact) = Nothing
        Try
            ' Nothing is returned only when all three inputs are null or empty; one non-empty
            ' argument is enough to build a list.
            If Not String.IsNullOrEmpty(strContactId) OrElse Not String.IsNullOrEmpty(strContactName) OrElse Not String.IsNullOrEmpty(strContactPhone) Then
                listContact = New List(Of NewMessageContact)
                ' If() turns Nothing into "" so Split is never called on null; an empty string
                ' splits into one empty element.
                Dim listId = If(strContactId, "").Split(";"c)
                Dim listName = If(strContactName, "").Split(";"c)
                Dim listPhone = If(strContactPhone, "").Split(";"c)
                ' The id list alone sets the count: ids "1;2;3" with names "A;B" gives three
                ' contacts, the third with mName Nothing; names or phones beyond the id count are
                ' dropped.
                For i = 0 To listId.Count - 1
                    Dim contact = New NewMessageContact
                    contact.mId = listId(i)
                    If Not i >= listName.Count Then
                        contact.mName = listName(i)
                    End If
                    If Not i >= listPhone.Count Then
                        contact.mPhone = listPhone(i)
                    End If
                    listContact.Add(contact)
                Next
            End If
        Catch ex As Exception
        End Try
        Return listContact
    End Function

    Public Shared Function Convert(strJson As String) As List(Of NewMessageContact)
        Dim listContact As List(Of NewMessageContact) = Nothing
        Try
            ' The serializer maps JSON keys onto the public fields mId, mName and mPhone;
            ' malformed input falls into the Catch and leaves Nothing.
            listContact = (New JavaScriptSerializer()).Deserialize(Of List(Of NewMessageContact))(strJson)
        Catch ex As Exception
        End Try
        Return listContact
    End Function

    Public Shared Function GetNewMessageContactName(listContact As List(Of NewMessageContact)) As String
        ' "--" marks a null list, while an empty list yields "".
        Dim strNames As String = "--"

        Try
            If Not listContact Is Nothing Then
                strNames = ""
                For i = 0 To listContact.Count - 1
                    ' The phone is used only when mName is Nothing, so an empty-string name is
                    ' kept; for [{Ann,1},{Nothing,555}] the result is "Ann;555".
                    strNames &= If(listContact(i).mName, listContact(i).mPhone)
                    If i <> listContact.Count - 1 Then
                        strNames &= ";"
                    End If
                Next
            End If
        Catch ex As Exception
        End Try
        Return strNames
    End Function

    Public Shared Function GetNewMessageContactName(strContact As String) As String
        Dim strNames As String = "--"

        Try
            Dim listContact As List(Of NewMessageContact) = (New JavaScriptSerializer()).Deserialize(Of List(Of NewMessageContact))(strContact)
            Return GetNewMessageContactName(listContact)
        Catch ex As Exception
        End Try

        Return strNames
    End Function

End Class
