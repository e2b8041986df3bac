<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UC1
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UC1))
        Me.colId = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colKey = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colTitle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colText = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.tabControl1 = New C1.Win.C1Command.C1DockingTab
        Me.TabPage1 = New C1.Win.C1Command.C1DockingTabPage
        Me.grdHotkeys = New C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
        Me.cmdDelete = New C1.Win.C1Input.C1Button
        Me.cmdEdit = New C1.Win.C1Input.C1Button
        Me.cmdAdd = New C1.Win.C1Input.C1Button
        Me.lblActiveHotKeys = New System.Windows.Forms.Label
        Me.TabPage2 = New C1.Win.C1Command.C1DockingTabPage
        Me.frameBackupAndRestore = New System.Windows.Forms.GroupBox
        Me.cmdRestore = New C1.Win.C1Input.C1Button
        Me.cmdBackup = New C1.Win.C1Input.C1Button
        Me.txtRestore = New System.Windows.Forms.TextBox
        Me.txtBackup = New System.Windows.Forms.TextBox
        Me.frmDateTimeFormat = New System.Windows.Forms.GroupBox
        Me.cboTimeFormat = New System.Windows.Forms.ComboBox
        Me.lblTimeFormat = New System.Windows.Forms.Label
        Me.cboDateFormat = New System.Windows.Forms.ComboBox
        Me.lblDateFormat = New System.Windows.Forms.Label
        Me.frmInvokingTheEditor = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdChooseHotkeys = New C1.Win.C1Input.C1Button
        Me.txtHotKey = New System.Windows.Forms.TextBox
        Me.chkEnableInspectorButton = New System.Windows.Forms.CheckBox
        Me.chkEnableHotkey = New System.Windows.Forms.CheckBox
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.grdHotkeys, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.frameBackupAndRestore.SuspendLayout()
        CType(Me.cmdRestore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdBackup, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.frmDateTimeFormat.SuspendLayout()
        Me.frmInvokingTheEditor.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdChooseHotkeys, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'colId
        '
        Me.colId.Name = "colId"
        '
        'colKey
        '
        Me.colKey.Name = "colKey"
        '
        'colTitle
        '
        Me.colTitle.Name = "colTitle"
        '
        'colText
        '
        Me.colText.Name = "colText"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'tabControl1
        '
        Me.tabControl1.Controls.Add(Me.TabPage1)
        Me.tabControl1.Controls.Add(Me.TabPage2)
        Me.tabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabControl1.Location = New System.Drawing.Point(0, 0)
        Me.tabControl1.Name = "tabControl1"
        Me.tabControl1.SelectedIndex = 2
        Me.tabControl1.Size = New System.Drawing.Size(480, 400)
        Me.tabControl1.TabIndex = 3
        Me.tabControl1.TabsSpacing = 5
        Me.tabControl1.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.tabControl1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2007Blue
        Me.tabControl1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2007Blue
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grdHotkeys)
        Me.TabPage1.Controls.Add(Me.cmdDelete)
        Me.TabPage1.Controls.Add(Me.cmdEdit)
        Me.TabPage1.Controls.Add(Me.cmdAdd)
        Me.TabPage1.Controls.Add(Me.lblActiveHotKeys)
        Me.TabPage1.Location = New System.Drawing.Point(1, 24)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(478, 375)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Configure Hotkeys"
        '
        'grdHotkeys
        '
        Me.grdHotkeys.BackColorSel = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.grdHotkeys.Cols = 6
        Me.grdHotkeys.ColumnInfo = resources.GetString("grdHotkeys.ColumnInfo")
        Me.grdHotkeys.ExplorerBar = C1.Win.C1FlexGrid.Classic.ExplorerBarSettings.SortShow
        Me.grdHotkeys.ExtendLastCol = True
        Me.grdHotkeys.FixedCols = 0
        Me.grdHotkeys.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.grdHotkeys.ForeColorSel = System.Drawing.SystemColors.ControlText
        Me.grdHotkeys.GridColorFixed = System.Drawing.SystemColors.ControlDark
        Me.grdHotkeys.Location = New System.Drawing.Point(10, 6)
        Me.grdHotkeys.Name = "grdHotkeys"
        Me.grdHotkeys.NodeClosedPicture = Nothing
        Me.grdHotkeys.NodeOpenPicture = Nothing
        Me.grdHotkeys.OutlineCol = -1
        Me.grdHotkeys.Rows = 5
        Me.grdHotkeys.SelectionMode = C1.Win.C1FlexGrid.Classic.SelModeSettings.ByRow
        Me.grdHotkeys.Size = New System.Drawing.Size(453, 292)
        Me.grdHotkeys.StyleInfo = resources.GetString("grdHotkeys.StyleInfo")
        Me.grdHotkeys.TabIndex = 15
        Me.grdHotkeys.TreeColor = System.Drawing.Color.DarkGray
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(383, 304)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(80, 22)
        Me.cmdDelete.TabIndex = 14
        Me.cmdDelete.Text = "Delete..."
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.Location = New System.Drawing.Point(288, 304)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(80, 22)
        Me.cmdEdit.TabIndex = 13
        Me.cmdEdit.Text = "Edit..."
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(193, 304)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(80, 22)
        Me.cmdAdd.TabIndex = 12
        Me.cmdAdd.Text = "Add..."
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lblActiveHotKeys
        '
        Me.lblActiveHotKeys.AutoSize = True
        Me.lblActiveHotKeys.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblActiveHotKeys.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblActiveHotKeys.Location = New System.Drawing.Point(7, 310)
        Me.lblActiveHotKeys.Name = "lblActiveHotKeys"
        Me.lblActiveHotKeys.Size = New System.Drawing.Size(94, 13)
        Me.lblActiveHotKeys.TabIndex = 6
        Me.lblActiveHotKeys.Text = "Active Hotkeys: 0 "
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.frameBackupAndRestore)
        Me.TabPage2.Controls.Add(Me.frmDateTimeFormat)
        Me.TabPage2.Controls.Add(Me.frmInvokingTheEditor)
        Me.TabPage2.Location = New System.Drawing.Point(1, 24)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(478, 375)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        '
        'frameBackupAndRestore
        '
        Me.frameBackupAndRestore.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.frameBackupAndRestore.Controls.Add(Me.cmdRestore)
        Me.frameBackupAndRestore.Controls.Add(Me.cmdBackup)
        Me.frameBackupAndRestore.Controls.Add(Me.txtRestore)
        Me.frameBackupAndRestore.Controls.Add(Me.txtBackup)
        Me.frameBackupAndRestore.Location = New System.Drawing.Point(14, 165)
        Me.frameBackupAndRestore.Name = "frameBackupAndRestore"
        Me.frameBackupAndRestore.Size = New System.Drawing.Size(450, 172)
        Me.frameBackupAndRestore.TabIndex = 5
        Me.frameBackupAndRestore.TabStop = False
        Me.frameBackupAndRestore.Text = "Backup and Restore"
        '
        'cmdRestore
        '
        Me.cmdRestore.Image = CType(resources.GetObject("cmdRestore.Image"), System.Drawing.Image)
        Me.cmdRestore.Location = New System.Drawing.Point(157, 141)
        Me.cmdRestore.Name = "cmdRestore"
        Me.cmdRestore.Size = New System.Drawing.Size(102, 22)
        Me.cmdRestore.TabIndex = 5
        Me.cmdRestore.Text = "Restore"
        Me.cmdRestore.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdRestore.UseVisualStyleBackColor = True
        '
        'cmdBackup
        '
        Me.cmdBackup.Image = CType(resources.GetObject("cmdBackup.Image"), System.Drawing.Image)
        Me.cmdBackup.Location = New System.Drawing.Point(157, 59)
        Me.cmdBackup.Name = "cmdBackup"
        Me.cmdBackup.Size = New System.Drawing.Size(102, 22)
        Me.cmdBackup.TabIndex = 4
        Me.cmdBackup.Text = "Backup"
        Me.cmdBackup.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdBackup.UseVisualStyleBackColor = True
        '
        'txtRestore
        '
        Me.txtRestore.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txtRestore.Location = New System.Drawing.Point(8, 100)
        Me.txtRestore.Multiline = True
        Me.txtRestore.Name = "txtRestore"
        Me.txtRestore.ReadOnly = True
        Me.txtRestore.Size = New System.Drawing.Size(432, 35)
        Me.txtRestore.TabIndex = 2
        Me.txtRestore.Text = "This button causes the add-in to prompt for a file that was previously written by" & _
            " the Quick Text Hotkeys add-in.  It does not have to be from the same machine."
        '
        'txtBackup
        '
        Me.txtBackup.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txtBackup.Location = New System.Drawing.Point(8, 18)
        Me.txtBackup.Multiline = True
        Me.txtBackup.Name = "txtBackup"
        Me.txtBackup.ReadOnly = True
        Me.txtBackup.Size = New System.Drawing.Size(432, 35)
        Me.txtBackup.TabIndex = 0
        Me.txtBackup.Text = "This button causes a file to be written that will contain the current settings of " & _
            "the Quick Text Hotkeys.  This file can be used to Restore settings later."
        '
        'frmDateTimeFormat
        '
        Me.frmDateTimeFormat.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.frmDateTimeFormat.Controls.Add(Me.cboTimeFormat)
        Me.frmDateTimeFormat.Controls.Add(Me.lblTimeFormat)
        Me.frmDateTimeFormat.Controls.Add(Me.cboDateFormat)
        Me.frmDateTimeFormat.Controls.Add(Me.lblDateFormat)
        Me.frmDateTimeFormat.Location = New System.Drawing.Point(14, 103)
        Me.frmDateTimeFormat.Name = "frmDateTimeFormat"
        Me.frmDateTimeFormat.Size = New System.Drawing.Size(450, 46)
        Me.frmDateTimeFormat.TabIndex = 4
        Me.frmDateTimeFormat.TabStop = False
        Me.frmDateTimeFormat.Text = "Date and Time Formats"
        '
        'cboTimeFormat
        '
        Me.cboTimeFormat.FormattingEnabled = True
        Me.cboTimeFormat.Location = New System.Drawing.Point(265, 16)
        Me.cboTimeFormat.Name = "cboTimeFormat"
        Me.cboTimeFormat.Size = New System.Drawing.Size(90, 21)
        Me.cboTimeFormat.TabIndex = 3
        '
        'lblTimeFormat
        '
        Me.lblTimeFormat.AutoSize = True
        Me.lblTimeFormat.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblTimeFormat.Location = New System.Drawing.Point(191, 20)
        Me.lblTimeFormat.Name = "lblTimeFormat"
        Me.lblTimeFormat.Size = New System.Drawing.Size(68, 13)
        Me.lblTimeFormat.TabIndex = 2
        Me.lblTimeFormat.Text = "Time Format:"
        '
        'cboDateFormat
        '
        Me.cboDateFormat.BackColor = System.Drawing.SystemColors.Window
        Me.cboDateFormat.FormattingEnabled = True
        Me.cboDateFormat.Location = New System.Drawing.Point(80, 16)
        Me.cboDateFormat.Name = "cboDateFormat"
        Me.cboDateFormat.Size = New System.Drawing.Size(90, 21)
        Me.cboDateFormat.TabIndex = 1
        '
        'lblDateFormat
        '
        Me.lblDateFormat.AutoSize = True
        Me.lblDateFormat.ForeColor = System.Drawing.SystemColors.Desktop
        Me.lblDateFormat.Location = New System.Drawing.Point(10, 20)
        Me.lblDateFormat.Name = "lblDateFormat"
        Me.lblDateFormat.Size = New System.Drawing.Size(68, 13)
        Me.lblDateFormat.TabIndex = 0
        Me.lblDateFormat.Text = "Date Format:"
        '
        'frmInvokingTheEditor
        '
        Me.frmInvokingTheEditor.BackColor = System.Drawing.Color.FromArgb(CType(CType(234, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.frmInvokingTheEditor.Controls.Add(Me.PictureBox1)
        Me.frmInvokingTheEditor.Controls.Add(Me.cmdChooseHotkeys)
        Me.frmInvokingTheEditor.Controls.Add(Me.txtHotKey)
        Me.frmInvokingTheEditor.Controls.Add(Me.chkEnableInspectorButton)
        Me.frmInvokingTheEditor.Controls.Add(Me.chkEnableHotkey)
        Me.frmInvokingTheEditor.Location = New System.Drawing.Point(14, 13)
        Me.frmInvokingTheEditor.Name = "frmInvokingTheEditor"
        Me.frmInvokingTheEditor.Size = New System.Drawing.Size(450, 74)
        Me.frmInvokingTheEditor.TabIndex = 3
        Me.frmInvokingTheEditor.TabStop = False
        Me.frmInvokingTheEditor.Text = "Invoking the Editor"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(209, 41)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(20, 20)
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'cmdChooseHotkeys
        '
        Me.cmdChooseHotkeys.Location = New System.Drawing.Point(241, 16)
        Me.cmdChooseHotkeys.Name = "cmdChooseHotkeys"
        Me.cmdChooseHotkeys.Size = New System.Drawing.Size(114, 22)
        Me.cmdChooseHotkeys.TabIndex = 5
        Me.cmdChooseHotkeys.Text = "Choose Hotkey..."
        Me.cmdChooseHotkeys.UseVisualStyleBackColor = True
        '
        'txtHotKey
        '
        Me.txtHotKey.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.txtHotKey.Location = New System.Drawing.Point(115, 19)
        Me.txtHotKey.Name = "txtHotKey"
        Me.txtHotKey.ReadOnly = True
        Me.txtHotKey.Size = New System.Drawing.Size(103, 20)
        Me.txtHotKey.TabIndex = 4
        Me.txtHotKey.Text = "Alt+Shift+Ctrl+F12"
        '
        'chkEnableInspectorButton
        '
        Me.chkEnableInspectorButton.AutoSize = True
        Me.chkEnableInspectorButton.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chkEnableInspectorButton.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.chkEnableInspectorButton.Location = New System.Drawing.Point(10, 44)
        Me.chkEnableInspectorButton.Name = "chkEnableInspectorButton"
        Me.chkEnableInspectorButton.Size = New System.Drawing.Size(193, 17)
        Me.chkEnableInspectorButton.TabIndex = 3
        Me.chkEnableInspectorButton.Text = "Show Button In Inspector Windows"
        Me.chkEnableInspectorButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkEnableInspectorButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkEnableInspectorButton.UseVisualStyleBackColor = True
        '
        'chkEnableHotkey
        '
        Me.chkEnableHotkey.AutoSize = True
        Me.chkEnableHotkey.ForeColor = System.Drawing.SystemColors.Desktop
        Me.chkEnableHotkey.Location = New System.Drawing.Point(10, 22)
        Me.chkEnableHotkey.Name = "chkEnableHotkey"
        Me.chkEnableHotkey.Size = New System.Drawing.Size(99, 17)
        Me.chkEnableHotkey.TabIndex = 0
        Me.chkEnableHotkey.Text = "Enable Hotkey:"
        Me.chkEnableHotkey.UseVisualStyleBackColor = True
        '
        'UC1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.Controls.Add(Me.tabControl1)
        Me.Name = "UC1"
        Me.Size = New System.Drawing.Size(480, 400)
        CType(Me.tabControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.grdHotkeys, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdEdit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdAdd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.frameBackupAndRestore.ResumeLayout(False)
        Me.frameBackupAndRestore.PerformLayout()
        CType(Me.cmdRestore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdBackup, System.ComponentModel.ISupportInitialize).EndInit()
        Me.frmDateTimeFormat.ResumeLayout(False)
        Me.frmDateTimeFormat.PerformLayout()
        Me.frmInvokingTheEditor.ResumeLayout(False)
        Me.frmInvokingTheEditor.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdChooseHotkeys, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents colId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colKey As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTitle As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colText As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblHotkey As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents tabControl1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents TabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lblActiveHotKeys As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents frameBackupAndRestore As System.Windows.Forms.GroupBox
    Friend WithEvents txtRestore As System.Windows.Forms.TextBox
    Friend WithEvents txtBackup As System.Windows.Forms.TextBox
    Friend WithEvents frmDateTimeFormat As System.Windows.Forms.GroupBox
    Friend WithEvents cboTimeFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblTimeFormat As System.Windows.Forms.Label
    Friend WithEvents cboDateFormat As System.Windows.Forms.ComboBox
    Friend WithEvents lblDateFormat As System.Windows.Forms.Label
    Friend WithEvents frmInvokingTheEditor As System.Windows.Forms.GroupBox
    Friend WithEvents txtHotKey As System.Windows.Forms.TextBox
    Friend WithEvents chkEnableInspectorButton As System.Windows.Forms.CheckBox
    Friend WithEvents chkEnableHotkey As System.Windows.Forms.CheckBox
    Friend WithEvents cmdAdd As C1.Win.C1Input.C1Button
    Friend WithEvents cmdDelete As C1.Win.C1Input.C1Button
    Friend WithEvents cmdEdit As C1.Win.C1Input.C1Button
    Friend WithEvents cmdRestore As C1.Win.C1Input.C1Button
    Friend WithEvents cmdBackup As C1.Win.C1Input.C1Button
    Friend WithEvents cmdChooseHotkeys As C1.Win.C1Input.C1Button
    Friend WithEvents grdHotkeys As C1.Win.C1FlexGrid.Classic.C1FlexGridClassic
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
