<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAndroidPlistEdit
    Inherits SoldeLia.frmPngBase

    'Form 重写 Dispose，以清理組件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAndroidPlistEdit))
        Me.pnlLookUp = New System.Windows.Forms.Panel()
        Me.rtbShowFile = New System.Windows.Forms.RichTextBox()
        Me.btnCloseLookUp = New quameVik.Components.tbButton()
        Me.lblLookUp = New System.Windows.Forms.Label()
        Me.pnlTop = New quameVik.Components.tbPanel()
        Me.btnPrevious = New quameVik.Components.tbButton()
        Me.btnNext = New quameVik.Components.tbButton()
        Me.cbxMatchCase = New quameVik.Components.tbCheckBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btn_close = New quameVik.Components.tbButton()
        Me.btn_normal = New quameVik.Components.tbButton()
        Me.btn_minimize = New quameVik.Components.tbButton()
        Me.btnSearch = New quameVik.Components.tbButton()
        Me.munSave = New quameVik.Components.tbContextMenuStrip()
        Me.menuSaveAndClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.menuSaveToPC = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSaveToDevice = New quameVik.Components.tbButton()
        Me.txtLookUp = New quameVik.Components.tbTextBoxPath()
        Me.tlpMain = New System.Windows.Forms.TableLayoutPanel()
        Me.btnRefresh = New quameVik.Components.tbButton()
        Me.btnUndo = New quameVik.Components.tbButton()
        Me.btnRedo = New quameVik.Components.tbButton()
        Me.btnPaste = New quameVik.Components.tbButton()
        Me.btnCopy = New quameVik.Components.tbButton()
        Me.btnCut = New quameVik.Components.tbButton()
        Me.picSeparator1 = New System.Windows.Forms.PictureBox()
        Me.picSeparator2 = New System.Windows.Forms.PictureBox()
        Me.btnSave = New quameVik.Components.tbButton()
        Me.btnDelete = New quameVik.Components.tbButton()
        Me.picSeperator = New System.Windows.Forms.PictureBox()
        Me.picLoading = New System.Windows.Forms.PictureBox()
        Me.btnHint = New quameVik.Components.tbButton()
        Me.tmrSplash = New System.Windows.Forms.Timer(Me.components)
        Me.pnlLookUp.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.munSave.SuspendLayout()
        Me.tlpMain.SuspendLayout()
        CType(Me.picSeparator1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeparator2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picSeperator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlLookUp
        '
        resources.ApplyResources(Me.pnlLookUp, "pnlLookUp")
        Me.pnlLookUp.Controls.Add(Me.rtbShowFile)
        Me.pnlLookUp.Controls.Add(Me.btnCloseLookUp)
        Me.pnlLookUp.Controls.Add(Me.txtLookUp)
        Me.pnlLookUp.Controls.Add(Me.lblLookUp)
        Me.pnlLookUp.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.pnlLookUp.Name = "pnlLookUp"
        '
        'rtbShowFile
        '
        resources.ApplyResources(Me.rtbShowFile, "rtbShowFile")
        Me.tlpMain.SetColumnSpan(Me.rtbShowFile, 28)
        Me.rtbShowFile.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.rtbShowFile.DetectUrls = False
        Me.rtbShowFile.Name = "rtbShowFile"
        '
        'btnCloseLookUp
        '
        Me.btnCloseLookUp.AllowAnimation = True
        Me.btnCloseLookUp.AllowMouseDown = True
        Me.btnCloseLookUp.AllowMouseEffects = True
        Me.btnCloseLookUp.AllowMouseOut = True
        Me.btnCloseLookUp.AllowMouseOver = True
        Me.btnCloseLookUp.AllowMouseUp = True
        Me.btnCloseLookUp.AllowTabKey = False
        resources.ApplyResources(Me.btnCloseLookUp, "btnCloseLookUp")
        Me.btnCloseLookUp.DisplayFocus = False
        Me.btnCloseLookUp.Identifier = "Btn_LookUP"
        Me.btnCloseLookUp.IsPngFormBtn = False
        Me.btnCloseLookUp.Name = "btnCloseLookUp"
        Me.btnCloseLookUp.Radius = 0
        Me.btnCloseLookUp.ShowRect = False
        Me.btnCloseLookUp.TabStop = False
        '
        'lblLookUp
        '
        resources.ApplyResources(Me.lblLookUp, "lblLookUp")
        Me.lblLookUp.Name = "lblLookUp"
        '
        'pnlTop
        '
        resources.ApplyResources(Me.pnlTop, "pnlTop")
        Me.pnlTop.Controls.Add(Me.btnPrevious)
        Me.pnlTop.Controls.Add(Me.btnNext)
        Me.pnlTop.Controls.Add(Me.cbxMatchCase)
        Me.pnlTop.Controls.Add(Me.lblStatus)
        Me.pnlTop.Controls.Add(Me.btn_close)
        Me.pnlTop.Controls.Add(Me.btn_normal)
        Me.pnlTop.Controls.Add(Me.btn_minimize)
        Me.pnlTop.Controls.Add(Me.btnSearch)
        Me.pnlTop.Name = "pnlTop"
        '
        'btnPrevious
        '
        Me.btnPrevious.AllowAnimation = True
        Me.btnPrevious.AllowMouseDown = True
        Me.btnPrevious.AllowMouseEffects = True
        Me.btnPrevious.AllowMouseOut = True
        Me.btnPrevious.AllowMouseOver = True
        Me.btnPrevious.AllowMouseUp = True
        Me.btnPrevious.AllowTabKey = False
        resources.ApplyResources(Me.btnPrevious, "btnPrevious")
        Me.btnPrevious.DisplayFocus = False
        Me.btnPrevious.Identifier = ""
        Me.btnPrevious.IsPngFormBtn = False
        Me.btnPrevious.Name = "btnPrevious"
        Me.btnPrevious.Radius = 0
        Me.btnPrevious.ShowRect = False
        Me.btnPrevious.TabStop = False
        '
        'btnNext
        '
        Me.btnNext.AllowAnimation = True
        Me.btnNext.AllowMouseDown = True
        Me.btnNext.AllowMouseEffects = True
        Me.btnNext.AllowMouseOut = True
        Me.btnNext.AllowMouseOver = True
        Me.btnNext.AllowMouseUp = True
        Me.btnNext.AllowTabKey = False
        resources.ApplyResources(Me.btnNext, "btnNext")
        Me.btnNext.DisplayFocus = False
        Me.btnNext.Identifier = ""
        Me.btnNext.IsPngFormBtn = False
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Radius = 0
        Me.btnNext.ShowRect = False
        Me.btnNext.TabStop = False
        '
        'cbxMatchCase
        '
        Me.cbxMatchCase.AllowMouseDown = True
        Me.cbxMatchCase.AllowMouseEffects = True
        Me.cbxMatchCase.AllowMouseOut = True
        Me.cbxMatchCase.AllowMouseOver = True
        Me.cbxMatchCase.AllowMouseUp = True
        resources.ApplyResources(Me.cbxMatchCase, "cbxMatchCase")
        Me.cbxMatchCase.DisplayFocus = False
        Me.cbxMatchCase.IsCheck = False
        Me.cbxMatchCase.Name = "cbxMatchCase"
        '
        'lblStatus
        '
        resources.ApplyResources(Me.lblStatus, "lblStatus")
        Me.lblStatus.Name = "lblStatus"
        '
        'btn_close
        '
        Me.btn_close.AllowAnimation = True
        Me.btn_close.AllowMouseDown = True
        Me.btn_close.AllowMouseEffects = True
        Me.btn_close.AllowMouseOut = True
        Me.btn_close.AllowMouseOver = True
        Me.btn_close.AllowMouseUp = True
        Me.btn_close.AllowTabKey = False
        resources.ApplyResources(Me.btn_close, "btn_close")
        Me.btn_close.DisplayFocus = False
        Me.btn_close.Identifier = ""
        Me.btn_close.IsPngFormBtn = False
        Me.btn_close.Name = "btn_close"
        Me.btn_close.Radius = 0
        Me.btn_close.ShowRect = False
        Me.btn_close.TabStop = False
        '
        'btn_normal
        '
        Me.btn_normal.AllowAnimation = True
        Me.btn_normal.AllowMouseDown = True
        Me.btn_normal.AllowMouseEffects = True
        Me.btn_normal.AllowMouseOut = True
        Me.btn_normal.AllowMouseOver = True
        Me.btn_normal.AllowMouseUp = True
        Me.btn_normal.AllowTabKey = False
        resources.ApplyResources(Me.btn_normal, "btn_normal")
        Me.btn_normal.DisplayFocus = False
        Me.btn_normal.Identifier = ""
        Me.btn_normal.IsPngFormBtn = False
        Me.btn_normal.Name = "btn_normal"
        Me.btn_normal.Radius = 0
        Me.btn_normal.ShowRect = False
        Me.btn_normal.TabStop = False
        '
        'btn_minimize
        '
        Me.btn_minimize.AllowAnimation = True
        Me.btn_minimize.AllowMouseDown = True
        Me.btn_minimize.AllowMouseEffects = True
        Me.btn_minimize.AllowMouseOut = True
        Me.btn_minimize.AllowMouseOver = True
        Me.btn_minimize.AllowMouseUp = True
        Me.btn_minimize.AllowTabKey = False
        resources.ApplyResources(Me.btn_minimize, "btn_minimize")
        Me.btn_minimize.DisplayFocus = False
        Me.btn_minimize.Identifier = ""
        Me.btn_minimize.IsPngFormBtn = False
        Me.btn_minimize.Name = "btn_minimize"
        Me.btn_minimize.Radius = 0
        Me.btn_minimize.ShowRect = False
        Me.btn_minimize.TabStop = False
        '
        'btnSearch
        '
        Me.btnSearch.AllowAnimation = True
        Me.btnSearch.AllowMouseDown = True
        Me.btnSearch.AllowMouseEffects = True
        Me.btnSearch.AllowMouseOut = True
        Me.btnSearch.AllowMouseOver = True
        Me.btnSearch.AllowMouseUp = True
        Me.btnSearch.AllowTabKey = False
        resources.ApplyResources(Me.btnSearch, "btnSearch")
        Me.btnSearch.DisplayFocus = False
        Me.btnSearch.Identifier = ""
        Me.btnSearch.IsPngFormBtn = False
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Radius = 0
        Me.btnSearch.ShowRect = False
        Me.btnSearch.TabStop = False
        '
        'munSave
        '
        resources.ApplyResources(Me.munSave, "munSave")
        Me.munSave.Image = Global.SoldeLia.My.Resources.Resources.menushow
        Me.munSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.munSave.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.menuSaveAndClose, Me.menuSaveToPC})
        Me.munSave.Name = "munSave"
        Me.munSave.ShowFocus = True
        Me.munSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'menuSaveAndClose
        '
        Me.menuSaveAndClose.Image = Global.SoldeLia.My.Resources.Resources.Menu_Save_PC
        Me.menuSaveAndClose.Name = "menuSaveAndClose"
        resources.ApplyResources(Me.menuSaveAndClose, "menuSaveAndClose")
        '
        'menuSaveToPC
        '
        Me.menuSaveToPC.Image = Global.SoldeLia.My.Resources.Resources.Menu_SaveAs
        Me.menuSaveToPC.Name = "menuSaveToPC"
        resources.ApplyResources(Me.menuSaveToPC, "menuSaveToPC")
        '
        'btnSaveToDevice
        '
        Me.btnSaveToDevice.AllowAnimation = True
        Me.btnSaveToDevice.AllowMouseDown = True
        Me.btnSaveToDevice.AllowMouseEffects = True
        Me.btnSaveToDevice.AllowMouseOut = True
        Me.btnSaveToDevice.AllowMouseOver = True
        Me.btnSaveToDevice.AllowMouseUp = True
        Me.btnSaveToDevice.AllowTabKey = False
        resources.ApplyResources(Me.btnSaveToDevice, "btnSaveToDevice")
        Me.btnSaveToDevice.DisplayFocus = False
        Me.btnSaveToDevice.Identifier = "SaveToPhone"
        Me.btnSaveToDevice.IsPngFormBtn = False
        Me.btnSaveToDevice.Name = "btnSaveToDevice"
        Me.btnSaveToDevice.Radius = 0
        Me.btnSaveToDevice.ShowRect = False
        Me.btnSaveToDevice.TabStop = False
        '
        'txtLookUp
        '
        resources.ApplyResources(Me.txtLookUp, "txtLookUp")
        Me.txtLookUp.Name = "txtLookUp"
        Me.txtLookUp.Radius = 0
        Me.txtLookUp.WaterMark = Nothing
        '
        'tlpMain
        '
        Me.tlpMain.BackColor = System.Drawing.Color.Transparent
        Me.tlpMain.ColumnCount = 30
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
        Me.tlpMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlpMain.Controls.Add(Me.rtbShowFile, 0, 0)
        resources.ApplyResources(Me.tlpMain, "tlpMain")
        Me.tlpMain.Name = "tlpMain"
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 10.0!))
        Me.tlpMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        '
        'btnRefresh
        '
        Me.btnRefresh.AllowAnimation = True
        Me.btnRefresh.AllowMouseDown = True
        Me.btnRefresh.AllowMouseEffects = True
        Me.btnRefresh.AllowMouseOut = True
        Me.btnRefresh.AllowMouseOver = True
        Me.btnRefresh.AllowMouseUp = True
        Me.btnRefresh.AllowTabKey = False
        resources.ApplyResources(Me.btnRefresh, "btnRefresh")
        Me.btnRefresh.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefresh.DisplayFocus = False
        Me.btnRefresh.Identifier = ""
        Me.btnRefresh.IsPngFormBtn = False
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Radius = 0
        Me.btnRefresh.ShowRect = False
        Me.btnRefresh.TabStop = False
        '
        'btnUndo
        '
        Me.btnUndo.AllowAnimation = True
        Me.btnUndo.AllowMouseDown = True
        Me.btnUndo.AllowMouseEffects = True
        Me.btnUndo.AllowMouseOut = True
        Me.btnUndo.AllowMouseOver = True
        Me.btnUndo.AllowMouseUp = True
        Me.btnUndo.AllowTabKey = False
        resources.ApplyResources(Me.btnUndo, "btnUndo")
        Me.btnUndo.BackColor = System.Drawing.Color.Transparent
        Me.btnUndo.DisplayFocus = False
        Me.btnUndo.Identifier = ""
        Me.btnUndo.IsPngFormBtn = False
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Radius = 0
        Me.btnUndo.ShowRect = False
        Me.btnUndo.TabStop = False
        '
        'btnRedo
        '
        Me.btnRedo.AllowAnimation = True
        Me.btnRedo.AllowMouseDown = True
        Me.btnRedo.AllowMouseEffects = True
        Me.btnRedo.AllowMouseOut = True
        Me.btnRedo.AllowMouseOver = True
        Me.btnRedo.AllowMouseUp = True
        Me.btnRedo.AllowTabKey = False
        resources.ApplyResources(Me.btnRedo, "btnRedo")
        Me.btnRedo.BackColor = System.Drawing.Color.Transparent
        Me.btnRedo.DisplayFocus = False
        Me.btnRedo.Identifier = ""
        Me.btnRedo.IsPngFormBtn = False
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Radius = 0
        Me.btnRedo.ShowRect = False
        Me.btnRedo.TabStop = False
        '
        'btnPaste
        '
        Me.btnPaste.AllowAnimation = True
        Me.btnPaste.AllowMouseDown = True
        Me.btnPaste.AllowMouseEffects = True
        Me.btnPaste.AllowMouseOut = True
        Me.btnPaste.AllowMouseOver = True
        Me.btnPaste.AllowMouseUp = True
        Me.btnPaste.AllowTabKey = False
        resources.ApplyResources(Me.btnPaste, "btnPaste")
        Me.btnPaste.BackColor = System.Drawing.Color.Transparent
        Me.btnPaste.DisplayFocus = False
        Me.btnPaste.Identifier = ""
        Me.btnPaste.IsPngFormBtn = False
        Me.btnPaste.Name = "btnPaste"
        Me.btnPaste.Radius = 0
        Me.btnPaste.ShowRect = False
        Me.btnPaste.TabStop = False
        '
        'btnCopy
        '
        Me.btnCopy.AllowAnimation = True
        Me.btnCopy.AllowMouseDown = True
        Me.btnCopy.AllowMouseEffects = True
        Me.btnCopy.AllowMouseOut = True
        Me.btnCopy.AllowMouseOver = True
        Me.btnCopy.AllowMouseUp = True
        Me.btnCopy.AllowTabKey = False
        resources.ApplyResources(Me.btnCopy, "btnCopy")
        Me.btnCopy.BackColor = System.Drawing.Color.Transparent
        Me.btnCopy.DisplayFocus = False
        Me.btnCopy.Identifier = ""
        Me.btnCopy.IsPngFormBtn = False
        Me.btnCopy.Name = "btnCopy"
        Me.btnCopy.Radius = 0
        Me.btnCopy.ShowRect = False
        Me.btnCopy.TabStop = False
        '
        'btnCut
        '
        Me.btnCut.AllowAnimation = True
        Me.btnCut.AllowMouseDown = True
        Me.btnCut.AllowMouseEffects = True
        Me.btnCut.AllowMouseOut = True
        Me.btnCut.AllowMouseOver = True
        Me.btnCut.AllowMouseUp = True
        Me.btnCut.AllowTabKey = False
        resources.ApplyResources(Me.btnCut, "btnCut")
        Me.btnCut.BackColor = System.Drawing.Color.Transparent
        Me.btnCut.DisplayFocus = False
        Me.btnCut.Identifier = ""
        Me.btnCut.IsPngFormBtn = False
        Me.btnCut.Name = "btnCut"
        Me.btnCut.Radius = 0
        Me.btnCut.ShowRect = False
        Me.btnCut.TabStop = False
        '
        'picSeparator1
        '
        resources.ApplyResources(Me.picSeparator1, "picSeparator1")
        Me.picSeparator1.Name = "picSeparator1"
        Me.picSeparator1.TabStop = False
        '
        'picSeparator2
        '
        resources.ApplyResources(Me.picSeparator2, "picSeparator2")
        Me.picSeparator2.Name = "picSeparator2"
        Me.picSeparator2.TabStop = False
        '
        'btnSave
        '
        Me.btnSave.AllowAnimation = True
        Me.btnSave.AllowMouseDown = True
        Me.btnSave.AllowMouseEffects = True
        Me.btnSave.AllowMouseOut = True
        Me.btnSave.AllowMouseOver = True
        Me.btnSave.AllowMouseUp = True
        Me.btnSave.AllowTabKey = False
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.BackColor = System.Drawing.Color.Transparent
        Me.btnSave.DisplayFocus = False
        Me.btnSave.Identifier = ""
        Me.btnSave.IsPngFormBtn = False
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Radius = 0
        Me.btnSave.ShowRect = False
        Me.btnSave.TabStop = False
        '
        'btnDelete
        '
        Me.btnDelete.AllowAnimation = True
        Me.btnDelete.AllowMouseDown = True
        Me.btnDelete.AllowMouseEffects = True
        Me.btnDelete.AllowMouseOut = True
        Me.btnDelete.AllowMouseOver = True
        Me.btnDelete.AllowMouseUp = True
        Me.btnDelete.AllowTabKey = False
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.BackColor = System.Drawing.Color.Transparent
        Me.btnDelete.DisplayFocus = False
        Me.btnDelete.Identifier = ""
        Me.btnDelete.IsPngFormBtn = False
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Radius = 0
        Me.btnDelete.ShowRect = False
        Me.btnDelete.TabStop = False
        '
        'picSeperator
        '
        resources.ApplyResources(Me.picSeperator, "picSeperator")
        Me.picSeperator.BackColor = System.Drawing.Color.Transparent
        Me.picSeperator.Image = Global.SoldeLia.My.Resources.Resources.Toolbar_Seperator
        Me.picSeperator.Name = "picSeperator"
        Me.picSeperator.TabStop = False
        '
        'picLoading
        '
        resources.ApplyResources(Me.picLoading, "picLoading")
        Me.tlpMain.SetColumnSpan(Me.picLoading, 28)
        Me.picLoading.Image = Global.SoldeLia.My.Resources.Resources.xact_loader
        Me.picLoading.Name = "picLoading"
        Me.picLoading.TabStop = False
        '
        'btnHint
        '
        Me.btnHint.AllowAnimation = False
        Me.btnHint.AllowMouseDown = True
        Me.btnHint.AllowMouseEffects = True
        Me.btnHint.AllowMouseOut = True
        Me.btnHint.AllowMouseOver = True
        Me.btnHint.AllowMouseUp = True
        Me.btnHint.AllowTabKey = False
        Me.btnHint.DisplayFocus = False
        Me.btnHint.Image = CType(resources.GetObject("btnHint.Image"), System.Drawing.Image)
        resources.ApplyResources(Me.btnHint, "btnHint")
        Me.btnHint.Identifier = ""
        Me.btnHint.IsPngFormBtn = False
        Me.btnHint.Name = "btnHint"
        Me.btnHint.Radius = 0
        Me.btnHint.ShowRect = False
        Me.btnHint.TabStop = False
        '
        'frmAndroidPlistEdit
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Border = False
        Me.Controls.Add(Me.btnSaveToDevice)
        Me.Controls.Add(Me.btnDelete)
        Me.Controls.Add(Me.pnlLookUp)
        Me.Controls.Add(Me.tlpMain)
        Me.Icon = Global.SoldeLia.My.Resources.Resources.ITunesAppIcon_svg
        Me.Name = "frmAndroidPlistEdit"
        Me.ShowInTaskbar = False
        Me.pnlLookUp.ResumeLayout(False)
        Me.pnlLookUp.PerformLayout()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.munSave.ResumeLayout(False)
        Me.tlpMain.ResumeLayout(False)
        Me.tlpMain.PerformLayout()
        CType(Me.picSeparator1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeparator2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picSeperator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLookUp As System.Windows.Forms.Panel
    Friend WithEvents rtbShowFile As System.Windows.Forms.RichTextBox
    Friend WithEvents btnCloseLookUp As quameVik.Components.tbButton
    Friend WithEvents lblLookUp As System.Windows.Forms.Label
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnPrevious As quameVik.Components.tbButton
    Friend WithEvents btnNext As quameVik.Components.tbButton
    Friend WithEvents cbxMatchCase As quameVik.Components.tbCheckBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents btn_close As quameVik.Components.tbButton
    Friend WithEvents btn_normal As quameVik.Components.tbButton
    Friend WithEvents btn_minimize As quameVik.Components.tbButton
    Friend WithEvents btnSearch As quameVik.Components.tbButton
    Friend WithEvents munSave As quameVik.Components.tbContextMenuStrip
    Friend WithEvents menuSaveAndClose As ToolStripMenuItem
    Friend WithEvents menuSaveToPC As ToolStripMenuItem
    Friend WithEvents btnSaveToDevice As quameVik.Components.tbButton
    Friend WithEvents txtLookUp As tbTextBoxPath
    Friend WithEvents tlpMain As TableLayoutPanel
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents btnUndo As quameVik.Components.tbButton
    Friend WithEvents btnRedo As quameVik.Components.tbButton
    Friend WithEvents btnPaste As quameVik.Components.tbButton
    Friend WithEvents btnCopy As quameVik.Components.tbButton
    Friend WithEvents btnCut As quameVik.Components.tbButton
    Friend WithEvents picSeparator1 As PictureBox
    Friend WithEvents picSeparator2 As PictureBox
    Friend WithEvents btnSave As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents picSeperator As PictureBox
    Friend WithEvents picLoading As PictureBox
    Friend WithEvents btnHint As quameVik.Components.tbButton
    Friend WithEvents tmrSplash As System.Windows.Forms.Timer
End Class
