' Gathers shared string routines that take a source text and, for some, a length limit or start
' and end markers, plus two that take a LinkLabel; no class state exists, so each call depends
' only on its arguments.
Imports System.Windows.Forms

Public Class StringHelper

    Public Shared Function GetEllipsisString(ByVal strText As String, ByVal inMaxLenght As Integer) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' 清理换行
    ''' </summary>
    ''' <param name="strOld"></param>
    ''' <returns></returns>
    Public Shared Function ClearvbCrLf(ByVal strOld As String) As String
        Return Nothing
    End Function

    ''' <summary>
    ''' 标准化 换行符
    ''' </summary>
    ''' <param name="strOld"></param>
    ''' <returns></returns>
    Public Shared Function StandardvbCrLf(ByVal strOld As String) As String
        Return Nothing
    End Function

    Public Shared Function GetNoLinksString(ByVal strLink As String) As String
        Return Nothing
    End Function

    Public Shared Function GetMiddleString(ByVal strString As String, ByVal strStart As String, ByVal strEnd As String)
        Return Nothing
    End Function

    Public Shared Sub LinkLabelAddLinks(ByVal llLinkLabel As LinkLabel, ByVal strLink As String)
    End Sub
    ''' <summary>
    ''' Private, so only code inside this class can call it; the public sub above takes the same
    ''' label and text without the Boolean flag.
    ''' </summary>
    Private Shared Sub AddLinkToLabel(ByVal llLinkLabel As LinkLabel, ByVal strLink As String, ByVal blnFlag As Boolean)
    End Sub
End Class
