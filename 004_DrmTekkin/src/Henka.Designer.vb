Partial Class Henka
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim RowHeaderRenderer3 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim ColumnHeaderRenderer4 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim RowHeaderRenderer4 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim ColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim RowHeaderRenderer1 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim ColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim RowHeaderRenderer2 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim ColumnHeaderRenderer5 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim RowHeaderRenderer5 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType1 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType()
        Dim NamedStyle2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim NamedStyle3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim NamedStyle4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType1 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim RemoteUrlSpreadSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin()
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NumberCellType4 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim DefaultFocusIndicatorRenderer2 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle5 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType2 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType()
        Dim NamedStyle6 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim ColumnHeaderRenderer6 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim NamedStyle7 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim RowHeaderRenderer6 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim NamedStyle8 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim RemoteUrlSpreadSkin2 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin()
        Dim NamedStyle9 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim ColumnHeaderRenderer7 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer()
        Dim NamedStyle10 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim RowHeaderRenderer7 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer()
        Dim NamedStyle11 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType3 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim NamedStyle12 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType3 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType()
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim NumberCellType13 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim DefaultFocusIndicatorRenderer3 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer()
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NamedStyle13 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType4 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType()
        Dim NamedStyle14 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim NamedStyle15 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim NamedStyle16 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType4 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType()
        Dim RemoteUrlSpreadSkin3 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin()
        Dim DefaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim DefaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer()
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim TextCellType4 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        Dim ComboBoxCellType3 As FarPoint.Win.Spread.CellType.ComboBoxCellType = New FarPoint.Win.Spread.CellType.ComboBoxCellType()
        Dim NumberCellType2 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.HenkakinPage = New System.Windows.Forms.TabPage()
        Me.AddLengthGroup = New System.Windows.Forms.GroupBox()
        Me.AddLengthGrid = New FarPoint.Win.Spread.FpSpread()
        Me.AddLengthGridSheet = New FarPoint.Win.Spread.SheetView()
        Me.FigGroup = New System.Windows.Forms.GroupBox()
        Me.FigPicture = New System.Windows.Forms.PictureBox()
        Me.HenkaGrid = New FarPoint.Win.Spread.FpSpread()
        Me.HenkaGridSheet = New FarPoint.Win.Spread.SheetView()
        Me.CommandTool = New System.Windows.Forms.ToolStrip()
        Me.ListWidthLabel = New System.Windows.Forms.ToolStripLabel()
        Me.ListWidth = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SortAscButton = New System.Windows.Forms.ToolStripButton()
        Me.SortDescButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintPreviewButton = New System.Windows.Forms.ToolStripButton()
        Me.PrintButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConfigPage = New System.Windows.Forms.TabPage()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.EtcGroup = New System.Windows.Forms.GroupBox()
        Me.ColCombo6 = New System.Windows.Forms.ComboBox()
        Me.ColCombo5 = New System.Windows.Forms.ComboBox()
        Me.ColCombo4 = New System.Windows.Forms.ComboBox()
        Me.ColText6Label2 = New System.Windows.Forms.Label()
        Me.ColText5Label2 = New System.Windows.Forms.Label()
        Me.ColText4Label2 = New System.Windows.Forms.Label()
        Me.ColText6Label1 = New System.Windows.Forms.Label()
        Me.ColText5Label1 = New System.Windows.Forms.Label()
        Me.ColText4Label1 = New System.Windows.Forms.Label()
        Me.CharacterGroup = New System.Windows.Forms.GroupBox()
        Me.ColCombo3 = New System.Windows.Forms.ComboBox()
        Me.ColCombo2 = New System.Windows.Forms.ComboBox()
        Me.ColCombo1 = New System.Windows.Forms.ComboBox()
        Me.ColCombo0 = New System.Windows.Forms.ComboBox()
        Me.TextInp7Label1 = New System.Windows.Forms.Label()
        Me.ColText3Label = New System.Windows.Forms.Label()
        Me.TextInp7 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp7Label2 = New System.Windows.Forms.Label()
        Me.TextInp6Label1 = New System.Windows.Forms.Label()
        Me.ColText2Label = New System.Windows.Forms.Label()
        Me.TextInp6 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp6Label2 = New System.Windows.Forms.Label()
        Me.TextInp5Label1 = New System.Windows.Forms.Label()
        Me.TextInp4Label2 = New System.Windows.Forms.Label()
        Me.ColText1Label = New System.Windows.Forms.Label()
        Me.TextInp5 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp5Label2 = New System.Windows.Forms.Label()
        Me.ColText0Label = New System.Windows.Forms.Label()
        Me.TextInp4 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp4Label1 = New System.Windows.Forms.Label()
        Me.HeightGroup = New System.Windows.Forms.GroupBox()
        Me.TextInp1 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp1Label = New System.Windows.Forms.Label()
        Me.TextInp3 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp3Label = New System.Windows.Forms.Label()
        Me.TextInp2 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp2Label = New System.Windows.Forms.Label()
        Me.TextInp0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp0Label = New System.Windows.Forms.Label()
        Me.ItemGroup = New System.Windows.Forms.GroupBox()
        Me.NoticeLabel = New System.Windows.Forms.Label()
        Me.ItemGrid = New FarPoint.Win.Spread.FpSpread()
        Me.ItemGridSheet = New FarPoint.Win.Spread.SheetView()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.HelpBtn = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.HenkakinPage.SuspendLayout()
        Me.AddLengthGroup.SuspendLayout()
        CType(Me.AddLengthGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AddLengthGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FigGroup.SuspendLayout()
        CType(Me.FigPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HenkaGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.HenkaGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandTool.SuspendLayout()
        Me.ConfigPage.SuspendLayout()
        Me.EtcGroup.SuspendLayout()
        Me.CharacterGroup.SuspendLayout()
        CType(Me.TextInp7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeightGroup.SuspendLayout()
        CType(Me.TextInp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ItemGroup.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnHeaderRenderer3
        '
        ColumnHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer3.Name = "ColumnHeaderRenderer3"
        ColumnHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer3.TextRotationAngle = 0.0R
        '
        'RowHeaderRenderer3
        '
        RowHeaderRenderer3.Name = "RowHeaderRenderer3"
        RowHeaderRenderer3.TextRotationAngle = 0.0R
        '
        'ColumnHeaderRenderer4
        '
        ColumnHeaderRenderer4.Name = "ColumnHeaderRenderer4"
        ColumnHeaderRenderer4.TextRotationAngle = 0.0R
        '
        'RowHeaderRenderer4
        '
        RowHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer4.Name = "RowHeaderRenderer4"
        RowHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer4.TextRotationAngle = 0.0R
        '
        'ColumnHeaderRenderer1
        '
        ColumnHeaderRenderer1.Name = "ColumnHeaderRenderer1"
        ColumnHeaderRenderer1.TextRotationAngle = 0.0R
        '
        'RowHeaderRenderer1
        '
        RowHeaderRenderer1.Name = "RowHeaderRenderer1"
        RowHeaderRenderer1.TextRotationAngle = 0.0R
        '
        'ColumnHeaderRenderer2
        '
        ColumnHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer2.Name = "ColumnHeaderRenderer2"
        ColumnHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer2.TextRotationAngle = 0.0R
        '
        'RowHeaderRenderer2
        '
        RowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer2.Name = "RowHeaderRenderer2"
        RowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer2.TextRotationAngle = 0.0R
        '
        'ColumnHeaderRenderer5
        '
        ColumnHeaderRenderer5.Name = "ColumnHeaderRenderer5"
        ColumnHeaderRenderer5.TextRotationAngle = 0.0R
        '
        'RowHeaderRenderer5
        '
        RowHeaderRenderer5.Name = "RowHeaderRenderer5"
        RowHeaderRenderer5.TextRotationAngle = 0.0R
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.HenkakinPage)
        Me.TabControl1.Controls.Add(Me.ConfigPage)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(636, 476)
        Me.TabControl1.TabIndex = 0
        '
        'HenkakinPage
        '
        Me.HenkakinPage.Controls.Add(Me.AddLengthGroup)
        Me.HenkakinPage.Controls.Add(Me.FigGroup)
        Me.HenkakinPage.Controls.Add(Me.HenkaGrid)
        Me.HenkakinPage.Controls.Add(Me.CommandTool)
        Me.HenkakinPage.Location = New System.Drawing.Point(4, 22)
        Me.HenkakinPage.Name = "HenkakinPage"
        Me.HenkakinPage.Padding = New System.Windows.Forms.Padding(3)
        Me.HenkakinPage.Size = New System.Drawing.Size(628, 450)
        Me.HenkakinPage.TabIndex = 0
        Me.HenkakinPage.Text = "変化筋表"
        Me.HenkakinPage.UseVisualStyleBackColor = True
        '
        'AddLengthGroup
        '
        Me.AddLengthGroup.Controls.Add(Me.AddLengthGrid)
        Me.AddLengthGroup.Location = New System.Drawing.Point(490, 242)
        Me.AddLengthGroup.Name = "AddLengthGroup"
        Me.AddLengthGroup.Size = New System.Drawing.Size(132, 202)
        Me.AddLengthGroup.TabIndex = 3
        Me.AddLengthGroup.TabStop = False
        Me.AddLengthGroup.Text = "加算加工長"
        '
        'AddLengthGrid
        '
        Me.AddLengthGrid.AccessibleDescription = ""
        Me.AddLengthGrid.AllowUserZoom = False
        Me.AddLengthGrid.EditModePermanent = True
        Me.AddLengthGrid.EditModeReplace = True
        Me.AddLengthGrid.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.AddLengthGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.AddLengthGrid.HorizontalScrollBar.Name = ""
        Me.AddLengthGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.AddLengthGrid.HorizontalScrollBar.TabIndex = 4
        Me.AddLengthGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.AddLengthGrid.Location = New System.Drawing.Point(7, 19)
        Me.AddLengthGrid.Name = "AddLengthGrid"
        NamedStyle1.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType1.FormatString = ""
        NamedStyle1.CellType = FilterBarCellType1
        NamedStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle1.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle1.Renderer = FilterBarCellType1
        NamedStyle1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle2.BackColor = System.Drawing.SystemColors.Control
        NamedStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle2.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle2.Renderer = ColumnHeaderRenderer4
        NamedStyle2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle3.BackColor = System.Drawing.SystemColors.Control
        NamedStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle3.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle3.Renderer = RowHeaderRenderer3
        NamedStyle3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle4.BackColor = System.Drawing.SystemColors.Window
        NamedStyle4.CellType = GeneralCellType1
        NamedStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle4.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle4.Renderer = GeneralCellType1
        Me.AddLengthGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle1, NamedStyle2, NamedStyle3, NamedStyle4})
        Me.AddLengthGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.AddLengthGridSheet})
        Me.AddLengthGrid.Size = New System.Drawing.Size(119, 177)
        RemoteUrlSpreadSkin1.ColumnFooterDefaultStyle = NamedStyle2
        RemoteUrlSpreadSkin1.ColumnHeaderDefaultStyle = NamedStyle2
        RemoteUrlSpreadSkin1.CornerDefaultStyle = NamedStyle3
        RemoteUrlSpreadSkin1.DefaultStyle = NamedStyle4
        RemoteUrlSpreadSkin1.FilterBarDefaultStyle = NamedStyle1
        RemoteUrlSpreadSkin1.FilterBarHeaderDefaultStyle = NamedStyle3
        RemoteUrlSpreadSkin1.FocusRenderer = DefaultFocusIndicatorRenderer1
        RemoteUrlSpreadSkin1.Name = "CustomSkin1"
        RemoteUrlSpreadSkin1.RowHeaderDefaultStyle = NamedStyle3
        RemoteUrlSpreadSkin1.ScrollBarRenderer = DefaultScrollBarRenderer2
        RemoteUrlSpreadSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer()
        Me.AddLengthGrid.Skin = RemoteUrlSpreadSkin1
        Me.AddLengthGrid.TabIndex = 0
        Me.AddLengthGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.AddLengthGrid.VerticalScrollBar.Name = ""
        Me.AddLengthGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.AddLengthGrid.VerticalScrollBar.TabIndex = 5
        Me.AddLengthGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'AddLengthGridSheet
        '
        Me.AddLengthGridSheet.Reset()
        Me.AddLengthGridSheet.SheetName = "Sheet1"
        Me.AddLengthGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.AddLengthGridSheet.ColumnCount = 1
        Me.AddLengthGridSheet.RowCount = 5
        Me.AddLengthGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.AddLengthGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.AddLengthGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "寸法値 (mm)"
        Me.AddLengthGridSheet.ColumnHeader.Cells.Get(0, 0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.AddLengthGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.AddLengthGridSheet.ColumnHeader.Rows.Get(0).Height = 28.0!
        NumberCellType4.DecimalPlaces = 0
        NumberCellType4.MaximumValue = 9999.0R
        NumberCellType4.MinimumValue = 1.0R
        Me.AddLengthGridSheet.Columns.Get(0).CellType = NumberCellType4
        Me.AddLengthGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.AddLengthGridSheet.Columns.Get(0).Label = "寸法値 (mm)"
        Me.AddLengthGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.AddLengthGridSheet.Columns.Get(0).Width = 79.0!
        Me.AddLengthGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.AddLengthGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.AddLengthGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.AddLengthGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.AddLengthGridSheet.Rows.Get(0).Height = 29.0!
        Me.AddLengthGridSheet.Rows.Get(1).Height = 29.0!
        Me.AddLengthGridSheet.Rows.Get(2).Height = 29.0!
        Me.AddLengthGridSheet.Rows.Get(3).Height = 29.0!
        Me.AddLengthGridSheet.Rows.Get(4).Height = 29.0!
        Me.AddLengthGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.AddLengthGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.AddLengthGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'FigGroup
        '
        Me.FigGroup.Controls.Add(Me.FigPicture)
        Me.FigGroup.Location = New System.Drawing.Point(6, 241)
        Me.FigGroup.Name = "FigGroup"
        Me.FigGroup.Size = New System.Drawing.Size(477, 203)
        Me.FigGroup.TabIndex = 2
        Me.FigGroup.TabStop = False
        Me.FigGroup.Text = "鉄筋形状図"
        '
        'FigPicture
        '
        Me.FigPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FigPicture.Location = New System.Drawing.Point(7, 19)
        Me.FigPicture.Name = "FigPicture"
        Me.FigPicture.Size = New System.Drawing.Size(464, 178)
        Me.FigPicture.TabIndex = 0
        Me.FigPicture.TabStop = False
        '
        'HenkaGrid
        '
        Me.HenkaGrid.AccessibleDescription = "HenkaGrid, Sheet1, Row 0, Column 0, "
        Me.HenkaGrid.AllowUserZoom = False
        Me.HenkaGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HenkaGrid.EditModePermanent = True
        Me.HenkaGrid.EditModeReplace = True
        Me.HenkaGrid.FocusRenderer = DefaultFocusIndicatorRenderer2
        Me.HenkaGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.HenkaGrid.HorizontalScrollBar.Name = ""
        Me.HenkaGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.HenkaGrid.HorizontalScrollBar.TabIndex = 4
        Me.HenkaGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.HenkaGrid.Location = New System.Drawing.Point(6, 31)
        Me.HenkaGrid.Name = "HenkaGrid"
        NamedStyle5.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType2.FormatString = ""
        NamedStyle5.CellType = FilterBarCellType2
        NamedStyle5.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle5.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle5.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle5.Renderer = FilterBarCellType2
        NamedStyle5.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle6.BackColor = System.Drawing.SystemColors.Control
        NamedStyle6.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle6.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle6.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer6.Name = ""
        ColumnHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer6.TextRotationAngle = 0.0R
        NamedStyle6.Renderer = ColumnHeaderRenderer6
        NamedStyle6.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle7.BackColor = System.Drawing.SystemColors.Control
        NamedStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle7.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle7.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer6.Name = ""
        RowHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer6.TextRotationAngle = 0.0R
        NamedStyle7.Renderer = RowHeaderRenderer6
        NamedStyle7.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle8.BackColor = System.Drawing.SystemColors.Window
        NamedStyle8.CellType = GeneralCellType2
        NamedStyle8.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle8.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle8.Renderer = GeneralCellType2
        Me.HenkaGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle5, NamedStyle6, NamedStyle7, NamedStyle8})
        Me.HenkaGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.HenkaGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.HenkaGridSheet})
        Me.HenkaGrid.Size = New System.Drawing.Size(616, 204)
        NamedStyle9.BackColor = System.Drawing.SystemColors.Control
        NamedStyle9.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle9.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle9.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnHeaderRenderer7.Name = ""
        ColumnHeaderRenderer7.TextRotationAngle = 0.0R
        NamedStyle9.Renderer = ColumnHeaderRenderer7
        NamedStyle9.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RemoteUrlSpreadSkin2.ColumnFooterDefaultStyle = NamedStyle9
        RemoteUrlSpreadSkin2.ColumnHeaderDefaultStyle = NamedStyle9
        NamedStyle10.BackColor = System.Drawing.SystemColors.Control
        NamedStyle10.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle10.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle10.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderRenderer7.Name = ""
        RowHeaderRenderer7.TextRotationAngle = 0.0R
        NamedStyle10.Renderer = RowHeaderRenderer7
        NamedStyle10.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RemoteUrlSpreadSkin2.CornerDefaultStyle = NamedStyle10
        NamedStyle11.BackColor = System.Drawing.SystemColors.Window
        NamedStyle11.CellType = GeneralCellType3
        NamedStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle11.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle11.Renderer = GeneralCellType3
        RemoteUrlSpreadSkin2.DefaultStyle = NamedStyle11
        NamedStyle12.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType3.FormatString = ""
        NamedStyle12.CellType = FilterBarCellType3
        NamedStyle12.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle12.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle12.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle12.Renderer = FilterBarCellType3
        NamedStyle12.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RemoteUrlSpreadSkin2.FilterBarDefaultStyle = NamedStyle12
        RemoteUrlSpreadSkin2.FilterBarHeaderDefaultStyle = NamedStyle10
        RemoteUrlSpreadSkin2.FocusRenderer = DefaultFocusIndicatorRenderer2
        RemoteUrlSpreadSkin2.Name = "CustomSkin1"
        RemoteUrlSpreadSkin2.RowHeaderDefaultStyle = NamedStyle10
        RemoteUrlSpreadSkin2.ScrollBarRenderer = DefaultScrollBarRenderer5
        RemoteUrlSpreadSkin2.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer()
        Me.HenkaGrid.Skin = RemoteUrlSpreadSkin2
        Me.HenkaGrid.TabIndex = 1
        Me.HenkaGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.HenkaGrid.VerticalScrollBar.Name = ""
        Me.HenkaGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.HenkaGrid.VerticalScrollBar.TabIndex = 5
        '
        'HenkaGridSheet
        '
        Me.HenkaGridSheet.Reset()
        Me.HenkaGridSheet.SheetName = "Sheet1"
        Me.HenkaGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.HenkaGridSheet.ColumnCount = 10
        Me.HenkaGridSheet.RowCount = 15
        Me.HenkaGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.HenkaGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "記号"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 1).Value = "径"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 2).Value = "本数"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 3).Value = "a (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 4).Value = "b (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 5).Value = "c (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 6).Value = "d (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 7).Value = "e (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 8).Value = "f (mm)"
        Me.HenkaGridSheet.ColumnHeader.Cells.Get(0, 9).Value = "L (mm)"
        Me.HenkaGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.HenkaGridSheet.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.HenkaGridSheet.Columns.Get(0).CellType = TextCellType2
        Me.HenkaGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.HenkaGridSheet.Columns.Get(0).Label = "記号"
        Me.HenkaGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.MaximumValue = 51.0R
        NumberCellType5.MinimumValue = 1.0R
        Me.HenkaGridSheet.Columns.Get(1).CellType = NumberCellType5
        Me.HenkaGridSheet.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(1).Label = "径"
        Me.HenkaGridSheet.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.HenkaGridSheet.Columns.Get(1).Width = 40.0!
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.MaximumValue = 999.0R
        NumberCellType6.MinimumValue = 1.0R
        Me.HenkaGridSheet.Columns.Get(2).CellType = NumberCellType6
        Me.HenkaGridSheet.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(2).Label = "本数"
        Me.HenkaGridSheet.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.HenkaGridSheet.Columns.Get(2).Width = 40.0!
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.MaximumValue = 9999.0R
        NumberCellType7.MinimumValue = 1.0R
        Me.HenkaGridSheet.Columns.Get(3).CellType = NumberCellType7
        Me.HenkaGridSheet.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(3).Label = "a (mm)"
        Me.HenkaGridSheet.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.MaximumValue = 9999.0R
        NumberCellType8.MinimumValue = 1.0R
        Me.HenkaGridSheet.Columns.Get(4).CellType = NumberCellType8
        Me.HenkaGridSheet.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(4).Label = "b (mm)"
        Me.HenkaGridSheet.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType9.DecimalPlaces = 0
        NumberCellType9.MaximumValue = 9999.0R
        NumberCellType9.MinimumValue = 0.0R
        Me.HenkaGridSheet.Columns.Get(5).CellType = NumberCellType9
        Me.HenkaGridSheet.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(5).Label = "c (mm)"
        Me.HenkaGridSheet.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType10.DecimalPlaces = 0
        NumberCellType10.MaximumValue = 9999.0R
        NumberCellType10.MinimumValue = 0.0R
        Me.HenkaGridSheet.Columns.Get(6).CellType = NumberCellType10
        Me.HenkaGridSheet.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(6).Label = "d (mm)"
        Me.HenkaGridSheet.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType11.DecimalPlaces = 0
        NumberCellType11.MaximumValue = 9999.0R
        NumberCellType11.MinimumValue = 0.0R
        Me.HenkaGridSheet.Columns.Get(7).CellType = NumberCellType11
        Me.HenkaGridSheet.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(7).Label = "e (mm)"
        Me.HenkaGridSheet.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType12.DecimalPlaces = 0
        NumberCellType12.MaximumValue = 9999.0R
        NumberCellType12.MinimumValue = 0.0R
        Me.HenkaGridSheet.Columns.Get(8).CellType = NumberCellType12
        Me.HenkaGridSheet.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(8).Label = "f (mm)"
        Me.HenkaGridSheet.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType13.DecimalPlaces = 0
        NumberCellType13.MaximumValue = 9999.0R
        NumberCellType13.MinimumValue = 1.0R
        Me.HenkaGridSheet.Columns.Get(9).CellType = NumberCellType13
        Me.HenkaGridSheet.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.HenkaGridSheet.Columns.Get(9).Label = "L (mm)"
        Me.HenkaGridSheet.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.HenkaGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.HenkaGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.HenkaGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.HenkaGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.HenkaGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.HenkaGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.HenkaGridSheet.ShowRowSelector = True
        Me.HenkaGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CommandTool
        '
        Me.CommandTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListWidthLabel, Me.ListWidth, Me.ToolStripSeparator1, Me.SortAscButton, Me.SortDescButton, Me.PrintPreviewButton, Me.PrintButton, Me.ToolStripSeparator2})
        Me.CommandTool.Location = New System.Drawing.Point(3, 3)
        Me.CommandTool.Name = "CommandTool"
        Me.CommandTool.Size = New System.Drawing.Size(622, 25)
        Me.CommandTool.TabIndex = 0
        Me.CommandTool.Text = "ToolStrip1"
        '
        'ListWidthLabel
        '
        Me.ListWidthLabel.Name = "ListWidthLabel"
        Me.ListWidthLabel.Size = New System.Drawing.Size(106, 22)
        Me.ListWidthLabel.Text = "変化筋表幅 (mm)"
        '
        'ListWidth
        '
        Me.ListWidth.Name = "ListWidth"
        Me.ListWidth.ReadOnly = True
        Me.ListWidth.Size = New System.Drawing.Size(50, 25)
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'SortAscButton
        '
        Me.SortAscButton.Image = My.Resources.Resources.tekkin_asc
        Me.SortAscButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SortAscButton.Name = "SortAscButton"
        Me.SortAscButton.Size = New System.Drawing.Size(81, 22)
        Me.SortAscButton.Text = "並替/昇順"
        '
        'SortDescButton
        '
        Me.SortDescButton.Image = My.Resources.Resources.tekkin_desc
        Me.SortDescButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SortDescButton.Name = "SortDescButton"
        Me.SortDescButton.Size = New System.Drawing.Size(81, 22)
        Me.SortDescButton.Text = "並替/降順"
        '
        'PrintPreviewButton
        '
        Me.PrintPreviewButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PrintPreviewButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintPreviewButton.Image = My.Resources.Resources.tekkin_preview
        Me.PrintPreviewButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintPreviewButton.Name = "PrintPreviewButton"
        Me.PrintPreviewButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintPreviewButton.Text = "プレビュー"
        '
        'PrintButton
        '
        Me.PrintButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PrintButton.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.PrintButton.Image = My.Resources.Resources.tekkin_print
        Me.PrintButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PrintButton.Name = "PrintButton"
        Me.PrintButton.Size = New System.Drawing.Size(23, 22)
        Me.PrintButton.Text = "印刷"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ConfigPage
        '
        Me.ConfigPage.Controls.Add(Me.SaveButton)
        Me.ConfigPage.Controls.Add(Me.EtcGroup)
        Me.ConfigPage.Controls.Add(Me.CharacterGroup)
        Me.ConfigPage.Controls.Add(Me.HeightGroup)
        Me.ConfigPage.Controls.Add(Me.ItemGroup)
        Me.ConfigPage.Controls.Add(Me.Title)
        Me.ConfigPage.Controls.Add(Me.TitleLabel)
        Me.ConfigPage.Location = New System.Drawing.Point(4, 22)
        Me.ConfigPage.Name = "ConfigPage"
        Me.ConfigPage.Padding = New System.Windows.Forms.Padding(3)
        Me.ConfigPage.Size = New System.Drawing.Size(628, 450)
        Me.ConfigPage.TabIndex = 1
        Me.ConfigPage.Text = "変化筋表設定"
        Me.ConfigPage.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(545, 6)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 11
        Me.SaveButton.Text = "登録"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'EtcGroup
        '
        Me.EtcGroup.Controls.Add(Me.ColCombo6)
        Me.EtcGroup.Controls.Add(Me.ColCombo5)
        Me.EtcGroup.Controls.Add(Me.ColCombo4)
        Me.EtcGroup.Controls.Add(Me.ColText6Label2)
        Me.EtcGroup.Controls.Add(Me.ColText5Label2)
        Me.EtcGroup.Controls.Add(Me.ColText4Label2)
        Me.EtcGroup.Controls.Add(Me.ColText6Label1)
        Me.EtcGroup.Controls.Add(Me.ColText5Label1)
        Me.EtcGroup.Controls.Add(Me.ColText4Label1)
        Me.EtcGroup.Location = New System.Drawing.Point(404, 348)
        Me.EtcGroup.Name = "EtcGroup"
        Me.EtcGroup.Size = New System.Drawing.Size(218, 90)
        Me.EtcGroup.TabIndex = 10
        Me.EtcGroup.TabStop = False
        Me.EtcGroup.Text = "その他"
        '
        'ColCombo6
        '
        Me.ColCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo6.FormattingEnabled = True
        Me.ColCombo6.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo6.Location = New System.Drawing.Point(163, 60)
        Me.ColCombo6.Name = "ColCombo6"
        Me.ColCombo6.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo6.TabIndex = 31
        '
        'ColCombo5
        '
        Me.ColCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo5.FormattingEnabled = True
        Me.ColCombo5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo5.Location = New System.Drawing.Point(163, 39)
        Me.ColCombo5.Name = "ColCombo5"
        Me.ColCombo5.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo5.TabIndex = 30
        '
        'ColCombo4
        '
        Me.ColCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo4.FormattingEnabled = True
        Me.ColCombo4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo4.Location = New System.Drawing.Point(163, 18)
        Me.ColCombo4.Name = "ColCombo4"
        Me.ColCombo4.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo4.TabIndex = 29
        '
        'ColText6Label2
        '
        Me.ColText6Label2.AutoSize = True
        Me.ColText6Label2.Location = New System.Drawing.Point(66, 63)
        Me.ColText6Label2.Name = "ColText6Label2"
        Me.ColText6Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText6Label2.TabIndex = 26
        Me.ColText6Label2.Text = "ペン番号"
        '
        'ColText5Label2
        '
        Me.ColText5Label2.AutoSize = True
        Me.ColText5Label2.Location = New System.Drawing.Point(66, 42)
        Me.ColText5Label2.Name = "ColText5Label2"
        Me.ColText5Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText5Label2.TabIndex = 25
        Me.ColText5Label2.Text = "ペン番号"
        '
        'ColText4Label2
        '
        Me.ColText4Label2.AutoSize = True
        Me.ColText4Label2.Location = New System.Drawing.Point(66, 21)
        Me.ColText4Label2.Name = "ColText4Label2"
        Me.ColText4Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText4Label2.TabIndex = 24
        Me.ColText4Label2.Text = "ペン番号"
        '
        'ColText6Label1
        '
        Me.ColText6Label1.AutoSize = True
        Me.ColText6Label1.Location = New System.Drawing.Point(10, 63)
        Me.ColText6Label1.Name = "ColText6Label1"
        Me.ColText6Label1.Size = New System.Drawing.Size(41, 12)
        Me.ColText6Label1.TabIndex = 5
        Me.ColText6Label1.Text = "形状図"
        '
        'ColText5Label1
        '
        Me.ColText5Label1.AutoSize = True
        Me.ColText5Label1.Location = New System.Drawing.Point(10, 42)
        Me.ColText5Label1.Name = "ColText5Label1"
        Me.ColText5Label1.Size = New System.Drawing.Size(41, 12)
        Me.ColText5Label1.TabIndex = 3
        Me.ColText5Label1.Text = "表罫線"
        '
        'ColText4Label1
        '
        Me.ColText4Label1.AutoSize = True
        Me.ColText4Label1.Location = New System.Drawing.Point(10, 21)
        Me.ColText4Label1.Name = "ColText4Label1"
        Me.ColText4Label1.Size = New System.Drawing.Size(41, 12)
        Me.ColText4Label1.TabIndex = 0
        Me.ColText4Label1.Text = "表枠線"
        '
        'CharacterGroup
        '
        Me.CharacterGroup.Controls.Add(Me.ColCombo3)
        Me.CharacterGroup.Controls.Add(Me.ColCombo2)
        Me.CharacterGroup.Controls.Add(Me.ColCombo1)
        Me.CharacterGroup.Controls.Add(Me.ColCombo0)
        Me.CharacterGroup.Controls.Add(Me.TextInp7Label1)
        Me.CharacterGroup.Controls.Add(Me.ColText3Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp7)
        Me.CharacterGroup.Controls.Add(Me.TextInp7Label2)
        Me.CharacterGroup.Controls.Add(Me.TextInp6Label1)
        Me.CharacterGroup.Controls.Add(Me.ColText2Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp6)
        Me.CharacterGroup.Controls.Add(Me.TextInp6Label2)
        Me.CharacterGroup.Controls.Add(Me.TextInp5Label1)
        Me.CharacterGroup.Controls.Add(Me.TextInp4Label2)
        Me.CharacterGroup.Controls.Add(Me.ColText1Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp5)
        Me.CharacterGroup.Controls.Add(Me.TextInp5Label2)
        Me.CharacterGroup.Controls.Add(Me.ColText0Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp4)
        Me.CharacterGroup.Controls.Add(Me.TextInp4Label1)
        Me.CharacterGroup.Location = New System.Drawing.Point(404, 147)
        Me.CharacterGroup.Name = "CharacterGroup"
        Me.CharacterGroup.Size = New System.Drawing.Size(218, 195)
        Me.CharacterGroup.TabIndex = 9
        Me.CharacterGroup.TabStop = False
        Me.CharacterGroup.Text = "文字"
        '
        'ColCombo3
        '
        Me.ColCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo3.FormattingEnabled = True
        Me.ColCombo3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo3.Location = New System.Drawing.Point(163, 165)
        Me.ColCombo3.Name = "ColCombo3"
        Me.ColCombo3.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo3.TabIndex = 19
        '
        'ColCombo2
        '
        Me.ColCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo2.FormattingEnabled = True
        Me.ColCombo2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo2.Location = New System.Drawing.Point(163, 123)
        Me.ColCombo2.Name = "ColCombo2"
        Me.ColCombo2.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo2.TabIndex = 14
        '
        'ColCombo1
        '
        Me.ColCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo1.FormattingEnabled = True
        Me.ColCombo1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo1.Location = New System.Drawing.Point(163, 81)
        Me.ColCombo1.Name = "ColCombo1"
        Me.ColCombo1.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo1.TabIndex = 9
        '
        'ColCombo0
        '
        Me.ColCombo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo0.FormattingEnabled = True
        Me.ColCombo0.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo0.Location = New System.Drawing.Point(163, 39)
        Me.ColCombo0.Name = "ColCombo0"
        Me.ColCombo0.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo0.TabIndex = 4
        '
        'TextInp7Label1
        '
        Me.TextInp7Label1.AutoSize = True
        Me.TextInp7Label1.Location = New System.Drawing.Point(10, 148)
        Me.TextInp7Label1.Name = "TextInp7Label1"
        Me.TextInp7Label1.Size = New System.Drawing.Size(41, 12)
        Me.TextInp7Label1.TabIndex = 15
        Me.TextInp7Label1.Text = "表数字"
        '
        'ColText3Label
        '
        Me.ColText3Label.AutoSize = True
        Me.ColText3Label.Location = New System.Drawing.Point(66, 168)
        Me.ColText3Label.Name = "ColText3Label"
        Me.ColText3Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText3Label.TabIndex = 18
        Me.ColText3Label.Text = "ペン番号"
        '
        'TextInp7
        '
        Me.TextInp7.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp7.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp7.Fields.DecimalPart.MinDigits = 1
        Me.TextInp7.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp7.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp7.Fields.IntegerPart.MinDigits = 1
        Me.TextInp7.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp7.Location = New System.Drawing.Point(163, 144)
        Me.TextInp7.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp7.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp7.Name = "TextInp7"
        Me.TextInp7.Size = New System.Drawing.Size(40, 20)
        Me.TextInp7.TabIndex = 17
        Me.TextInp7.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp7Label2
        '
        Me.TextInp7Label2.AutoSize = True
        Me.TextInp7Label2.Location = New System.Drawing.Point(66, 148)
        Me.TextInp7Label2.Name = "TextInp7Label2"
        Me.TextInp7Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp7Label2.TabIndex = 16
        Me.TextInp7Label2.Text = "文字サイズ (mm)"
        '
        'TextInp6Label1
        '
        Me.TextInp6Label1.AutoSize = True
        Me.TextInp6Label1.Location = New System.Drawing.Point(10, 106)
        Me.TextInp6Label1.Name = "TextInp6Label1"
        Me.TextInp6Label1.Size = New System.Drawing.Size(53, 12)
        Me.TextInp6Label1.TabIndex = 10
        Me.TextInp6Label1.Text = "項目下段"
        '
        'ColText2Label
        '
        Me.ColText2Label.AutoSize = True
        Me.ColText2Label.Location = New System.Drawing.Point(66, 126)
        Me.ColText2Label.Name = "ColText2Label"
        Me.ColText2Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText2Label.TabIndex = 13
        Me.ColText2Label.Text = "ペン番号"
        '
        'TextInp6
        '
        Me.TextInp6.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp6.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp6.Fields.DecimalPart.MinDigits = 1
        Me.TextInp6.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp6.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp6.Fields.IntegerPart.MinDigits = 1
        Me.TextInp6.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp6.Location = New System.Drawing.Point(163, 102)
        Me.TextInp6.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp6.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp6.Name = "TextInp6"
        Me.TextInp6.Size = New System.Drawing.Size(40, 20)
        Me.TextInp6.TabIndex = 12
        Me.TextInp6.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp6Label2
        '
        Me.TextInp6Label2.AutoSize = True
        Me.TextInp6Label2.Location = New System.Drawing.Point(66, 106)
        Me.TextInp6Label2.Name = "TextInp6Label2"
        Me.TextInp6Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp6Label2.TabIndex = 11
        Me.TextInp6Label2.Text = "文字サイズ (mm)"
        '
        'TextInp5Label1
        '
        Me.TextInp5Label1.AutoSize = True
        Me.TextInp5Label1.Location = New System.Drawing.Point(10, 64)
        Me.TextInp5Label1.Name = "TextInp5Label1"
        Me.TextInp5Label1.Size = New System.Drawing.Size(53, 12)
        Me.TextInp5Label1.TabIndex = 5
        Me.TextInp5Label1.Text = "項目上段"
        '
        'TextInp4Label2
        '
        Me.TextInp4Label2.AutoSize = True
        Me.TextInp4Label2.Location = New System.Drawing.Point(66, 22)
        Me.TextInp4Label2.Name = "TextInp4Label2"
        Me.TextInp4Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp4Label2.TabIndex = 1
        Me.TextInp4Label2.Text = "文字サイズ (mm)"
        '
        'ColText1Label
        '
        Me.ColText1Label.AutoSize = True
        Me.ColText1Label.Location = New System.Drawing.Point(66, 84)
        Me.ColText1Label.Name = "ColText1Label"
        Me.ColText1Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText1Label.TabIndex = 8
        Me.ColText1Label.Text = "ペン番号"
        '
        'TextInp5
        '
        Me.TextInp5.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp5.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp5.Fields.DecimalPart.MinDigits = 1
        Me.TextInp5.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp5.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp5.Fields.IntegerPart.MinDigits = 1
        Me.TextInp5.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp5.Location = New System.Drawing.Point(163, 60)
        Me.TextInp5.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp5.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp5.Name = "TextInp5"
        Me.TextInp5.Size = New System.Drawing.Size(40, 20)
        Me.TextInp5.TabIndex = 7
        Me.TextInp5.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp5Label2
        '
        Me.TextInp5Label2.AutoSize = True
        Me.TextInp5Label2.Location = New System.Drawing.Point(66, 64)
        Me.TextInp5Label2.Name = "TextInp5Label2"
        Me.TextInp5Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp5Label2.TabIndex = 6
        Me.TextInp5Label2.Text = "文字サイズ (mm)"
        '
        'ColText0Label
        '
        Me.ColText0Label.AutoSize = True
        Me.ColText0Label.Location = New System.Drawing.Point(66, 42)
        Me.ColText0Label.Name = "ColText0Label"
        Me.ColText0Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText0Label.TabIndex = 3
        Me.ColText0Label.Text = "ペン番号"
        '
        'TextInp4
        '
        Me.TextInp4.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp4.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp4.Fields.DecimalPart.MinDigits = 1
        Me.TextInp4.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp4.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp4.Fields.IntegerPart.MinDigits = 1
        Me.TextInp4.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp4.Location = New System.Drawing.Point(163, 18)
        Me.TextInp4.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp4.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp4.Name = "TextInp4"
        Me.TextInp4.Size = New System.Drawing.Size(40, 20)
        Me.TextInp4.TabIndex = 2
        Me.TextInp4.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp4Label1
        '
        Me.TextInp4Label1.AutoSize = True
        Me.TextInp4Label1.Location = New System.Drawing.Point(10, 22)
        Me.TextInp4Label1.Name = "TextInp4Label1"
        Me.TextInp4Label1.Size = New System.Drawing.Size(52, 12)
        Me.TextInp4Label1.TabIndex = 0
        Me.TextInp4Label1.Text = "表タイトル"
        '
        'HeightGroup
        '
        Me.HeightGroup.Controls.Add(Me.TextInp1)
        Me.HeightGroup.Controls.Add(Me.TextInp1Label)
        Me.HeightGroup.Controls.Add(Me.TextInp3)
        Me.HeightGroup.Controls.Add(Me.TextInp3Label)
        Me.HeightGroup.Controls.Add(Me.TextInp2)
        Me.HeightGroup.Controls.Add(Me.TextInp2Label)
        Me.HeightGroup.Controls.Add(Me.TextInp0)
        Me.HeightGroup.Controls.Add(Me.TextInp0Label)
        Me.HeightGroup.Location = New System.Drawing.Point(404, 31)
        Me.HeightGroup.Name = "HeightGroup"
        Me.HeightGroup.Size = New System.Drawing.Size(218, 110)
        Me.HeightGroup.TabIndex = 7
        Me.HeightGroup.TabStop = False
        Me.HeightGroup.Text = "高さ"
        '
        'TextInp1
        '
        Me.TextInp1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp1.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp1.Fields.DecimalPart.MinDigits = 1
        Me.TextInp1.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp1.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp1.Fields.IntegerPart.MinDigits = 1
        Me.TextInp1.Location = New System.Drawing.Point(163, 39)
        Me.TextInp1.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp1.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp1.Name = "TextInp1"
        Me.TextInp1.Size = New System.Drawing.Size(40, 20)
        Me.TextInp1.TabIndex = 3
        Me.TextInp1.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp1Label
        '
        Me.TextInp1Label.AutoSize = True
        Me.TextInp1Label.Location = New System.Drawing.Point(10, 43)
        Me.TextInp1Label.Name = "TextInp1Label"
        Me.TextInp1Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp1Label.TabIndex = 2
        Me.TextInp1Label.Text = "形状幅の高さ (mm)"
        '
        'TextInp3
        '
        Me.TextInp3.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp3.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp3.Fields.DecimalPart.MinDigits = 1
        Me.TextInp3.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp3.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp3.Fields.IntegerPart.MinDigits = 1
        Me.TextInp3.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp3.Location = New System.Drawing.Point(163, 81)
        Me.TextInp3.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp3.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp3.Name = "TextInp3"
        Me.TextInp3.Size = New System.Drawing.Size(40, 20)
        Me.TextInp3.TabIndex = 7
        Me.TextInp3.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp3Label
        '
        Me.TextInp3Label.AutoSize = True
        Me.TextInp3Label.Location = New System.Drawing.Point(10, 85)
        Me.TextInp3Label.Name = "TextInp3Label"
        Me.TextInp3Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp3Label.TabIndex = 6
        Me.TextInp3Label.Text = "数量行の高さ (mm)"
        '
        'TextInp2
        '
        Me.TextInp2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp2.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp2.Fields.DecimalPart.MinDigits = 1
        Me.TextInp2.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp2.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp2.Fields.IntegerPart.MinDigits = 1
        Me.TextInp2.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp2.Location = New System.Drawing.Point(163, 60)
        Me.TextInp2.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp2.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp2.Name = "TextInp2"
        Me.TextInp2.Size = New System.Drawing.Size(40, 20)
        Me.TextInp2.TabIndex = 5
        Me.TextInp2.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp2Label
        '
        Me.TextInp2Label.AutoSize = True
        Me.TextInp2Label.Location = New System.Drawing.Point(10, 64)
        Me.TextInp2Label.Name = "TextInp2Label"
        Me.TextInp2Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp2Label.TabIndex = 4
        Me.TextInp2Label.Text = "項目行の高さ (mm)"
        '
        'TextInp0
        '
        Me.TextInp0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp0.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp0.Fields.DecimalPart.MinDigits = 1
        Me.TextInp0.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp0.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp0.Fields.IntegerPart.MinDigits = 1
        Me.TextInp0.Location = New System.Drawing.Point(163, 18)
        Me.TextInp0.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp0.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp0.Name = "TextInp0"
        Me.TextInp0.Size = New System.Drawing.Size(40, 20)
        Me.TextInp0.TabIndex = 1
        Me.TextInp0.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp0Label
        '
        Me.TextInp0Label.AutoSize = True
        Me.TextInp0Label.Location = New System.Drawing.Point(10, 22)
        Me.TextInp0Label.Name = "TextInp0Label"
        Me.TextInp0Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp0Label.TabIndex = 0
        Me.TextInp0Label.Text = "表の最大高さ (mm)"
        '
        'ItemGroup
        '
        Me.ItemGroup.Controls.Add(Me.NoticeLabel)
        Me.ItemGroup.Controls.Add(Me.ItemGrid)
        Me.ItemGroup.Location = New System.Drawing.Point(6, 31)
        Me.ItemGroup.Name = "ItemGroup"
        Me.ItemGroup.Size = New System.Drawing.Size(392, 407)
        Me.ItemGroup.TabIndex = 4
        Me.ItemGroup.TabStop = False
        Me.ItemGroup.Text = "表項目設定"
        '
        'NoticeLabel
        '
        Me.NoticeLabel.AutoSize = True
        Me.NoticeLabel.Location = New System.Drawing.Point(6, 385)
        Me.NoticeLabel.Name = "NoticeLabel"
        Me.NoticeLabel.Size = New System.Drawing.Size(320, 12)
        Me.NoticeLabel.TabIndex = 1
        Me.NoticeLabel.Text = "※ 係数 : 全長を計算する時、寸法値に係数を掛けて加算します。"
        '
        'ItemGrid
        '
        Me.ItemGrid.AccessibleDescription = "ItemGrid, ItemGridSheet, Row 0, Column 0, "
        Me.ItemGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemGrid.EditModePermanent = True
        Me.ItemGrid.EditModeReplace = True
        Me.ItemGrid.FocusRenderer = DefaultFocusIndicatorRenderer3
        Me.ItemGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.ItemGrid.HorizontalScrollBar.Name = ""
        Me.ItemGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.ItemGrid.HorizontalScrollBar.TabIndex = 0
        Me.ItemGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.ItemGrid.Location = New System.Drawing.Point(7, 19)
        Me.ItemGrid.Name = "ItemGrid"
        NamedStyle13.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType4.FormatString = ""
        NamedStyle13.CellType = FilterBarCellType4
        NamedStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle13.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle13.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle13.Renderer = FilterBarCellType4
        NamedStyle13.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle14.BackColor = System.Drawing.SystemColors.Control
        NamedStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle14.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle14.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle14.Renderer = ColumnHeaderRenderer1
        NamedStyle14.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle15.BackColor = System.Drawing.SystemColors.Control
        NamedStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        NamedStyle15.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        NamedStyle15.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle15.Renderer = RowHeaderRenderer1
        NamedStyle15.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NamedStyle16.BackColor = System.Drawing.SystemColors.Window
        NamedStyle16.CellType = GeneralCellType4
        NamedStyle16.ForeColor = System.Drawing.SystemColors.WindowText
        NamedStyle16.NoteIndicatorColor = System.Drawing.Color.Red
        NamedStyle16.Renderer = GeneralCellType4
        Me.ItemGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {NamedStyle13, NamedStyle14, NamedStyle15, NamedStyle16})
        Me.ItemGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.ItemGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.ItemGridSheet})
        Me.ItemGrid.Size = New System.Drawing.Size(378, 357)
        RemoteUrlSpreadSkin3.ColumnFooterDefaultStyle = NamedStyle14
        RemoteUrlSpreadSkin3.ColumnHeaderDefaultStyle = NamedStyle14
        RemoteUrlSpreadSkin3.CornerDefaultStyle = NamedStyle15
        RemoteUrlSpreadSkin3.DefaultStyle = NamedStyle16
        RemoteUrlSpreadSkin3.FilterBarDefaultStyle = NamedStyle13
        RemoteUrlSpreadSkin3.FilterBarHeaderDefaultStyle = NamedStyle15
        RemoteUrlSpreadSkin3.FocusRenderer = DefaultFocusIndicatorRenderer3
        RemoteUrlSpreadSkin3.Name = "CustomSkin1"
        RemoteUrlSpreadSkin3.RowHeaderDefaultStyle = NamedStyle15
        RemoteUrlSpreadSkin3.ScrollBarRenderer = DefaultScrollBarRenderer8
        RemoteUrlSpreadSkin3.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer()
        Me.ItemGrid.Skin = RemoteUrlSpreadSkin3
        Me.ItemGrid.TabIndex = 0
        Me.ItemGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.ItemGrid.VerticalScrollBar.Name = ""
        Me.ItemGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer9
        Me.ItemGrid.VerticalScrollBar.TabIndex = 7
        Me.ItemGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        '
        'ItemGridSheet
        '
        Me.ItemGridSheet.Reset()
        Me.ItemGridSheet.SheetName = "ItemGridSheet"
        Me.ItemGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.ItemGridSheet.ColumnCount = 5
        Me.ItemGridSheet.RowCount = 10
        Me.ItemGridSheet.ColumnFooter.Columns.Default.Resizable = False
        Me.ItemGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.ItemGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(mm)"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 1).Value = "項目名 ［上段］"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 2).Value = "項目名 ［下段］"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 3).Value = "区分"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 4).Value = "係数"
        Me.ItemGridSheet.ColumnHeader.Columns.Default.Resizable = False
        Me.ItemGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.ItemGridSheet.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.ItemGridSheet.Columns.Default.Resizable = False
        NumberCellType1.DecimalPlaces = 0
        NumberCellType1.MaximumValue = 9999.0R
        NumberCellType1.MinimumValue = 1.0R
        Me.ItemGridSheet.Columns.Get(0).CellType = NumberCellType1
        Me.ItemGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.ItemGridSheet.Columns.Get(0).Label = "幅" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(mm)"
        Me.ItemGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(0).Width = 50.0!
        Me.ItemGridSheet.Columns.Get(1).CellType = TextCellType3
        Me.ItemGridSheet.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ItemGridSheet.Columns.Get(1).Label = "項目名 ［上段］"
        Me.ItemGridSheet.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(1).Width = 99.0!
        Me.ItemGridSheet.Columns.Get(2).CellType = TextCellType4
        Me.ItemGridSheet.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ItemGridSheet.Columns.Get(2).Label = "項目名 ［下段］"
        Me.ItemGridSheet.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(2).Width = 99.0!
        ComboBoxCellType3.ButtonAlign = FarPoint.Win.ButtonAlign.Right
        ComboBoxCellType3.EditorValue = FarPoint.Win.Spread.CellType.EditorValue.ItemData
        ComboBoxCellType3.ItemData = New String() {"1", "2", "3", "4", "5"}
        ComboBoxCellType3.Items = New String() {"種別", "鉄筋径", "本数", "全長", "寸法値"}
        Me.ItemGridSheet.Columns.Get(3).CellType = ComboBoxCellType3
        Me.ItemGridSheet.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ItemGridSheet.Columns.Get(3).Label = "区分"
        Me.ItemGridSheet.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(3).Width = 58.0!
        NumberCellType2.DecimalPlaces = 1
        NumberCellType2.MaximumValue = 9.9R
        NumberCellType2.MinimumValue = 0.1R
        Me.ItemGridSheet.Columns.Get(4).CellType = NumberCellType2
        Me.ItemGridSheet.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.ItemGridSheet.Columns.Get(4).Label = "係数"
        Me.ItemGridSheet.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(4).Width = 34.0!
        Me.ItemGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.ItemGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.ItemGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.RowHeader.Rows.Default.Resizable = False
        Me.ItemGridSheet.Rows.Default.Resizable = False
        Me.ItemGridSheet.Rows.Get(0).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(1).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(2).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(3).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(4).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(5).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(6).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(7).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(8).Height = 32.0!
        Me.ItemGridSheet.Rows.Get(9).Height = 32.0!
        Me.ItemGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(66, 6)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(332, 19)
        Me.Title.TabIndex = 3
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(6, 9)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(52, 12)
        Me.TitleLabel.TabIndex = 2
        Me.TitleLabel.Text = "表タイトル"
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(411, 494)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 1
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(492, 494)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 2
        Me.CancelBtn.Text = "キャンセル"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'HelpBtn
        '
        Me.HelpBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpBtn.Location = New System.Drawing.Point(573, 494)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(75, 23)
        Me.HelpBtn.TabIndex = 3
        Me.HelpBtn.Text = "ヘルプ"
        Me.HelpBtn.UseVisualStyleBackColor = True
        '
        'Henka
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(660, 529)
        Me.Controls.Add(Me.HelpBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Henka"
        Me.ShowInTaskbar = False
        Me.Text = "変化筋表"
        Me.TabControl1.ResumeLayout(False)
        Me.HenkakinPage.ResumeLayout(False)
        Me.HenkakinPage.PerformLayout()
        Me.AddLengthGroup.ResumeLayout(False)
        CType(Me.AddLengthGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AddLengthGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FigGroup.ResumeLayout(False)
        CType(Me.FigPicture, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HenkaGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.HenkaGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandTool.ResumeLayout(False)
        Me.CommandTool.PerformLayout()
        Me.ConfigPage.ResumeLayout(False)
        Me.ConfigPage.PerformLayout()
        Me.EtcGroup.ResumeLayout(False)
        Me.EtcGroup.PerformLayout()
        Me.CharacterGroup.ResumeLayout(False)
        Me.CharacterGroup.PerformLayout()
        CType(Me.TextInp7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeightGroup.ResumeLayout(False)
        Me.HeightGroup.PerformLayout()
        CType(Me.TextInp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ItemGroup.ResumeLayout(False)
        Me.ItemGroup.PerformLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
