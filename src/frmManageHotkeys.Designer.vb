<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManageHotkeys
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents lblHotkey As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManageHotkeys))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblHotkey = New System.Windows.Forms.Label()
        Me.cmdChooseHotkeys = New C1.Win.C1Input.C1Button()
        Me.cmdCancel = New C1.Win.C1Input.C1Button()
        Me.cmdOK = New C1.Win.C1Input.C1Button()
        Me.txtTitle = New C1.Win.C1Input.C1TextBox()
        Me.chkToolbarButtonWanted = New System.Windows.Forms.CheckBox()
        Me.grpWhereToInsert = New System.Windows.Forms.GroupBox()
        Me.optPlacementBottomWanted = New System.Windows.Forms.RadioButton()
        Me.optPlacementTopWanted = New System.Windows.Forms.RadioButton()
        Me.optPlacementCurrentWanted = New System.Windows.Forms.RadioButton()
        Me.optPlacementSubjectWanted = New System.Windows.Forms.RadioButton()
        Me.C1ToolBar1 = New C1.Win.C1Command.C1ToolBar()
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdSelectAll = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink10 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdCut = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdPaste = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdCopy = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdBold = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink5 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdItalic = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink6 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdUnderline = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink9 = New C1.Win.C1Command.C1CommandLink()
        Me.c1CmdStrikeOut = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink7 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CmdFont = New C1.Win.C1Command.C1Command()
        Me.C1CommandLink8 = New C1.Win.C1Command.C1CommandLink()
        Me.C1CmdClearFormatting = New C1.Win.C1Command.C1Command()
        Me.C1CommandHolder1 = New C1.Win.C1Command.C1CommandHolder()
        Me.FontDialog1 = New System.Windows.Forms.FontDialog()
        Me.rtfTextToInsert = New System.Windows.Forms.RichTextBox()
        Me.C1SizerLight1 = New C1.Win.C1Sizer.C1SizerLight(Me.components)
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpWhereToInsert.SuspendLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(18, 284)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(544, 46)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Text To Insert:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(12, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(36, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Title:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(18, 340)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(95, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Hotkey Setting:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblHotkey
        '
        Me.lblHotkey.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblHotkey.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblHotkey.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHotkey.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHotkey.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHotkey.Location = New System.Drawing.Point(121, 338)
        Me.lblHotkey.Name = "lblHotkey"
        Me.lblHotkey.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHotkey.Size = New System.Drawing.Size(96, 18)
        Me.lblHotkey.TabIndex = 3
        Me.lblHotkey.Text = " Ctrl+Shft+Alt+F7"
        Me.lblHotkey.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdChooseHotkeys
        '
        Me.cmdChooseHotkeys.AutoSize = True
        Me.cmdChooseHotkeys.Location = New System.Drawing.Point(233, 332)
        Me.cmdChooseHotkeys.Name = "cmdChooseHotkeys"
        Me.cmdChooseHotkeys.Size = New System.Drawing.Size(125, 26)
        Me.cmdChooseHotkeys.TabIndex = 11
        Me.cmdChooseHotkeys.Text = "Choose Hotkey..."
        Me.cmdChooseHotkeys.UseVisualStyleBackColor = True
        Me.cmdChooseHotkeys.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdCancel
        '
        Me.cmdCancel.AutoSize = True
        Me.cmdCancel.Location = New System.Drawing.Point(448, 502)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(105, 26)
        Me.cmdCancel.TabIndex = 12
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'cmdOK
        '
        Me.cmdOK.AutoSize = True
        Me.cmdOK.Location = New System.Drawing.Point(337, 502)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.Size = New System.Drawing.Size(105, 26)
        Me.cmdOK.TabIndex = 13
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        Me.cmdOK.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'txtTitle
        '
        Me.txtTitle.BorderColor = System.Drawing.Color.FromArgb(CType(CType(177, Byte), Integer), CType(CType(187, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.txtTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTitle.Location = New System.Drawing.Point(53, 14)
        Me.txtTitle.Name = "txtTitle"
        Me.txtTitle.Size = New System.Drawing.Size(247, 18)
        Me.txtTitle.TabIndex = 14
        Me.txtTitle.Tag = Nothing
        Me.txtTitle.VisualStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        Me.txtTitle.VisualStyleBaseStyle = C1.Win.C1Input.VisualStyle.Office2010Blue
        '
        'chkToolbarButtonWanted
        '
        Me.chkToolbarButtonWanted.AutoSize = True
        Me.chkToolbarButtonWanted.Location = New System.Drawing.Point(12, 484)
        Me.chkToolbarButtonWanted.Name = "chkToolbarButtonWanted"
        Me.chkToolbarButtonWanted.Size = New System.Drawing.Size(298, 18)
        Me.chkToolbarButtonWanted.TabIndex = 19
        Me.chkToolbarButtonWanted.Text = "Check this box to show this Quick Text entry as a button"
        Me.chkToolbarButtonWanted.UseVisualStyleBackColor = True
        '
        'grpWhereToInsert
        '
        Me.grpWhereToInsert.Controls.Add(Me.optPlacementBottomWanted)
        Me.grpWhereToInsert.Controls.Add(Me.optPlacementTopWanted)
        Me.grpWhereToInsert.Controls.Add(Me.optPlacementCurrentWanted)
        Me.grpWhereToInsert.Controls.Add(Me.optPlacementSubjectWanted)
        Me.grpWhereToInsert.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpWhereToInsert.Location = New System.Drawing.Point(12, 364)
        Me.grpWhereToInsert.Name = "grpWhereToInsert"
        Me.grpWhereToInsert.Size = New System.Drawing.Size(490, 114)
        Me.grpWhereToInsert.TabIndex = 24
        Me.grpWhereToInsert.TabStop = False
        Me.grpWhereToInsert.Text = "Where To Insert"
        '
        'optPlacementBottomWanted
        '
        Me.optPlacementBottomWanted.AutoSize = True
        Me.optPlacementBottomWanted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlacementBottomWanted.Location = New System.Drawing.Point(16, 87)
        Me.optPlacementBottomWanted.Name = "optPlacementBottomWanted"
        Me.optPlacementBottomWanted.Size = New System.Drawing.Size(257, 18)
        Me.optPlacementBottomWanted.TabIndex = 27
        Me.optPlacementBottomWanted.TabStop = True
        Me.optPlacementBottomWanted.Text = "Always insert this text at the bottom of the email"
        Me.optPlacementBottomWanted.UseVisualStyleBackColor = True
        '
        'optPlacementTopWanted
        '
        Me.optPlacementTopWanted.AutoSize = True
        Me.optPlacementTopWanted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlacementTopWanted.Location = New System.Drawing.Point(16, 63)
        Me.optPlacementTopWanted.Name = "optPlacementTopWanted"
        Me.optPlacementTopWanted.Size = New System.Drawing.Size(240, 18)
        Me.optPlacementTopWanted.TabIndex = 26
        Me.optPlacementTopWanted.TabStop = True
        Me.optPlacementTopWanted.Text = "Always insert this text at the top of the email"
        Me.optPlacementTopWanted.UseVisualStyleBackColor = True
        '
        'optPlacementCurrentWanted
        '
        Me.optPlacementCurrentWanted.AutoSize = True
        Me.optPlacementCurrentWanted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlacementCurrentWanted.Location = New System.Drawing.Point(16, 39)
        Me.optPlacementCurrentWanted.Name = "optPlacementCurrentWanted"
        Me.optPlacementCurrentWanted.Size = New System.Drawing.Size(277, 18)
        Me.optPlacementCurrentWanted.TabIndex = 25
        Me.optPlacementCurrentWanted.TabStop = True
        Me.optPlacementCurrentWanted.Text = "Always insert this text at the current cursor position"
        Me.optPlacementCurrentWanted.UseVisualStyleBackColor = True
        '
        'optPlacementSubjectWanted
        '
        Me.optPlacementSubjectWanted.AutoSize = True
        Me.optPlacementSubjectWanted.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPlacementSubjectWanted.Location = New System.Drawing.Point(16, 15)
        Me.optPlacementSubjectWanted.Name = "optPlacementSubjectWanted"
        Me.optPlacementSubjectWanted.Size = New System.Drawing.Size(211, 18)
        Me.optPlacementSubjectWanted.TabIndex = 24
        Me.optPlacementSubjectWanted.TabStop = True
        Me.optPlacementSubjectWanted.Text = "Always insert this text into the Subject"
        Me.optPlacementSubjectWanted.UseVisualStyleBackColor = True
        '
        'C1ToolBar1
        '
        Me.C1ToolBar1.AccessibleName = "Tool Bar"
        Me.C1ToolBar1.CommandHolder = Nothing
        Me.C1ToolBar1.CommandLinks.AddRange(New C1.Win.C1Command.C1CommandLink() {Me.C1CommandLink1, Me.C1CommandLink10, Me.C1CommandLink3, Me.C1CommandLink2, Me.C1CommandLink4, Me.C1CommandLink5, Me.C1CommandLink6, Me.C1CommandLink9, Me.C1CommandLink7, Me.C1CommandLink8})
        Me.C1ToolBar1.Location = New System.Drawing.Point(246, 40)
        Me.C1ToolBar1.Name = "C1ToolBar1"
        Me.C1ToolBar1.Size = New System.Drawing.Size(312, 26)
        Me.C1ToolBar1.Text = "Commands"
        Me.C1ToolBar1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Blue
        Me.C1ToolBar1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Blue
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.c1CmdSelectAll
        Me.C1CommandLink1.Text = "Select All"
        Me.C1CommandLink1.ToolTipText = "Select all text"
        '
        'c1CmdSelectAll
        '
        Me.c1CmdSelectAll.Image = CType(resources.GetObject("c1CmdSelectAll.Image"), System.Drawing.Image)
        Me.c1CmdSelectAll.Name = "c1CmdSelectAll"
        Me.c1CmdSelectAll.ShortcutText = ""
        Me.c1CmdSelectAll.Text = "Select all"
        '
        'C1CommandLink10
        '
        Me.C1CommandLink10.Command = Me.c1CmdCut
        Me.C1CommandLink10.SortOrder = 1
        Me.C1CommandLink10.ToolTipText = "Cut"
        '
        'c1CmdCut
        '
        Me.c1CmdCut.Image = CType(resources.GetObject("c1CmdCut.Image"), System.Drawing.Image)
        Me.c1CmdCut.Name = "c1CmdCut"
        Me.c1CmdCut.ShortcutText = ""
        Me.c1CmdCut.Text = "Cu&t"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.c1CmdPaste
        Me.C1CommandLink3.SortOrder = 2
        Me.C1CommandLink3.Text = "Paste"
        Me.C1CommandLink3.ToolTipText = "Paste"
        '
        'c1CmdPaste
        '
        Me.c1CmdPaste.Image = CType(resources.GetObject("c1CmdPaste.Image"), System.Drawing.Image)
        Me.c1CmdPaste.Name = "c1CmdPaste"
        Me.c1CmdPaste.ShortcutText = ""
        Me.c1CmdPaste.Text = "&Paste"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.c1CmdCopy
        Me.C1CommandLink2.SortOrder = 3
        Me.C1CommandLink2.Text = "Copy"
        Me.C1CommandLink2.ToolTipText = "Copy"
        '
        'c1CmdCopy
        '
        Me.c1CmdCopy.Image = CType(resources.GetObject("c1CmdCopy.Image"), System.Drawing.Image)
        Me.c1CmdCopy.Name = "c1CmdCopy"
        Me.c1CmdCopy.ShortcutText = ""
        Me.c1CmdCopy.Text = "&Copy"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.c1CmdBold
        Me.C1CommandLink4.SortOrder = 4
        Me.C1CommandLink4.ToolTipText = "Bold the selected text"
        '
        'c1CmdBold
        '
        Me.c1CmdBold.Image = CType(resources.GetObject("c1CmdBold.Image"), System.Drawing.Image)
        Me.c1CmdBold.Name = "c1CmdBold"
        Me.c1CmdBold.ShortcutText = ""
        Me.c1CmdBold.Text = "Bold"
        '
        'C1CommandLink5
        '
        Me.C1CommandLink5.Command = Me.c1CmdItalic
        Me.C1CommandLink5.SortOrder = 5
        Me.C1CommandLink5.ToolTipText = "Italic"
        '
        'c1CmdItalic
        '
        Me.c1CmdItalic.Image = CType(resources.GetObject("c1CmdItalic.Image"), System.Drawing.Image)
        Me.c1CmdItalic.Name = "c1CmdItalic"
        Me.c1CmdItalic.ShortcutText = ""
        Me.c1CmdItalic.Text = "Italic"
        '
        'C1CommandLink6
        '
        Me.C1CommandLink6.Command = Me.c1CmdUnderline
        Me.C1CommandLink6.SortOrder = 6
        Me.C1CommandLink6.ToolTipText = "Underline"
        '
        'c1CmdUnderline
        '
        Me.c1CmdUnderline.Image = CType(resources.GetObject("c1CmdUnderline.Image"), System.Drawing.Image)
        Me.c1CmdUnderline.Name = "c1CmdUnderline"
        Me.c1CmdUnderline.ShortcutText = ""
        Me.c1CmdUnderline.Text = "Underline"
        '
        'C1CommandLink9
        '
        Me.C1CommandLink9.Command = Me.c1CmdStrikeOut
        Me.C1CommandLink9.SortOrder = 7
        '
        'c1CmdStrikeOut
        '
        Me.c1CmdStrikeOut.Image = CType(resources.GetObject("c1CmdStrikeOut.Image"), System.Drawing.Image)
        Me.c1CmdStrikeOut.Name = "c1CmdStrikeOut"
        Me.c1CmdStrikeOut.ShortcutText = ""
        Me.c1CmdStrikeOut.Text = "Strike Out"
        '
        'C1CommandLink7
        '
        Me.C1CommandLink7.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLink7.Command = Me.C1CmdFont
        Me.C1CommandLink7.SortOrder = 8
        Me.C1CommandLink7.ToolTipText = "Change Font"
        '
        'C1CmdFont
        '
        Me.C1CmdFont.Icon = CType(resources.GetObject("C1CmdFont.Icon"), System.Drawing.Icon)
        Me.C1CmdFont.Name = "C1CmdFont"
        Me.C1CmdFont.ShortcutText = ""
        Me.C1CmdFont.ShowTextAsToolTip = False
        Me.C1CmdFont.Text = "Font"
        Me.C1CmdFont.ToolTipText = "Change the font"
        '
        'C1CommandLink8
        '
        Me.C1CommandLink8.ButtonLook = C1.Win.C1Command.ButtonLookFlags.Text Or C1.Win.C1Command.ButtonLookFlags.Image
        Me.C1CommandLink8.Command = Me.C1CmdClearFormatting
        Me.C1CommandLink8.SortOrder = 9
        Me.C1CommandLink8.Text = "Adopt"
        Me.C1CommandLink8.ToolTipText = "Clear formatting, causing the inserted text to adopt the current font"
        '
        'C1CmdClearFormatting
        '
        Me.C1CmdClearFormatting.Image = CType(resources.GetObject("C1CmdClearFormatting.Image"), System.Drawing.Image)
        Me.C1CmdClearFormatting.Name = "C1CmdClearFormatting"
        Me.C1CmdClearFormatting.ShortcutText = ""
        Me.C1CmdClearFormatting.ShowTextAsToolTip = False
        Me.C1CmdClearFormatting.Text = "Adopt"
        Me.C1CmdClearFormatting.ToolTipText = "Clear formatting, causing the inserted text to adopt the current font"
        '
        'C1CommandHolder1
        '
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdSelectAll)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdCut)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdCopy)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdPaste)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdBold)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdItalic)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdUnderline)
        Me.C1CommandHolder1.Commands.Add(Me.C1CmdFont)
        Me.C1CommandHolder1.Commands.Add(Me.C1CmdClearFormatting)
        Me.C1CommandHolder1.Commands.Add(Me.c1CmdStrikeOut)
        Me.C1CommandHolder1.Owner = Me
        '
        'rtfTextToInsert
        '
        Me.rtfTextToInsert.Font = New System.Drawing.Font("Calibri", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtfTextToInsert.Location = New System.Drawing.Point(18, 66)
        Me.rtfTextToInsert.Name = "rtfTextToInsert"
        Me.rtfTextToInsert.Size = New System.Drawing.Size(540, 214)
        Me.rtfTextToInsert.TabIndex = 26
        Me.rtfTextToInsert.Text = ""
        '
        'C1SizerLight1
        '
        Me.C1SizerLight1.Enabled = False
        Me.C1SizerLight1.ResizeFonts = False
        Me.C1SizerLight1.SetAutoResize(Me, False)
        '
        'frmManageHotkeys
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(573, 537)
        Me.Controls.Add(Me.rtfTextToInsert)
        Me.Controls.Add(Me.C1ToolBar1)
        Me.Controls.Add(Me.grpWhereToInsert)
        Me.Controls.Add(Me.chkToolbarButtonWanted)
        Me.Controls.Add(Me.txtTitle)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdChooseHotkeys)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblHotkey)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(370, 386)
        Me.Name = "frmManageHotkeys"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Configure a Hotkey"
        CType(Me.txtTitle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpWhereToInsert.ResumeLayout(False)
        Me.grpWhereToInsert.PerformLayout()
        CType(Me.C1CommandHolder1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SizerLight1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdChooseHotkeys As C1.Win.C1Input.C1Button
	Friend WithEvents cmdCancel As C1.Win.C1Input.C1Button
	Friend WithEvents cmdOK As C1.Win.C1Input.C1Button
    Friend WithEvents txtTitle As C1.Win.C1Input.C1TextBox
    Friend WithEvents chkToolbarButtonWanted As System.Windows.Forms.CheckBox
    Friend WithEvents grpWhereToInsert As System.Windows.Forms.GroupBox
    Friend WithEvents optPlacementBottomWanted As System.Windows.Forms.RadioButton
    Friend WithEvents optPlacementTopWanted As System.Windows.Forms.RadioButton
    Friend WithEvents optPlacementCurrentWanted As System.Windows.Forms.RadioButton
    Friend WithEvents optPlacementSubjectWanted As System.Windows.Forms.RadioButton
    Friend WithEvents C1ToolBar1 As C1.Win.C1Command.C1ToolBar
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandHolder1 As C1.Win.C1Command.C1CommandHolder
    Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink10 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink6 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink7 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents FontDialog1 As System.Windows.Forms.FontDialog
    Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink5 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents rtfTextToInsert As System.Windows.Forms.RichTextBox
    Friend WithEvents C1SizerLight1 As C1.Win.C1Sizer.C1SizerLight
    Friend WithEvents C1CommandLink9 As C1.Win.C1Command.C1CommandLink
    Private WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Private WithEvents c1CmdSelectAll As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdCut As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdPaste As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdCopy As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdBold As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdItalic As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdUnderline As C1.Win.C1Command.C1Command
    Private WithEvents C1CmdFont As C1.Win.C1Command.C1Command
    Private WithEvents C1CmdClearFormatting As C1.Win.C1Command.C1Command
    Private WithEvents c1CmdStrikeOut As C1.Win.C1Command.C1Command
#End Region
End Class
