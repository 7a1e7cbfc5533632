''' <summary>
''' The window services of the signed-in session: texts in the display language, the session's
''' windows by name, and the dimming of the main window while a plate window is open.
''' </summary>
Public Class ApplicationUI

    Private ReadOnly mApplication As quameVik.Components.IApplication
    Private ReadOnly mForms As New Dictionary(Of UIHandler, Form)
    Private mDim As Form

    Public Sub New(app As quameVik.Components.IApplication)
        mApplication = app
    End Sub

    ''' <summary>Raised when the display language changes.</summary>
    Public Event LanguageChanged As EventHandler

    Public Sub OnLanguageChanged()
        RaiseEvent LanguageChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The text of the key in the display language.
    ''' </summary>
    Public Function Language(key As String) As String
        Return LanguageTextHelper.GetText(key)
    End Function

    ''' <summary>
    ''' The session's window of that name; a closed one is made anew.
    ''' </summary>
    Public Function GetPng(handler As UIHandler) As Form
        Dim frm As Form = Nothing
        If mForms.TryGetValue(handler, frm) AndAlso frm IsNot Nothing AndAlso Not frm.IsDisposed Then Return frm
        Select Case handler
            Case UIHandler.Form_Settings
                frm = New frmSettings(mApplication)
        End Select
        mForms(handler) = frm
        Return frm
    End Function

    ''' <summary>
    ''' Dims the main window until the user comes back to it, or the window that raised it (raiser)
    ''' is hidden or closed.
    ''' </summary>
    Public Sub ShowDim(Optional raiser As Form = Nothing)
        Dim main As MainForm = MainForm.Instance
        If main Is Nothing OrElse main.IsDisposed OrElse Not main.Visible Then Return
        If mDim IsNot Nothing AndAlso Not mDim.IsDisposed Then Return
        mDim = New Form() With {
            .FormBorderStyle = FormBorderStyle.None,
            .ShowInTaskbar = False,
            .StartPosition = FormStartPosition.Manual,
            .BackColor = Color.Black,
            .Opacity = 0.3,
            .Bounds = main.Bounds}
        Dim overlay As Form = mDim
        Dim undim As EventHandler = Nothing
        undim = Sub(s, e)
                    RemoveHandler main.Activated, undim
                    overlay.Close()
                End Sub
        mDim.Show(main)
        AddHandler main.Activated, undim
        AddHandler overlay.Click, undim
        If raiser Is Nothing Then Return
        Dim gone As EventHandler = Nothing
        gone = Sub(s, e)
                   If raiser.Visible AndAlso Not raiser.IsDisposed Then Return
                   RemoveHandler raiser.VisibleChanged, gone
                   RemoveHandler raiser.Disposed, gone
                   undim(s, e)
               End Sub
        AddHandler raiser.VisibleChanged, gone
        AddHandler raiser.Disposed, gone
    End Sub

End Class
