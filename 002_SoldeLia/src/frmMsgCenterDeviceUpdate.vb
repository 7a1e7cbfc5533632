''' <summary>
''' Form that centres an update label in its window, with a picture 10 pixels above and a hint label
''' 10 pixels below, laid out again on every resize.
''' </summary>
Public Class frmMsgCenterDeviceUpdate
    Inherits quameVik.Components.tbBaseGuiForm


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Sub New(application As quameVik.Components.IApplication)

        InitializeComponent()

    End Sub

    Protected Overrides Sub SetInterface()

    End Sub

    Private Sub SetPos()


        ' The label is placed first because the other two are positioned from its Top and Bottom;
        ' for width 400 and label width 100, x = 200 - 50 + 2 = 152.
        Me.lblUpdate.Location = New Point(CLng(Me.Width / 2) - CLng(Me.lblUpdate.Width / 2) + 2, CLng(Me.Height / 2) - CLng(Me.lblUpdate.Height / 2))
        Me.picNoMessage.Location = New Point(CLng(Me.Width / 2) - CLng(Me.picNoMessage.Width / 2) + 2, Me.lblUpdate.Top - Me.picNoMessage.Height - 10)
        Me.lblHowToUpdate.Location = New Point(CLng(Me.Width / 2) - CLng(Me.lblHowToUpdate.Width / 2) + 2, Me.lblUpdate.Bottom + 10)


    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        Me.SetPos()

    End Sub

    Private Sub Me_AbortClick(a As Object, c As EventArgs)

    End Sub
End Class
