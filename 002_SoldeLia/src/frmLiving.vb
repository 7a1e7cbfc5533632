''' <summary>
''' Declares the public class frmLiving; this declaration adds no members.
''' </summary>
Public Class frmLiving
End Class
