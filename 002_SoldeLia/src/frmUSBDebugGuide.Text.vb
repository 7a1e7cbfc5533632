Partial Class frmUSBDebugGuide

    ''' <summary>
    ''' The first intCount characters of strText, ended by an ellipsis.
    ''' </summary>
    Private Shared Function CutSubStr(strText As String, intCount As Integer) As String
        If String.IsNullOrEmpty(strText) OrElse intCount >= strText.Length Then Return strText
        Return strText.Substring(0, Math.Max(0, intCount)) & "..."
    End Function

    ''' <summary>
    ''' How many leading characters of strText, with an ellipsis, fit into intWidth pixels.
    ''' </summary>
    Private Shared Function GetChars(strText As String, intWidth As Integer, fnt As Font) As Integer
        If String.IsNullOrEmpty(strText) Then Return 0
        Dim count As Integer = strText.Length
        While count > 0 AndAlso TextRenderer.MeasureText(strText.Substring(0, count) & "...", fnt).Width > intWidth
            count -= 1
        End While
        Return count
    End Function

    ''' <summary>
    ''' The label's font, made smaller until the label's text fits its maximum width.
    ''' </summary>
    Private Shared Function CutFont(lbl As Label) As Font
        Dim fnt As Font = lbl.Font
        If lbl.MaximumSize.Width <= 0 Then Return fnt
        While fnt.Size > 6 AndAlso TextRenderer.MeasureText(lbl.Text, fnt).Width > lbl.MaximumSize.Width
            fnt = New Font(fnt.FontFamily, fnt.Size - 0.5F, fnt.Style)
        End While
        Return fnt
    End Function

End Class
