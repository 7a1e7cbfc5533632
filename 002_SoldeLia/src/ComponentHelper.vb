''' <summary>
''' Shared routines that work on a TableLayoutPanel or on a single control, called through the class
''' without an instance.
''' </summary>
Public Class ComponentHelper

    ''' <summary>
    ''' 自适应，然后再加50
    ''' </summary>
    Public Shared Sub AdjustTableLayoutPanelControl(ByVal pnlMain As TableLayoutPanel)

    End Sub

    Public Shared Sub AdjustTableLayoutPanelControlBackColor(ByVal pnlMain As TableLayoutPanel)

    End Sub

    Public Shared Sub SetControlBackColor(ByVal con As Control)

    End Sub

End Class
