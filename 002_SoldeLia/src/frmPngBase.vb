Imports quameVik.Components

Public Class frmPngBase

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This is read afresh on every get. Without a manifest declaring Windows 10 support, .NET
    ''' Framework reports major version 6 there, so the default image is used. Values that are set
    ''' are discarded.
    ''' </summary>
    Public Property BackgroundImageEx As System.Drawing.Image
        Get
            If Environment.OSVersion.Version.Major >= 10 Then
                Return GetWin10Background()
            Else
                Return GetDefaultBackground()
            End If
        End Get
        Set(value As System.Drawing.Image)
        End Set
    End Property


    Public Property Border As Boolean
        Get
            ' This always reads True; setting it has no effect.
            Return True
        End Get
        Set(value As Boolean)
        End Set
    End Property


    ''' <summary>
    ''' Call this after all child controls are added; later controls are not bound.
    ''' </summary>
    Public Sub BindingMouseDown()
        BindMouseEvents(Me)
    End Sub

    Private Sub BindMouseEvents(ByVal parent As System.Windows.Forms.Control)
        For Each item In parent.Controls
            AddHandler CType(item, System.Windows.Forms.Control).MouseDown, AddressOf OnChildMouseDown
            AddHandler CType(item, System.Windows.Forms.Control).MouseUp, AddressOf OnChildMouseUp
            AddHandler CType(item, System.Windows.Forms.Control).MouseMove, AddressOf OnChildMouseMove

            If item.HasChildren Then
                BindMouseEvents(CType(item, System.Windows.Forms.Control))
            End If
        Next
    End Sub

    Private Sub InitChildControl(ByVal control As System.Windows.Forms.Control)

    End Sub

    Private Sub OnChildMouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub OnChildMouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

    End Sub

    Private Sub OnChildMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)


    End Sub


    ''' <summary>
    ''' Both flags start True and are only stored here.
    ''' </summary>
    Public Property tbMaximize As Boolean = True

    Public Property tbMinimize As Boolean = True


    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)

        MyBase.OnResize(e)

    End Sub

    Protected Overrides Sub OnLocationChanged(ByVal e As System.EventArgs)
        MyBase.OnLocationChanged(e)
    End Sub

    Protected Overrides Sub SetPngFormBg()

    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub

    Private Function GetDefaultBackground() As System.Drawing.Image
        Return Nothing
    End Function

    Private Function GetWin10Background() As System.Drawing.Image
        Return Nothing
    End Function


End Class
