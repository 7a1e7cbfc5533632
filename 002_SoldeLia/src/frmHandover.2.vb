' Full-desktop handover form, kept as one shared instance, that lets the user pick a display.
' Clicking the switch button hides itself and the close button, builds one thumbnail button per
' attached screen in pnlScreen and shows the picker. Clicking a thumbnail raises OnSwitchScreen
' with that screen's index and closes the form. Thumbnail buttons are named btn_<index>, and that
' name is the only link between a button and its screen: it is read back on click and used to find
' buttons to remove before each rebuild and on close.
Imports System.Threading
Imports Android
Imports Helper
Imports quameVik.CoreModule
Imports quameVik.Android
Imports quameVik.Components
Imports ImageType = quameVik.CoreModule.skImageAlignment


Public Class frmHandover
    Inherits frmPngBase

#Region "定义变量"
    ''' <summary>
    ''' Shared across the process; once GetInstance has filled it, later calls return this same form
    ''' whatever device they pass.
    ''' </summary>
    Private Shared mInstance As frmHandover = Nothing
    Private Shared locker As Object = New Object()
    Private m_Device As AirDevice
    Public Event OnSwitchScreen As EventHandler(Of AirEventArgs(Of Integer))

#End Region

#Region "创建窗体实例"

    Public Sub New(ByVal dev As AirDevice)
        MyBase.New()


        '此调用是设计器所必需的。
        InitializeComponent()
        Name = "frmDiretScreen"
        ' 在 InitializeComponent() 调用后添加任何初始化。
        m_Device = dev
    End Sub


    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        SuspendLayout()


        ' The colour scheme is applied between SuspendLayout and ResumeLayout, so layout runs once
        ' after all the changes.
        btnSwitch.InteractiveColor = AirBoxColorChip
        btnSwitch.BackColor = AirBoxColorChip
        lblSwitch.BackColor = AirBoxColorChipHover
        lblSwitch.ForeColor = AirBoxColorChip
        pnlScreen.BackColor = AirBoxColorChip
        SkPanel1.BackColor = AirBoxColorChip

        ResumeLayout()

    End Sub


    ''' <summary>
    ''' Double-checked lock: the outer test skips locking once the form exists, and the inner test
    ''' stops two threads that both saw Nothing from each building a form.
    ''' </summary>
    Public Shared Function GetInstance(ByVal dev As AirDevice) As frmHandover
        If mInstance Is Nothing Then
            SyncLock locker
                If mInstance Is Nothing Then
                    mInstance = New frmHandover(dev)
                    mInstance.m_Device = dev
                End If
            End SyncLock
        End If

        Return mInstance
    End Function

#End Region


#Region "窗体可移动"

    Private savedRegion As Rectangle
    Private maxdBoundsX As Integer
    Private maxdBoundsy As Integer
    Private mouseDown As Boolean
    Private iMousex, iMousey As Integer
    Private rectx, recty As Integer, rectwidth, rectheight As Integer


    Private Sub InitMouseMove(ByVal conParan As Control)
        AddHandler conParan.MouseDown, AddressOf frmPCSource_MouseDown
        AddHandler conParan.MouseMove, AddressOf frmPCSource_MouseMove
        AddHandler conParan.MouseUp, AddressOf frmPCSource_MouseUp
    End Sub


    Private Sub frmPCSource_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        Me.mouseDown = True
        Me.iMousex = e.X
        Me.iMousey = e.Y
    End Sub

    ''' <summary>
    ''' The new position is the form location plus how far the pointer moved since the press.
    ''' Example: a form at (100,100) pressed at (10,10) and moved to (15,12) goes to (105,102).
    ''' </summary>
    Private Sub frmPCSource_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        If Me.mouseDown Then
            Me.rectx = Me.Location.X - Me.iMousex + e.X
            Me.recty = Me.Location.Y - Me.iMousey + e.Y
            Me.rectwidth = Me.Size.Width
            Me.rectheight = Me.Size.Height
            If Me.BackgroundImage IsNot Nothing Then
                Me.Region = frmPCSource.BitmapToRegion(DirectCast(Me.BackgroundImage, Bitmap))
            End If

            Dim rect As New Rectangle(rectx, recty, rectwidth, rectheight)
            Me.Bounds = rect
            Me.savedRegion = rect
        End If
    End Sub

    ''' <summary>
    ''' On release the form is put back to the last rectangle computed during the drag.
    ''' </summary>
    Private Sub frmPCSource_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Me.mouseDown = False
        Me.Bounds = Me.savedRegion
    End Sub

#End Region

#Region "重写方法"
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        ' VirtualScreen is the bounding box of all monitors, so the form spans every display. Its
        ' location can be negative when a monitor sits left of or above the primary one.
        Location = SystemInformation.VirtualScreen.Location
        Size = New Size(SystemInformation.VirtualScreen.Width, SystemInformation.VirtualScreen.Height)

    End Sub
    Public Sub LoadScreen()
        ' Old thumbnails are cleared first, so repeated switch clicks don't stack buttons with
        ' duplicate names.
        RemoveScreenButtons()


        For i As Integer = 0 To Screen.AllScreens.Count - 1
            Dim item = Screen.AllScreens(i)
            CreateScreenButton(i, item)

        Next


    End Sub


    Private Sub CreateScreenButton(ByVal iIndex As Integer, ByVal item As Screen)
        Dim btnScreen As New tbImageButton()
        ' Buttons are half the panel wide less 50 and sit 100 apart. Example: in a 1000x600 panel
        ' each is 450x520, with screen 0 at x=0 and screen 1 at x=550.
        btnScreen.Size = New Size(pnlScreen.Size.Width / 2 - 50, pnlScreen.Size.Height - 80)
        btnScreen.Image = GetScreenImage(item)
        btnScreen.Location = New Point(0 + iIndex * (btnScreen.Size.Width + 100), 40)
        btnScreen.InteractiveColor = Color.FromArgb(255, 88, 89, 91)
        btnScreen.Name = "btn_" & iIndex

        AddHandler btnScreen.Click, AddressOf btnScreen_Click

        pnlScreen.Controls.Add(btnScreen)
    End Sub

    Private Sub btnScreen_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As tbImageButton = DirectCast(sender, tbImageButton)
        ' The text after the underscore is the Screen.AllScreens index, so btn_1 gives 1.
        Dim index As Integer = CInt(btn.Name.Split("_")(1))


        btn.BackColor = AirBoxColorChip
        RaiseEvent OnSwitchScreen(Me, New AirEventArgs(Of Integer)(index))
        ' DoEvents lets pending messages, such as the repaint for the new back colour, run before
        ' the 200 ms pause and Close.
        Application.DoEvents()
        Thread.Sleep(200)
        Close()
    End Sub
    Private kTotal As Integer
    Private Function GetScreenImage(ByVal item As Screen) As Image
        ' Thumbnails shrink the virtual desktop by an integer factor so it fits the slot. Example: a
        ' 1000x600 panel gives a 450x520 slot. A 3840x1080 desktop needs 3840/450 (about 8.53) and
        ' 1080/520 (about 2.08); the larger rounds up to 9.
        Dim slotW As Single = Math.Max(1.0F, pnlScreen.Size.Width / 2.0F - 50.0F)
        ' Clamping both slot sizes to at least 1 keeps the divisors below positive even when the
        ' panel is smaller than its margins.
        Dim slotH As Single = Math.Max(1.0F, pnlScreen.Size.Height - 80.0F)
        kTotal = CInt(Math.Ceiling(Math.Max(SystemInformation.VirtualScreen.Width / slotW, SystemInformation.VirtualScreen.Height / slotH)))
        ' With a factor of 9, a 3840x1080 desktop gives a 427x120 bitmap.
        Dim img As Bitmap = New Bitmap(CInt(SystemInformation.VirtualScreen.Width / kTotal * 1.0F), CInt(SystemInformation.VirtualScreen.Height / kTotal * 1.0F))
        Dim g As Graphics = Graphics.FromImage(img)
        ' The passed Screen is not read here, so every thumbnail is the same blackscreen resource
        ' stretched to the scaled size.
        Using res As Bitmap = My.Resources.blackscreen
            g.DrawImage(res, 0, 0, img.Size.Width, img.Height)
        End Using
        g.Dispose()


        Return img
    End Function
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnSwitch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSwitch.Click
        ' The close and switch buttons are hidden while the picker is shown, so the only way out
        ' is to pick a screen.
        btnSwitch.Visible = False
        btnClose.Visible = False
        LoadScreen()
        pnlScreen.Visible = True
        lblSwitch.Visible = True
        SkPanel1.Visible = True

    End Sub
    ''' <summary>
    ''' Thumbnail buttons and their bitmaps are disposed before the base close logic runs.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        RemoveScreenButtons()
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub
    ''' <summary>
    ''' Removes the thumbnails btn_0 to btn_10 and disposes them with their images.
    ''' </summary>
    Private Sub RemoveScreenButtons()
        For k As Integer = 0 To 10
            Dim ctl = GetControl("btn_" & k)
            pnlScreen.Controls.Remove(ctl)
            Dim oldBtn As tbImageButton = TryCast(ctl, tbImageButton)
            If oldBtn IsNot Nothing Then
                If oldBtn.Image IsNot Nothing Then oldBtn.Image.Dispose()
                oldBtn.Dispose()
            End If
        Next
    End Sub
#End Region

End Class
