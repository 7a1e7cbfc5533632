Partial Class frmPCHistory

    ' Colour and window handle of the history's text, as the sharing tool bar keeps them.
    Private txtHandle As IntPtr
    Private txtForeColor As Color

End Class
