Imports System.Runtime.CompilerServices

''' <summary>
''' Colour setters of link labels: the link's own colour and its colour while pressed.
''' </summary>
Public Module LinkLabelExtensions

    <Extension()>
    Public Sub SetForeColor(lbl As LinkLabel, color As Color)
        lbl.ForeColor = color
        lbl.LinkColor = color
        lbl.VisitedLinkColor = color
    End Sub

    <Extension()>
    Public Sub SetActiveLinkColor(lbl As LinkLabel, color As Color)
        lbl.ActiveLinkColor = color
    End Sub

End Module
