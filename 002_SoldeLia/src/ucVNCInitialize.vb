Imports System.Drawing.Drawing2D

Partial Public Class ucVNCInitialize

    ''' <summary>
    ''' Only defers to the base class; logo and caption come from the designer settings.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        MyBase.OnLoad(e)
    End Sub

    ''' <summary>
    ''' Starts moving stand by controls.
    ''' </summary>
    Public Sub StartMoveCloud()

    End Sub

    ''' <summary>
    ''' Stops moving stand by controls.
    ''' </summary>
    Public Sub StopMoveCloud()

    End Sub
End Class
