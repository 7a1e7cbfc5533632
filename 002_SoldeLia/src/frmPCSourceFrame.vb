Imports quameVik.CoreFoundation
Imports quameVik.Components
Imports quameVik.Android
Imports System.Web

Public Class frmPCSourceFrame
    Inherits tbBaseGuiForm

    Private mApplication As quameVik.Components.IApplication
    Private mLanguage As LanguageInterface
    Private Shared mInstance As frmPCSourceFrame = Nothing
    Private Shared ReadOnly mLockHelper As New Object
    Private mLastLocation As Point
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()


        ' Must follow InitializeComponent and needs the main window's message center already open,
        ' since the language interface is read from it.
        Me.mApplication = frmMain.MsgCenter
        Me.mLanguage = Me.mApplication.Language
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
    End Sub
    ''' <summary>
    ''' Only returns the stored shared instance and never creates one, so callers must handle
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetInstance() As frmPCSourceFrame

        Return mInstance

    End Function

    Private Sub InitFrame()

    End Sub
    Private Sub OnPanelMouseDown(a As Object, c As MouseEventArgs)

    End Sub

    Private Sub OnPanelMouseMove(a As Object, c As MouseEventArgs)


    End Sub
    Private Sub OnPanelMouseUp(a As Object, c As MouseEventArgs)


    End Sub
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

    End Sub
End Class
