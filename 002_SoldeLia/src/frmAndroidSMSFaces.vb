Imports quameVik.Android.Global

Public Class frmAndroidSMSFaces

    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ShowInTaskbar = False
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub

    Public Delegate Sub FaceChangeHandler(ByVal faceString As String)
    Public Event FaceChange As FaceChangeHandler

    Public ReadOnly Property Face() As String
        Get
            Return _Face
        End Get
    End Property

    Private _Face As String
    Public Sub InitialFaces()
        For Each key In AndroidFace.Keys
            AddFace(key)
        Next
    End Sub

    ''' <summary>
    ''' Adds a row before placing the item at count - 1: with RowCount 1, the table grows to 2 and
    ''' the first face goes to row 0, the next to row 1.
    ''' </summary>
    Public Sub AddFace(ByVal face As String)
        Dim newFace As New CtrlFaceItem(face)
        Dim count = tblFaces.RowCount
        tblFaces.RowCount = count + 1
        newFace.Dock = DockStyle.Fill
        tblFaces.Controls.Add(newFace, 0, count - 1)
        AddHandler newFace.ItemSelected, AddressOf newFace_evt
    End Sub

    ''' <summary>
    ''' Stores the choice before raising FaceChange so handlers reading Face see it; setting
    ''' DialogResult closes the form when shown modally.
    ''' </summary>
    Private Sub newFace_evt(ByVal faceString As String)
        _Face = faceString
        RaiseEvent FaceChange(faceString)
        Me.DialogResult = DialogResult.OK
    End Sub

    ''' <summary>
    ''' Hides when focus leaves, so clicking elsewhere dismisses the picker and Face keeps its
    ''' previous value.
    ''' </summary>
    Private Sub frmAndroidSMSFaces_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        Me.Hide()
    End Sub

End Class
