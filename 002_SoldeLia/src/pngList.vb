''' <summary>
''' The PNG backgrounds of the program's image windows (frmVerifyEmail): SetPng draws a window's
''' background from its image.
''' </summary>
Public Module pngList

    Public Sub SetPng(frm As quameVik.Components.PNGControlFormEx, img As Image)
        frm.SetBackgroundImage(img)
    End Sub

End Module
