Imports SoldeLia.frmUSBDeviceControl

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUSBConnection
	Inherits quameVik.Components.tbBaseGuiForm

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUSBConnection))
		Me.pnlMain = New quameVik.Components.tbPanel()
		Me.btnclose = New System.Windows.Forms.Button()
		Me.SuspendLayout()
		'
		'pnlMain
		'
		resources.ApplyResources(Me.pnlMain, "pnlMain")
		Me.pnlMain.Name = "pnlMain"
		'
		'btnclose
		'
		Me.btnclose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnclose.Name = "btnclose"
		Me.btnclose.Size = New System.Drawing.Size(26, 26)
		Me.btnclose.TabStop = False
		Me.btnclose.Text = "X"
		'
		'frmUSBConnection
		'
		resources.ApplyResources(Me, "$this")
		Me.Controls.Add(Me.pnlMain)
		Me.Name = "frmUSBConnection"
		Me.Controls.SetChildIndex(Me.pnlMain, 0)
		Me.Controls.Add(Me.btnclose)
		Me.Controls.SetChildIndex(Me.btnclose, 0)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents pnlMain As quameVik.Components.tbPanel
	Friend WithEvents btnclose As System.Windows.Forms.Button
End Class
