Partial Class DxfOutput
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    '変更は Windows フォーム デザイナを使用して行ってください。  
    'コード エディタを使って修正しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.tabCtrlDxfOut = New System.Windows.Forms.TabControl
        Me.tabConvSetting1 = New System.Windows.Forms.TabPage
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnDxfConvert = New System.Windows.Forms.Button
        Me.gbPenNoSetting = New System.Windows.Forms.GroupBox
        Me.dgPenNoSetting = New System.Windows.Forms.DataGridView
        Me.colSrcPenNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDstPenNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.gbLayerSetting = New System.Windows.Forms.GroupBox
        Me.dgLayerSetting = New System.Windows.Forms.DataGridView
        Me.colLayerNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colSrcLayerName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDstLayerName = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.gbTitle = New System.Windows.Forms.GroupBox
        Me.lstTitle = New System.Windows.Forms.ListBox
        Me.btnSaveParameter = New System.Windows.Forms.Button
        Me.btnLoadParameter = New System.Windows.Forms.Button
        Me.gbDxfFilename = New System.Windows.Forms.GroupBox
        Me.prgBarConverting = New System.Windows.Forms.ProgressBar
        Me.lblDxfFilenameExplain = New System.Windows.Forms.Label
        Me.btReferDxfFilename = New System.Windows.Forms.Button
        Me.txDxfFilename = New System.Windows.Forms.TextBox
        Me.tabConvSetting2 = New System.Windows.Forms.TabPage
        Me.ckAddDefaultColorNo = New System.Windows.Forms.CheckBox
        Me.ckUseDefaultColor = New System.Windows.Forms.CheckBox
        Me.ckUseBlocks = New System.Windows.Forms.CheckBox
        Me.ckUnuseTables = New System.Windows.Forms.CheckBox
        Me.gbScaleSetting = New System.Windows.Forms.GroupBox
        Me.rdReducedScale = New System.Windows.Forms.RadioButton
        Me.rdFullScale = New System.Windows.Forms.RadioButton
        Me.glStyleSetting = New System.Windows.Forms.GroupBox
        Me.lblOtherFont = New System.Windows.Forms.Label
        Me.cmbOtherStyle = New System.Windows.Forms.ComboBox
        Me.dgStyleSetting = New System.Windows.Forms.DataGridView
        Me.colSrcStyleName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDstStyleName = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.glLtypeSetting = New System.Windows.Forms.GroupBox
        Me.dgLtypeSetting = New System.Windows.Forms.DataGridView
        Me.colSrcLtypeName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDstLtypeName = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tabDxfLayerSetting = New System.Windows.Forms.TabPage
        Me.gbDxfLayerSetting = New System.Windows.Forms.GroupBox
        Me.dgDxfLayerSetting = New System.Windows.Forms.DataGridView
        Me.colDxfLayerNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLayerName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfColorNumber = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLtypeNameOnLayer = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tabDxfLineSetting = New System.Windows.Forms.TabPage
        Me.lblDxfLineExplain3 = New System.Windows.Forms.Label
        Me.lblDxfLineExplain2 = New System.Windows.Forms.Label
        Me.lblDxfLineExplain1 = New System.Windows.Forms.Label
        Me.gbDxfLtypeSetting = New System.Windows.Forms.GroupBox
        Me.dgDxfLtypeSetting = New System.Windows.Forms.DataGridView
        Me.colDxfLtypeNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLtypeName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLtypeDescription = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLtypePatternLength = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfLtypePattern = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tabDxfFontSetting = New System.Windows.Forms.TabPage
        Me.gbDxfStyleSetting = New System.Windows.Forms.GroupBox
        Me.dgDxfStyleSetting = New System.Windows.Forms.DataGridView
        Me.colDxfStyleNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStyleName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStyleHeight = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStyleWidthFactor = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStyleAngle = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStylePrimaryFontName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.colDxfStyleBigFontName = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmnDlgSaveFile = New System.Windows.Forms.SaveFileDialog
        Me.cmnDlgLoadFile = New System.Windows.Forms.OpenFileDialog
        Me.tabCtrlDxfOut.SuspendLayout()
        Me.tabConvSetting1.SuspendLayout()
        Me.gbPenNoSetting.SuspendLayout()
        CType(Me.dgPenNoSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbLayerSetting.SuspendLayout()
        CType(Me.dgLayerSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbTitle.SuspendLayout()
        Me.gbDxfFilename.SuspendLayout()
        Me.tabConvSetting2.SuspendLayout()
        Me.gbScaleSetting.SuspendLayout()
        Me.glStyleSetting.SuspendLayout()
        CType(Me.dgStyleSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.glLtypeSetting.SuspendLayout()
        CType(Me.dgLtypeSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDxfLayerSetting.SuspendLayout()
        Me.gbDxfLayerSetting.SuspendLayout()
        CType(Me.dgDxfLayerSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDxfLineSetting.SuspendLayout()
        Me.gbDxfLtypeSetting.SuspendLayout()
        CType(Me.dgDxfLtypeSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabDxfFontSetting.SuspendLayout()
        Me.gbDxfStyleSetting.SuspendLayout()
        CType(Me.dgDxfStyleSetting, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tabCtrlDxfOut
        '
        Me.tabCtrlDxfOut.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabCtrlDxfOut.Controls.Add(Me.tabConvSetting1)
        Me.tabCtrlDxfOut.Controls.Add(Me.tabConvSetting2)
        Me.tabCtrlDxfOut.Controls.Add(Me.tabDxfLayerSetting)
        Me.tabCtrlDxfOut.Controls.Add(Me.tabDxfLineSetting)
        Me.tabCtrlDxfOut.Controls.Add(Me.tabDxfFontSetting)
        Me.tabCtrlDxfOut.Location = New System.Drawing.Point(12, 12)
        Me.tabCtrlDxfOut.Name = "tabCtrlDxfOut"
        Me.tabCtrlDxfOut.SelectedIndex = 0
        Me.tabCtrlDxfOut.Size = New System.Drawing.Size(580, 386)
        Me.tabCtrlDxfOut.TabIndex = 0
        '
        'tabConvSetting1
        '
        Me.tabConvSetting1.BackColor = System.Drawing.Color.Transparent
        Me.tabConvSetting1.Controls.Add(Me.btnCancel)
        Me.tabConvSetting1.Controls.Add(Me.btnDxfConvert)
        Me.tabConvSetting1.Controls.Add(Me.gbPenNoSetting)
        Me.tabConvSetting1.Controls.Add(Me.gbLayerSetting)
        Me.tabConvSetting1.Controls.Add(Me.gbTitle)
        Me.tabConvSetting1.Controls.Add(Me.btnSaveParameter)
        Me.tabConvSetting1.Controls.Add(Me.btnLoadParameter)
        Me.tabConvSetting1.Controls.Add(Me.gbDxfFilename)
        Me.tabConvSetting1.Location = New System.Drawing.Point(4, 22)
        Me.tabConvSetting1.Name = "tabConvSetting1"
        Me.tabConvSetting1.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConvSetting1.Size = New System.Drawing.Size(572, 360)
        Me.tabConvSetting1.TabIndex = 0
        Me.tabConvSetting1.Text = "変換設定①"
        Me.tabConvSetting1.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.CausesValidation = False
        Me.btnCancel.Location = New System.Drawing.Point(509, 335)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(60, 23)
        Me.btnCancel.TabIndex = 7
        Me.btnCancel.Text = "戻る"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDxfConvert
        '
        Me.btnDxfConvert.Location = New System.Drawing.Point(446, 335)
        Me.btnDxfConvert.Name = "btnDxfConvert"
        Me.btnDxfConvert.Size = New System.Drawing.Size(60, 23)
        Me.btnDxfConvert.TabIndex = 6
        Me.btnDxfConvert.Text = "変換"
        Me.btnDxfConvert.UseVisualStyleBackColor = True
        '
        'gbPenNoSetting
        '
        Me.gbPenNoSetting.Controls.Add(Me.dgPenNoSetting)
        Me.gbPenNoSetting.Location = New System.Drawing.Point(446, 91)
        Me.gbPenNoSetting.Name = "gbPenNoSetting"
        Me.gbPenNoSetting.Size = New System.Drawing.Size(120, 219)
        Me.gbPenNoSetting.TabIndex = 5
        Me.gbPenNoSetting.TabStop = False
        Me.gbPenNoSetting.Text = "ペン番号設定"
        '
        'dgPenNoSetting
        '
        Me.dgPenNoSetting.AllowUserToAddRows = False
        Me.dgPenNoSetting.AllowUserToDeleteRows = False
        Me.dgPenNoSetting.AllowUserToResizeColumns = False
        Me.dgPenNoSetting.AllowUserToResizeRows = False
        Me.dgPenNoSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgPenNoSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSrcPenNo, Me.colDstPenNo})
        Me.dgPenNoSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgPenNoSetting.Location = New System.Drawing.Point(8, 17)
        Me.dgPenNoSetting.MultiSelect = False
        Me.dgPenNoSetting.Name = "dgPenNoSetting"
        Me.dgPenNoSetting.RowHeadersVisible = False
        Me.dgPenNoSetting.RowTemplate.Height = 21
        Me.dgPenNoSetting.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgPenNoSetting.Size = New System.Drawing.Size(104, 193)
        Me.dgPenNoSetting.TabIndex = 0
        '
        'colSrcPenNo
        '
        Me.colSrcPenNo.HeaderText = "変換元"
        Me.colSrcPenNo.Name = "colSrcPenNo"
        Me.colSrcPenNo.ReadOnly = True
        Me.colSrcPenNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colSrcPenNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSrcPenNo.Width = 50
        '
        'colDstPenNo
        '
        Me.colDstPenNo.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        DataGridViewCellStyle1.NullValue = Nothing
        Me.colDstPenNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.colDstPenNo.HeaderText = "変換先"
        Me.colDstPenNo.MaxInputLength = 3
        Me.colDstPenNo.Name = "colDstPenNo"
        Me.colDstPenNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDstPenNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'gbLayerSetting
        '
        Me.gbLayerSetting.Controls.Add(Me.dgLayerSetting)
        Me.gbLayerSetting.Location = New System.Drawing.Point(116, 90)
        Me.gbLayerSetting.Name = "gbLayerSetting"
        Me.gbLayerSetting.Size = New System.Drawing.Size(324, 261)
        Me.gbLayerSetting.TabIndex = 4
        Me.gbLayerSetting.TabStop = False
        Me.gbLayerSetting.Text = "レイヤ設定"
        '
        'dgLayerSetting
        '
        Me.dgLayerSetting.AllowUserToAddRows = False
        Me.dgLayerSetting.AllowUserToDeleteRows = False
        Me.dgLayerSetting.AllowUserToResizeColumns = False
        Me.dgLayerSetting.AllowUserToResizeRows = False
        Me.dgLayerSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgLayerSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colLayerNo, Me.colSrcLayerName, Me.colDstLayerName})
        Me.dgLayerSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgLayerSetting.Location = New System.Drawing.Point(6, 17)
        Me.dgLayerSetting.MultiSelect = False
        Me.dgLayerSetting.Name = "dgLayerSetting"
        Me.dgLayerSetting.RowHeadersVisible = False
        Me.dgLayerSetting.RowTemplate.Height = 21
        Me.dgLayerSetting.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgLayerSetting.Size = New System.Drawing.Size(312, 235)
        Me.dgLayerSetting.TabIndex = 0
        '
        'colLayerNo
        '
        Me.colLayerNo.HeaderText = "No."
        Me.colLayerNo.Name = "colLayerNo"
        Me.colLayerNo.ReadOnly = True
        Me.colLayerNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLayerNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLayerNo.Width = 30
        '
        'colSrcLayerName
        '
        Me.colSrcLayerName.HeaderText = "変化元レイヤ名"
        Me.colSrcLayerName.Name = "colSrcLayerName"
        Me.colSrcLayerName.ReadOnly = True
        Me.colSrcLayerName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colSrcLayerName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSrcLayerName.Width = 136
        '
        'colDstLayerName
        '
        Me.colDstLayerName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDstLayerName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDstLayerName.HeaderText = "変換先レイヤ名"
        Me.colDstLayerName.Name = "colDstLayerName"
        '
        'gbTitle
        '
        Me.gbTitle.Controls.Add(Me.lstTitle)
        Me.gbTitle.Location = New System.Drawing.Point(6, 90)
        Me.gbTitle.Name = "gbTitle"
        Me.gbTitle.Size = New System.Drawing.Size(104, 262)
        Me.gbTitle.TabIndex = 3
        Me.gbTitle.TabStop = False
        Me.gbTitle.Text = "変換元図面"
        '
        'lstTitle
        '
        Me.lstTitle.ItemHeight = 12
        Me.lstTitle.Items.AddRange(New Object() {"図面( 1) / 6", "図面( 2)", "図面( 3)", "図面( 4)", "図面( 5)", "図面( 6)", "図面( 7)", "図面( 8)", "図面( 9)", "図面(10)", "図面(11)", "図面(12)", "図面(13)", "図面(14)", "図面(15)", "図面(16)", "図面(17)", "図面(18)", "図面(19)", "図面(20)", "図面(21)", "図面(22)", "図面(23)", "図面(24)", "図面(25)", "図面(26)", "図面(27)", "図面(28)", "図面(29)", "図面(30)", "図面(31)", "図面(32)", "図面(33)", "図面(34)", "図面(35)", "図面(36)"})
        Me.lstTitle.Location = New System.Drawing.Point(8, 18)
        Me.lstTitle.Name = "lstTitle"
        Me.lstTitle.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.lstTitle.Size = New System.Drawing.Size(88, 232)
        Me.lstTitle.TabIndex = 0
        '
        'btnSaveParameter
        '
        Me.btnSaveParameter.Location = New System.Drawing.Point(446, 51)
        Me.btnSaveParameter.Name = "btnSaveParameter"
        Me.btnSaveParameter.Size = New System.Drawing.Size(120, 23)
        Me.btnSaveParameter.TabIndex = 2
        Me.btnSaveParameter.Text = "ﾊﾟﾗﾒｰﾀ保存"
        Me.btnSaveParameter.UseVisualStyleBackColor = True
        '
        'btnLoadParameter
        '
        Me.btnLoadParameter.Location = New System.Drawing.Point(446, 22)
        Me.btnLoadParameter.Name = "btnLoadParameter"
        Me.btnLoadParameter.Size = New System.Drawing.Size(120, 23)
        Me.btnLoadParameter.TabIndex = 1
        Me.btnLoadParameter.Text = "ﾊﾟﾗﾒｰﾀ読込"
        Me.btnLoadParameter.UseVisualStyleBackColor = True
        '
        'gbDxfFilename
        '
        Me.gbDxfFilename.Controls.Add(Me.prgBarConverting)
        Me.gbDxfFilename.Controls.Add(Me.lblDxfFilenameExplain)
        Me.gbDxfFilename.Controls.Add(Me.btReferDxfFilename)
        Me.gbDxfFilename.Controls.Add(Me.txDxfFilename)
        Me.gbDxfFilename.Location = New System.Drawing.Point(6, 6)
        Me.gbDxfFilename.Name = "gbDxfFilename"
        Me.gbDxfFilename.Size = New System.Drawing.Size(434, 78)
        Me.gbDxfFilename.TabIndex = 0
        Me.gbDxfFilename.TabStop = False
        Me.gbDxfFilename.Text = "変換先ファイル名"
        '
        'prgBarConverting
        '
        Me.prgBarConverting.Location = New System.Drawing.Point(49, 26)
        Me.prgBarConverting.Name = "prgBarConverting"
        Me.prgBarConverting.Size = New System.Drawing.Size(280, 10)
        Me.prgBarConverting.TabIndex = 3
        Me.prgBarConverting.Visible = False
        '
        'lblDxfFilenameExplain
        '
        Me.lblDxfFilenameExplain.AutoSize = True
        Me.lblDxfFilenameExplain.Location = New System.Drawing.Point(13, 49)
        Me.lblDxfFilenameExplain.Name = "lblDxfFilenameExplain"
        Me.lblDxfFilenameExplain.Size = New System.Drawing.Size(297, 12)
        Me.lblDxfFilenameExplain.TabIndex = 2
        Me.lblDxfFilenameExplain.Text = "※一括変換時は、ﾌｧｲﾙ名の後ろに01～36までの番号を付加"
        '
        'btReferDxfFilename
        '
        Me.btReferDxfFilename.Location = New System.Drawing.Point(368, 20)
        Me.btReferDxfFilename.Name = "btReferDxfFilename"
        Me.btReferDxfFilename.Size = New System.Drawing.Size(60, 23)
        Me.btReferDxfFilename.TabIndex = 1
        Me.btReferDxfFilename.Text = "参照"
        Me.btReferDxfFilename.UseVisualStyleBackColor = True
        '
        'txDxfFilename
        '
        Me.txDxfFilename.Location = New System.Drawing.Point(15, 22)
        Me.txDxfFilename.Name = "txDxfFilename"
        Me.txDxfFilename.Size = New System.Drawing.Size(347, 19)
        Me.txDxfFilename.TabIndex = 0
        '
        'tabConvSetting2
        '
        Me.tabConvSetting2.BackColor = System.Drawing.Color.Transparent
        Me.tabConvSetting2.Controls.Add(Me.ckAddDefaultColorNo)
        Me.tabConvSetting2.Controls.Add(Me.ckUseDefaultColor)
        Me.tabConvSetting2.Controls.Add(Me.ckUseBlocks)
        Me.tabConvSetting2.Controls.Add(Me.ckUnuseTables)
        Me.tabConvSetting2.Controls.Add(Me.gbScaleSetting)
        Me.tabConvSetting2.Controls.Add(Me.glStyleSetting)
        Me.tabConvSetting2.Controls.Add(Me.glLtypeSetting)
        Me.tabConvSetting2.Location = New System.Drawing.Point(4, 22)
        Me.tabConvSetting2.Name = "tabConvSetting2"
        Me.tabConvSetting2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabConvSetting2.Size = New System.Drawing.Size(572, 360)
        Me.tabConvSetting2.TabIndex = 1
        Me.tabConvSetting2.Text = "変換設定②"
        Me.tabConvSetting2.UseVisualStyleBackColor = True
        '
        'ckAddDefaultColorNo
        '
        Me.ckAddDefaultColorNo.AutoSize = True
        Me.ckAddDefaultColorNo.Checked = True
        Me.ckAddDefaultColorNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckAddDefaultColorNo.Location = New System.Drawing.Point(12, 313)
        Me.ckAddDefaultColorNo.Name = "ckAddDefaultColorNo"
        Me.ckAddDefaultColorNo.Size = New System.Drawing.Size(318, 16)
        Me.ckAddDefaultColorNo.TabIndex = 6
        Me.ckAddDefaultColorNo.Text = "レイヤのデフォルトカラー番号を ENTITIESセクション に付加する"
        Me.ckAddDefaultColorNo.UseVisualStyleBackColor = True
        '
        'ckUseDefaultColor
        '
        Me.ckUseDefaultColor.AutoSize = True
        Me.ckUseDefaultColor.Checked = True
        Me.ckUseDefaultColor.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckUseDefaultColor.Location = New System.Drawing.Point(12, 290)
        Me.ckUseDefaultColor.Name = "ckUseDefaultColor"
        Me.ckUseDefaultColor.Size = New System.Drawing.Size(161, 16)
        Me.ckUseDefaultColor.TabIndex = 5
        Me.ckUseDefaultColor.Text = "レイヤのデフォルトカラーを使う"
        Me.ckUseDefaultColor.UseVisualStyleBackColor = True
        '
        'ckUseBlocks
        '
        Me.ckUseBlocks.AutoSize = True
        Me.ckUseBlocks.Location = New System.Drawing.Point(12, 267)
        Me.ckUseBlocks.Name = "ckUseBlocks"
        Me.ckUseBlocks.Size = New System.Drawing.Size(166, 16)
        Me.ckUseBlocks.TabIndex = 4
        Me.ckUseBlocks.Text = "作図ブロックを複合図形にする"
        Me.ckUseBlocks.UseVisualStyleBackColor = True
        '
        'ckUnuseTables
        '
        Me.ckUnuseTables.AutoSize = True
        Me.ckUnuseTables.Location = New System.Drawing.Point(12, 244)
        Me.ckUnuseTables.Name = "ckUnuseTables"
        Me.ckUnuseTables.Size = New System.Drawing.Size(172, 16)
        Me.ckUnuseTables.TabIndex = 3
        Me.ckUnuseTables.Text = "TABLESセクションを作成しない"
        Me.ckUnuseTables.UseVisualStyleBackColor = True
        '
        'gbScaleSetting
        '
        Me.gbScaleSetting.Controls.Add(Me.rdReducedScale)
        Me.gbScaleSetting.Controls.Add(Me.rdFullScale)
        Me.gbScaleSetting.Location = New System.Drawing.Point(6, 168)
        Me.gbScaleSetting.Name = "gbScaleSetting"
        Me.gbScaleSetting.Size = New System.Drawing.Size(256, 70)
        Me.gbScaleSetting.TabIndex = 2
        Me.gbScaleSetting.TabStop = False
        Me.gbScaleSetting.Text = "変換時の縮尺"
        '
        'rdReducedScale
        '
        Me.rdReducedScale.AutoSize = True
        Me.rdReducedScale.Location = New System.Drawing.Point(11, 43)
        Me.rdReducedScale.Name = "rdReducedScale"
        Me.rdReducedScale.Size = New System.Drawing.Size(178, 16)
        Me.rdReducedScale.TabIndex = 1
        Me.rdReducedScale.TabStop = True
        Me.rdReducedScale.Text = "縮尺考慮 (図面イメージで変換)"
        Me.rdReducedScale.UseVisualStyleBackColor = True
        '
        'rdFullScale
        '
        Me.rdFullScale.AutoSize = True
        Me.rdFullScale.Checked = True
        Me.rdFullScale.Location = New System.Drawing.Point(11, 20)
        Me.rdFullScale.Name = "rdFullScale"
        Me.rdFullScale.Size = New System.Drawing.Size(185, 16)
        Me.rdFullScale.TabIndex = 0
        Me.rdFullScale.TabStop = True
        Me.rdFullScale.Text = "実寸　　　 (読込時に縮尺を設定)"
        Me.rdFullScale.UseVisualStyleBackColor = True
        '
        'glStyleSetting
        '
        Me.glStyleSetting.Controls.Add(Me.lblOtherFont)
        Me.glStyleSetting.Controls.Add(Me.cmbOtherStyle)
        Me.glStyleSetting.Controls.Add(Me.dgStyleSetting)
        Me.glStyleSetting.Location = New System.Drawing.Point(268, 6)
        Me.glStyleSetting.Name = "glStyleSetting"
        Me.glStyleSetting.Size = New System.Drawing.Size(256, 270)
        Me.glStyleSetting.TabIndex = 1
        Me.glStyleSetting.TabStop = False
        Me.glStyleSetting.Text = "字体設定"
        '
        'lblOtherFont
        '
        Me.lblOtherFont.AutoSize = True
        Me.lblOtherFont.Location = New System.Drawing.Point(9, 245)
        Me.lblOtherFont.Name = "lblOtherFont"
        Me.lblOtherFont.Size = New System.Drawing.Size(105, 12)
        Me.lblOtherFont.TabIndex = 1
        Me.lblOtherFont.Text = "上記以外の文字種："
        '
        'cmbOtherStyle
        '
        Me.cmbOtherStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOtherStyle.Location = New System.Drawing.Point(120, 242)
        Me.cmbOtherStyle.Name = "cmbOtherStyle"
        Me.cmbOtherStyle.Size = New System.Drawing.Size(130, 20)
        Me.cmbOtherStyle.TabIndex = 2
        '
        'dgStyleSetting
        '
        Me.dgStyleSetting.AllowUserToAddRows = False
        Me.dgStyleSetting.AllowUserToDeleteRows = False
        Me.dgStyleSetting.AllowUserToResizeColumns = False
        Me.dgStyleSetting.AllowUserToResizeRows = False
        Me.dgStyleSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgStyleSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSrcStyleName, Me.colDstStyleName})
        Me.dgStyleSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgStyleSetting.Location = New System.Drawing.Point(6, 18)
        Me.dgStyleSetting.MultiSelect = False
        Me.dgStyleSetting.Name = "dgStyleSetting"
        Me.dgStyleSetting.RowHeadersVisible = False
        Me.dgStyleSetting.RowTemplate.Height = 21
        Me.dgStyleSetting.Size = New System.Drawing.Size(244, 214)
        Me.dgStyleSetting.TabIndex = 0
        '
        'colSrcStyleName
        '
        Me.colSrcStyleName.HeaderText = "変換元文字"
        Me.colSrcStyleName.Name = "colSrcStyleName"
        Me.colSrcStyleName.ReadOnly = True
        Me.colSrcStyleName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colSrcStyleName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSrcStyleName.Width = 120
        '
        'colDstStyleName
        '
        Me.colDstStyleName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDstStyleName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDstStyleName.HeaderText = "変換先字体名"
        Me.colDstStyleName.Name = "colDstStyleName"
        Me.colDstStyleName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'glLtypeSetting
        '
        Me.glLtypeSetting.Controls.Add(Me.dgLtypeSetting)
        Me.glLtypeSetting.Location = New System.Drawing.Point(6, 6)
        Me.glLtypeSetting.Name = "glLtypeSetting"
        Me.glLtypeSetting.Size = New System.Drawing.Size(256, 156)
        Me.glLtypeSetting.TabIndex = 0
        Me.glLtypeSetting.TabStop = False
        Me.glLtypeSetting.Text = "線種設定"
        '
        'dgLtypeSetting
        '
        Me.dgLtypeSetting.AllowUserToAddRows = False
        Me.dgLtypeSetting.AllowUserToDeleteRows = False
        Me.dgLtypeSetting.AllowUserToResizeColumns = False
        Me.dgLtypeSetting.AllowUserToResizeRows = False
        Me.dgLtypeSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgLtypeSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSrcLtypeName, Me.colDstLtypeName})
        Me.dgLtypeSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgLtypeSetting.Location = New System.Drawing.Point(6, 18)
        Me.dgLtypeSetting.MultiSelect = False
        Me.dgLtypeSetting.Name = "dgLtypeSetting"
        Me.dgLtypeSetting.RowHeadersVisible = False
        Me.dgLtypeSetting.RowTemplate.Height = 21
        Me.dgLtypeSetting.Size = New System.Drawing.Size(244, 130)
        Me.dgLtypeSetting.TabIndex = 0
        '
        'colSrcLtypeName
        '
        Me.colSrcLtypeName.HeaderText = "変換元線種"
        Me.colSrcLtypeName.Name = "colSrcLtypeName"
        Me.colSrcLtypeName.ReadOnly = True
        Me.colSrcLtypeName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colSrcLtypeName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colSrcLtypeName.Width = 120
        '
        'colDstLtypeName
        '
        Me.colDstLtypeName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDstLtypeName.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDstLtypeName.HeaderText = "変換先線種"
        Me.colDstLtypeName.Name = "colDstLtypeName"
        Me.colDstLtypeName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'tabDxfLayerSetting
        '
        Me.tabDxfLayerSetting.BackColor = System.Drawing.Color.Transparent
        Me.tabDxfLayerSetting.Controls.Add(Me.gbDxfLayerSetting)
        Me.tabDxfLayerSetting.Location = New System.Drawing.Point(4, 22)
        Me.tabDxfLayerSetting.Name = "tabDxfLayerSetting"
        Me.tabDxfLayerSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDxfLayerSetting.Size = New System.Drawing.Size(572, 360)
        Me.tabDxfLayerSetting.TabIndex = 2
        Me.tabDxfLayerSetting.Text = "DXFレイヤ設定"
        Me.tabDxfLayerSetting.UseVisualStyleBackColor = True
        '
        'gbDxfLayerSetting
        '
        Me.gbDxfLayerSetting.Controls.Add(Me.dgDxfLayerSetting)
        Me.gbDxfLayerSetting.Location = New System.Drawing.Point(6, 6)
        Me.gbDxfLayerSetting.Name = "gbDxfLayerSetting"
        Me.gbDxfLayerSetting.Size = New System.Drawing.Size(392, 260)
        Me.gbDxfLayerSetting.TabIndex = 0
        Me.gbDxfLayerSetting.TabStop = False
        Me.gbDxfLayerSetting.Text = "レイヤ設定"
        '
        'dgDxfLayerSetting
        '
        Me.dgDxfLayerSetting.AllowUserToAddRows = False
        Me.dgDxfLayerSetting.AllowUserToDeleteRows = False
        Me.dgDxfLayerSetting.AllowUserToResizeColumns = False
        Me.dgDxfLayerSetting.AllowUserToResizeRows = False
        Me.dgDxfLayerSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDxfLayerSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDxfLayerNo, Me.colDxfLayerName, Me.colDxfColorNumber, Me.colDxfLtypeNameOnLayer})
        Me.dgDxfLayerSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgDxfLayerSetting.Location = New System.Drawing.Point(6, 18)
        Me.dgDxfLayerSetting.MultiSelect = False
        Me.dgDxfLayerSetting.Name = "dgDxfLayerSetting"
        Me.dgDxfLayerSetting.RowHeadersVisible = False
        DataGridViewCellStyle2.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgDxfLayerSetting.RowsDefaultCellStyle = DataGridViewCellStyle2
        Me.dgDxfLayerSetting.RowTemplate.Height = 21
        Me.dgDxfLayerSetting.Size = New System.Drawing.Size(380, 235)
        Me.dgDxfLayerSetting.TabIndex = 0
        '
        'colDxfLayerNo
        '
        Me.colDxfLayerNo.HeaderText = "No."
        Me.colDxfLayerNo.Name = "colDxfLayerNo"
        Me.colDxfLayerNo.ReadOnly = True
        Me.colDxfLayerNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLayerNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLayerNo.Width = 30
        '
        'colDxfLayerName
        '
        Me.colDxfLayerName.HeaderText = "レイヤ名"
        Me.colDxfLayerName.MaxInputLength = 256
        Me.colDxfLayerName.Name = "colDxfLayerName"
        Me.colDxfLayerName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLayerName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLayerName.Width = 140
        '
        'colDxfColorNumber
        '
        Me.colDxfColorNumber.HeaderText = "色番号"
        Me.colDxfColorNumber.MaxInputLength = 3
        Me.colDxfColorNumber.Name = "colDxfColorNumber"
        Me.colDxfColorNumber.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfColorNumber.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfColorNumber.Width = 50
        '
        'colDxfLtypeNameOnLayer
        '
        Me.colDxfLtypeNameOnLayer.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDxfLtypeNameOnLayer.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.colDxfLtypeNameOnLayer.HeaderText = "線種名"
        Me.colDxfLtypeNameOnLayer.Name = "colDxfLtypeNameOnLayer"
        Me.colDxfLtypeNameOnLayer.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        '
        'tabDxfLineSetting
        '
        Me.tabDxfLineSetting.BackColor = System.Drawing.Color.Transparent
        Me.tabDxfLineSetting.Controls.Add(Me.lblDxfLineExplain3)
        Me.tabDxfLineSetting.Controls.Add(Me.lblDxfLineExplain2)
        Me.tabDxfLineSetting.Controls.Add(Me.lblDxfLineExplain1)
        Me.tabDxfLineSetting.Controls.Add(Me.gbDxfLtypeSetting)
        Me.tabDxfLineSetting.Location = New System.Drawing.Point(4, 22)
        Me.tabDxfLineSetting.Name = "tabDxfLineSetting"
        Me.tabDxfLineSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDxfLineSetting.Size = New System.Drawing.Size(572, 360)
        Me.tabDxfLineSetting.TabIndex = 3
        Me.tabDxfLineSetting.Text = "DXF線種設定"
        Me.tabDxfLineSetting.UseVisualStyleBackColor = True
        '
        'lblDxfLineExplain3
        '
        Me.lblDxfLineExplain3.Location = New System.Drawing.Point(23, 300)
        Me.lblDxfLineExplain3.Name = "lblDxfLineExplain3"
        Me.lblDxfLineExplain3.Size = New System.Drawing.Size(470, 35)
        Me.lblDxfLineExplain3.TabIndex = 1
        Me.lblDxfLineExplain3.Text = "線分の長さが正のとき線分が描かれ、負のときは空白を表します。""０""のときはドットが描かれます。また、実線のときはパターン長を""０""とします。"
        '
        'lblDxfLineExplain2
        '
        Me.lblDxfLineExplain2.Location = New System.Drawing.Point(23, 287)
        Me.lblDxfLineExplain2.Name = "lblDxfLineExplain2"
        Me.lblDxfLineExplain2.Size = New System.Drawing.Size(470, 12)
        Me.lblDxfLineExplain2.TabIndex = 1
        Me.lblDxfLineExplain2.Text = "線種を構成する線分の長さを　""，""　で区切って指定します。"
        '
        'lblDxfLineExplain1
        '
        Me.lblDxfLineExplain1.AutoSize = True
        Me.lblDxfLineExplain1.Location = New System.Drawing.Point(10, 274)
        Me.lblDxfLineExplain1.Name = "lblDxfLineExplain1"
        Me.lblDxfLineExplain1.Size = New System.Drawing.Size(136, 12)
        Me.lblDxfLineExplain1.TabIndex = 1
        Me.lblDxfLineExplain1.Text = "※線種パターンの設定方法"
        '
        'gbDxfLtypeSetting
        '
        Me.gbDxfLtypeSetting.Controls.Add(Me.dgDxfLtypeSetting)
        Me.gbDxfLtypeSetting.Location = New System.Drawing.Point(6, 6)
        Me.gbDxfLtypeSetting.Name = "gbDxfLtypeSetting"
        Me.gbDxfLtypeSetting.Size = New System.Drawing.Size(560, 260)
        Me.gbDxfLtypeSetting.TabIndex = 0
        Me.gbDxfLtypeSetting.TabStop = False
        Me.gbDxfLtypeSetting.Text = "線種設定"
        '
        'dgDxfLtypeSetting
        '
        Me.dgDxfLtypeSetting.AllowUserToAddRows = False
        Me.dgDxfLtypeSetting.AllowUserToDeleteRows = False
        Me.dgDxfLtypeSetting.AllowUserToResizeColumns = False
        Me.dgDxfLtypeSetting.AllowUserToResizeRows = False
        Me.dgDxfLtypeSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDxfLtypeSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDxfLtypeNo, Me.colDxfLtypeName, Me.colDxfLtypeDescription, Me.colDxfLtypePatternLength, Me.colDxfLtypePattern})
        Me.dgDxfLtypeSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgDxfLtypeSetting.Location = New System.Drawing.Point(6, 18)
        Me.dgDxfLtypeSetting.MultiSelect = False
        Me.dgDxfLtypeSetting.Name = "dgDxfLtypeSetting"
        Me.dgDxfLtypeSetting.RowHeadersVisible = False
        DataGridViewCellStyle3.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgDxfLtypeSetting.RowsDefaultCellStyle = DataGridViewCellStyle3
        Me.dgDxfLtypeSetting.RowTemplate.Height = 21
        Me.dgDxfLtypeSetting.Size = New System.Drawing.Size(548, 235)
        Me.dgDxfLtypeSetting.TabIndex = 0
        '
        'colDxfLtypeNo
        '
        Me.colDxfLtypeNo.HeaderText = "No."
        Me.colDxfLtypeNo.Name = "colDxfLtypeNo"
        Me.colDxfLtypeNo.ReadOnly = True
        Me.colDxfLtypeNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLtypeNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLtypeNo.Width = 30
        '
        'colDxfLtypeName
        '
        Me.colDxfLtypeName.HeaderText = "線種名"
        Me.colDxfLtypeName.MaxInputLength = 256
        Me.colDxfLtypeName.Name = "colDxfLtypeName"
        Me.colDxfLtypeName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLtypeName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLtypeName.Width = 120
        '
        'colDxfLtypeDescription
        '
        Me.colDxfLtypeDescription.HeaderText = "線種の説明"
        Me.colDxfLtypeDescription.MaxInputLength = 256
        Me.colDxfLtypeDescription.Name = "colDxfLtypeDescription"
        Me.colDxfLtypeDescription.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLtypeDescription.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLtypeDescription.Width = 155
        '
        'colDxfLtypePatternLength
        '
        Me.colDxfLtypePatternLength.HeaderText = "ﾊﾟﾀｰﾝ長"
        Me.colDxfLtypePatternLength.MaxInputLength = 32
        Me.colDxfLtypePatternLength.Name = "colDxfLtypePatternLength"
        Me.colDxfLtypePatternLength.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLtypePatternLength.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfLtypePatternLength.Width = 55
        '
        'colDxfLtypePattern
        '
        Me.colDxfLtypePattern.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDxfLtypePattern.HeaderText = "パターン設定"
        Me.colDxfLtypePattern.MaxInputLength = 256
        Me.colDxfLtypePattern.Name = "colDxfLtypePattern"
        Me.colDxfLtypePattern.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfLtypePattern.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'tabDxfFontSetting
        '
        Me.tabDxfFontSetting.BackColor = System.Drawing.Color.Transparent
        Me.tabDxfFontSetting.Controls.Add(Me.gbDxfStyleSetting)
        Me.tabDxfFontSetting.Location = New System.Drawing.Point(4, 22)
        Me.tabDxfFontSetting.Name = "tabDxfFontSetting"
        Me.tabDxfFontSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tabDxfFontSetting.Size = New System.Drawing.Size(572, 360)
        Me.tabDxfFontSetting.TabIndex = 4
        Me.tabDxfFontSetting.Text = "DXF字体設定"
        Me.tabDxfFontSetting.UseVisualStyleBackColor = True
        '
        'gbDxfStyleSetting
        '
        Me.gbDxfStyleSetting.Controls.Add(Me.dgDxfStyleSetting)
        Me.gbDxfStyleSetting.Location = New System.Drawing.Point(6, 6)
        Me.gbDxfStyleSetting.Name = "gbDxfStyleSetting"
        Me.gbDxfStyleSetting.Size = New System.Drawing.Size(560, 260)
        Me.gbDxfStyleSetting.TabIndex = 0
        Me.gbDxfStyleSetting.TabStop = False
        Me.gbDxfStyleSetting.Text = "字体設定"
        '
        'dgDxfStyleSetting
        '
        Me.dgDxfStyleSetting.AllowUserToAddRows = False
        Me.dgDxfStyleSetting.AllowUserToDeleteRows = False
        Me.dgDxfStyleSetting.AllowUserToResizeColumns = False
        Me.dgDxfStyleSetting.AllowUserToResizeRows = False
        Me.dgDxfStyleSetting.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgDxfStyleSetting.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDxfStyleNo, Me.colDxfStyleName, Me.colDxfStyleHeight, Me.colDxfStyleWidthFactor, Me.colDxfStyleAngle, Me.colDxfStylePrimaryFontName, Me.colDxfStyleBigFontName})
        Me.dgDxfStyleSetting.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgDxfStyleSetting.Location = New System.Drawing.Point(6, 18)
        Me.dgDxfStyleSetting.MultiSelect = False
        Me.dgDxfStyleSetting.Name = "dgDxfStyleSetting"
        Me.dgDxfStyleSetting.RowHeadersVisible = False
        DataGridViewCellStyle4.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dgDxfStyleSetting.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgDxfStyleSetting.RowTemplate.Height = 21
        Me.dgDxfStyleSetting.Size = New System.Drawing.Size(548, 235)
        Me.dgDxfStyleSetting.TabIndex = 0
        '
        'colDxfStyleNo
        '
        Me.colDxfStyleNo.HeaderText = "No."
        Me.colDxfStyleNo.Name = "colDxfStyleNo"
        Me.colDxfStyleNo.ReadOnly = True
        Me.colDxfStyleNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStyleNo.Width = 30
        '
        'colDxfStyleName
        '
        Me.colDxfStyleName.HeaderText = "字体名"
        Me.colDxfStyleName.MaxInputLength = 256
        Me.colDxfStyleName.Name = "colDxfStyleName"
        Me.colDxfStyleName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStyleName.Width = 120
        '
        'colDxfStyleHeight
        '
        Me.colDxfStyleHeight.HeaderText = "文字高"
        Me.colDxfStyleHeight.MaxInputLength = 32
        Me.colDxfStyleHeight.Name = "colDxfStyleHeight"
        Me.colDxfStyleHeight.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleHeight.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStyleHeight.Width = 50
        '
        'colDxfStyleWidthFactor
        '
        Me.colDxfStyleWidthFactor.HeaderText = "幅係数"
        Me.colDxfStyleWidthFactor.MaxInputLength = 32
        Me.colDxfStyleWidthFactor.Name = "colDxfStyleWidthFactor"
        Me.colDxfStyleWidthFactor.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleWidthFactor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStyleWidthFactor.Width = 50
        '
        'colDxfStyleAngle
        '
        Me.colDxfStyleAngle.HeaderText = "傾斜角"
        Me.colDxfStyleAngle.MaxInputLength = 32
        Me.colDxfStyleAngle.Name = "colDxfStyleAngle"
        Me.colDxfStyleAngle.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleAngle.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStyleAngle.Width = 50
        '
        'colDxfStylePrimaryFontName
        '
        Me.colDxfStylePrimaryFontName.HeaderText = "標準フォント名"
        Me.colDxfStylePrimaryFontName.MaxInputLength = 256
        Me.colDxfStylePrimaryFontName.Name = "colDxfStylePrimaryFontName"
        Me.colDxfStylePrimaryFontName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStylePrimaryFontName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colDxfStylePrimaryFontName.Width = 120
        '
        'colDxfStyleBigFontName
        '
        Me.colDxfStyleBigFontName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.colDxfStyleBigFontName.HeaderText = "ビッグ・フォント名"
        Me.colDxfStyleBigFontName.MaxInputLength = 256
        Me.colDxfStyleBigFontName.Name = "colDxfStyleBigFontName"
        Me.colDxfStyleBigFontName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colDxfStyleBigFontName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DxfOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(604, 410)
        Me.ControlBox = False
        Me.Controls.Add(Me.tabCtrlDxfOut)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DxfOutput"
        Me.ShowInTaskbar = False
        Me.Text = "DXFファイル出力"
        Me.tabCtrlDxfOut.ResumeLayout(False)
        Me.tabConvSetting1.ResumeLayout(False)
        Me.gbPenNoSetting.ResumeLayout(False)
        CType(Me.dgPenNoSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbLayerSetting.ResumeLayout(False)
        CType(Me.dgLayerSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbTitle.ResumeLayout(False)
        Me.gbDxfFilename.ResumeLayout(False)
        Me.gbDxfFilename.PerformLayout()
        Me.tabConvSetting2.ResumeLayout(False)
        Me.tabConvSetting2.PerformLayout()
        Me.gbScaleSetting.ResumeLayout(False)
        Me.gbScaleSetting.PerformLayout()
        Me.glStyleSetting.ResumeLayout(False)
        Me.glStyleSetting.PerformLayout()
        CType(Me.dgStyleSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.glLtypeSetting.ResumeLayout(False)
        CType(Me.dgLtypeSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDxfLayerSetting.ResumeLayout(False)
        Me.gbDxfLayerSetting.ResumeLayout(False)
        CType(Me.dgDxfLayerSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDxfLineSetting.ResumeLayout(False)
        Me.tabDxfLineSetting.PerformLayout()
        Me.gbDxfLtypeSetting.ResumeLayout(False)
        CType(Me.dgDxfLtypeSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabDxfFontSetting.ResumeLayout(False)
        Me.gbDxfStyleSetting.ResumeLayout(False)
        CType(Me.dgDxfStyleSetting, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
