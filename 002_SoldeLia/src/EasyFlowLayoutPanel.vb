''' <summary>
''' A flow panel that sizes itself to its items and starts a new row after ColumnCount items.
''' </summary>
Public Class EasyFlowLayoutPanel
    Inherits FlowLayoutPanel

    Private mColumnCount As Integer = 0

    Public Sub New()
        Me.AutoSize = True
        Me.AutoSizeMode = AutoSizeMode.GrowAndShrink
        Me.WrapContents = True
    End Sub

    ''' <summary>
    ''' Items per row at most (0: as many as fit).
    ''' </summary>
    Public Property ColumnCount As Integer
        Get
            Return mColumnCount
        End Get
        Set(value As Integer)
            mColumnCount = Math.Max(0, value)
            Me.PerformLayout()
        End Set
    End Property

    ''' <summary>
    ''' The rows the panel is laid out for when it is designed.
    ''' </summary>
    Public Property RowCount As Integer

    Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
        If mColumnCount > 0 Then
            For i As Integer = 0 To Me.Controls.Count - 1
                Me.SetFlowBreak(Me.Controls(i), (i + 1) Mod mColumnCount = 0)
            Next
        End If
        MyBase.OnLayout(levent)
    End Sub

End Class
