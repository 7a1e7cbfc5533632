''' <summary>
''' A parameterless call posted back to the UI thread (frmVerifyEmail.SetControlValue).
''' </summary>
Public Delegate Sub setControlValueDelegate()
