''' <summary>
''' Extends the base data-transfer event arguments: it passes the phone and PC file paths to the
''' base constructor and adds a tree node and its type, both Nothing by default.
''' </summary>
Public Class AirDataTransferEventArgs
	Inherits quameVik.CoreFoundation.DataTransferEventArgs

	Property TreeNodeType As TreeNodeType = Nothing
	Property TreeNode As TreeNode = Nothing

	Public Sub New(ByVal strFileOnPhone As String, ByVal strFileOnPC As String)
		MyBase.New(strFileOnPhone, strFileOnPC)
	End Sub
End Class
