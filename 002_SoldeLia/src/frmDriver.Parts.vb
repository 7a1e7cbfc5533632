Partial Class frmDriver

    ''' <summary>The driver download or install this view shows.</summary>
    Public Property UsbDriverEventArgs As quameVik.Android.UsbDriverEventArgs

End Class
