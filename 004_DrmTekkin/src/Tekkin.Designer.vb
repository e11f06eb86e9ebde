Partial Class Tekkin
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim ColumnHeaderRenderer2 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim ColumnHeaderRenderer1 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer1 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer3 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim ColumnHeaderRenderer4 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer2 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer5 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer3 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer6 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer4 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer7 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer5 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer8 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer6 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ColumnHeaderRenderer9 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderRenderer7 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim ItemTemplate1 As GrapeCity.Win.Editors.ItemTemplate = New GrapeCity.Win.Editors.ItemTemplate
        Dim DefaultFocusIndicatorRenderer3 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer1 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim FilterBarDefault1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType1 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType
        Dim HeaderDefault1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim ColumnHeaderRenderer10 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderDefault1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim RowHeaderRenderer8 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim DataAreaDefault1 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType2 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim CustomSkin2 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        Dim HeaderDefault2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim ColumnHeaderRenderer11 As FarPoint.Win.Spread.CellType.ColumnHeaderRenderer = New FarPoint.Win.Spread.CellType.ColumnHeaderRenderer
        Dim RowHeaderDefault2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim RowHeaderRenderer9 As FarPoint.Win.Spread.CellType.RowHeaderRenderer = New FarPoint.Win.Spread.CellType.RowHeaderRenderer
        Dim DataAreaDefault2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType4 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim FilterBarDefault2 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType2 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType
        Dim DefaultScrollBarRenderer2 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer3 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NumberCellType1 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType3 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim DefaultFocusIndicatorRenderer4 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer4 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim FilterBarDefault3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType3 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType
        Dim HeaderDefault3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim RowHeaderDefault3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim DataAreaDefault3 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType6 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim CustomSkin1 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        Dim DefaultScrollBarRenderer5 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer6 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NumberCellType5 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim TextCellType1 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim NumberCellType6 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType7 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType8 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType9 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType10 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType11 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim NumberCellType12 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim CheckBoxCellType1 As FarPoint.Win.Spread.CellType.CheckBoxCellType = New FarPoint.Win.Spread.CellType.CheckBoxCellType
        Dim DefaultFocusIndicatorRenderer1 As FarPoint.Win.Spread.DefaultFocusIndicatorRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Dim DefaultScrollBarRenderer7 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim FilterBarDefault4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("FilterBarDefault")
        Dim FilterBarCellType4 As FarPoint.Win.Spread.CellType.FilterBarCellType = New FarPoint.Win.Spread.CellType.FilterBarCellType
        Dim HeaderDefault4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("HeaderDefault")
        Dim RowHeaderDefault4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("RowHeaderDefault")
        Dim DataAreaDefault4 As FarPoint.Win.Spread.NamedStyle = New FarPoint.Win.Spread.NamedStyle("DataAreaDefault")
        Dim GeneralCellType7 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Dim CustomSkin3 As FarPoint.Win.Spread.SpreadSkin = New FarPoint.Win.Spread.SpreadSkin
        Dim DefaultScrollBarRenderer8 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim DefaultScrollBarRenderer9 As FarPoint.Win.Spread.DefaultScrollBarRenderer = New FarPoint.Win.Spread.DefaultScrollBarRenderer
        Dim NumberCellType13 As FarPoint.Win.Spread.CellType.NumberCellType = New FarPoint.Win.Spread.CellType.NumberCellType
        Dim TextCellType2 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Dim TextCellType3 As FarPoint.Win.Spread.CellType.TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        Me.TekkinTab = New System.Windows.Forms.TabControl
        Me.TekkinPage = New System.Windows.Forms.TabPage
        Me.FigGroup = New System.Windows.Forms.GroupBox
        Me.DelButton = New System.Windows.Forms.Button
        Me.DecideButton = New System.Windows.Forms.Button
        Me.EditButton = New System.Windows.Forms.Button
        Me.FigList = New GrapeCity.Win.Editors.GcListBox
        Me.ListColumn1 = New GrapeCity.Win.Editors.ListColumn
        Me.ListColumn2 = New GrapeCity.Win.Editors.ListColumn
        Me.TekiCheck = New System.Windows.Forms.CheckBox
        Me.FigPicture = New System.Windows.Forms.PictureBox
        Me.UnitWeightGroup = New System.Windows.Forms.GroupBox
        Me.WeightGrid = New FarPoint.Win.Spread.FpSpread
        Me.WeightGridSheet = New FarPoint.Win.Spread.SheetView
        Me.WeightSave = New System.Windows.Forms.Button
        Me.WeightCombo = New System.Windows.Forms.ComboBox
        Me.TekkinGrid = New FarPoint.Win.Spread.FpSpread
        Me.TekkinGridSheet = New FarPoint.Win.Spread.SheetView
        Me.CommandTool = New System.Windows.Forms.ToolStrip
        Me.ListWidthLabel = New System.Windows.Forms.ToolStripLabel
        Me.ListWidth = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectRowButton = New System.Windows.Forms.ToolStripButton
        Me.DeleteRowButton = New System.Windows.Forms.ToolStripButton
        Me.InsertRowButton = New System.Windows.Forms.ToolStripButton
        Me.ClearRowButton = New System.Windows.Forms.ToolStripButton
        Me.CopyRowButton = New System.Windows.Forms.ToolStripButton
        Me.PasteRowButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.RecalcButton = New System.Windows.Forms.ToolStripButton
        Me.SortButton = New System.Windows.Forms.ToolStripButton
        Me.PrintPreviewButton = New System.Windows.Forms.ToolStripButton
        Me.PrintButton = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ConfigTab = New System.Windows.Forms.TabPage
        Me.SaveButton = New System.Windows.Forms.Button
        Me.EtcGroup = New System.Windows.Forms.GroupBox
        Me.ColCombo6 = New System.Windows.Forms.ComboBox
        Me.ColCombo5 = New System.Windows.Forms.ComboBox
        Me.ColCombo4 = New System.Windows.Forms.ComboBox
        Me.ColText6Label2 = New System.Windows.Forms.Label
        Me.ColText5Label2 = New System.Windows.Forms.Label
        Me.ColText4Label2 = New System.Windows.Forms.Label
        Me.ColText6Label1 = New System.Windows.Forms.Label
        Me.ColText5Label1 = New System.Windows.Forms.Label
        Me.ColText4Label1 = New System.Windows.Forms.Label
        Me.CharacterGroup = New System.Windows.Forms.GroupBox
        Me.ColCombo3 = New System.Windows.Forms.ComboBox
        Me.ColCombo2 = New System.Windows.Forms.ComboBox
        Me.ColCombo1 = New System.Windows.Forms.ComboBox
        Me.ColCombo0 = New System.Windows.Forms.ComboBox
        Me.TextInp10Label1 = New System.Windows.Forms.Label
        Me.ColText3Label = New System.Windows.Forms.Label
        Me.TextInp10 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp10Label2 = New System.Windows.Forms.Label
        Me.TextInp9Label1 = New System.Windows.Forms.Label
        Me.ColText2Label = New System.Windows.Forms.Label
        Me.TextInp9 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp9Label2 = New System.Windows.Forms.Label
        Me.TextInp8Label1 = New System.Windows.Forms.Label
        Me.TextInp7Label2 = New System.Windows.Forms.Label
        Me.ColText1Label = New System.Windows.Forms.Label
        Me.TextInp8 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp8Label2 = New System.Windows.Forms.Label
        Me.ColText0Label = New System.Windows.Forms.Label
        Me.TextInp7 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp7Label1 = New System.Windows.Forms.Label
        Me.LineCountGroup = New System.Windows.Forms.GroupBox
        Me.TextInp6 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp6Label = New System.Windows.Forms.Label
        Me.TextInp5 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp5Label = New System.Windows.Forms.Label
        Me.HeightGroup = New System.Windows.Forms.GroupBox
        Me.TextInp4 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp4Label = New System.Windows.Forms.Label
        Me.TextInp3 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp3Label = New System.Windows.Forms.Label
        Me.TextInp2 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp2Label = New System.Windows.Forms.Label
        Me.TotalWeightConfigGroup = New System.Windows.Forms.GroupBox
        Me.TotalWeightRoundGroup = New System.Windows.Forms.GroupBox
        Me.KetaOpt2_4 = New System.Windows.Forms.RadioButton
        Me.KetaOpt2_3 = New System.Windows.Forms.RadioButton
        Me.KetaOpt2_2 = New System.Windows.Forms.RadioButton
        Me.KetaOpt2_1 = New System.Windows.Forms.RadioButton
        Me.KetaCheck = New System.Windows.Forms.CheckBox
        Me.TextInp1 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp1Label = New System.Windows.Forms.Label
        Me.UnitWeightConfigGroup = New System.Windows.Forms.GroupBox
        Me.UnitWeightRoundGroup = New System.Windows.Forms.GroupBox
        Me.KetaOpt1_4 = New System.Windows.Forms.RadioButton
        Me.KetaOpt1_3 = New System.Windows.Forms.RadioButton
        Me.KetaOpt1_2 = New System.Windows.Forms.RadioButton
        Me.KetaOpt1_1 = New System.Windows.Forms.RadioButton
        Me.TextInp0 = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.TextInp0Label = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LengOpt_5 = New System.Windows.Forms.RadioButton
        Me.LengOpt_4 = New System.Windows.Forms.RadioButton
        Me.LengOpt_3 = New System.Windows.Forms.RadioButton
        Me.LengOpt_2 = New System.Windows.Forms.RadioButton
        Me.LengOpt_1 = New System.Windows.Forms.RadioButton
        Me.ItemGroup = New System.Windows.Forms.GroupBox
        Me.ItemGrid = New FarPoint.Win.Spread.FpSpread
        Me.ItemGridSheet = New FarPoint.Win.Spread.SheetView
        Me.Title = New System.Windows.Forms.TextBox
        Me.TitleLabel = New System.Windows.Forms.Label
        Me.OKBtn = New System.Windows.Forms.Button
        Me.CancelBtn = New System.Windows.Forms.Button
        Me.HelpBtn = New System.Windows.Forms.Button
        Me.HenkaButton = New System.Windows.Forms.Button
        Me.GcShortcut1 = New GrapeCity.Win.Editors.GcShortcut(Me.components)
        Me.TekkinTab.SuspendLayout()
        Me.TekkinPage.SuspendLayout()
        Me.FigGroup.SuspendLayout()
        CType(Me.FigList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FigPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UnitWeightGroup.SuspendLayout()
        CType(Me.WeightGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.WeightGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TekkinGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TekkinGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommandTool.SuspendLayout()
        Me.ConfigTab.SuspendLayout()
        Me.EtcGroup.SuspendLayout()
        Me.CharacterGroup.SuspendLayout()
        CType(Me.TextInp10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LineCountGroup.SuspendLayout()
        CType(Me.TextInp6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HeightGroup.SuspendLayout()
        CType(Me.TextInp4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextInp2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TotalWeightConfigGroup.SuspendLayout()
        Me.TotalWeightRoundGroup.SuspendLayout()
        CType(Me.TextInp1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UnitWeightConfigGroup.SuspendLayout()
        Me.UnitWeightRoundGroup.SuspendLayout()
        CType(Me.TextInp0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.ItemGroup.SuspendLayout()
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ItemGridSheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ColumnHeaderRenderer2
        '
        ColumnHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer2.Name = "ColumnHeaderRenderer2"
        ColumnHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer2.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer1
        '
        ColumnHeaderRenderer1.Name = "ColumnHeaderRenderer1"
        ColumnHeaderRenderer1.TextRotationAngle = 0
        '
        'RowHeaderRenderer1
        '
        RowHeaderRenderer1.Name = "RowHeaderRenderer1"
        RowHeaderRenderer1.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer3
        '
        ColumnHeaderRenderer3.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer3.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer3.Name = "ColumnHeaderRenderer3"
        ColumnHeaderRenderer3.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer3.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer4
        '
        ColumnHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer4.Name = "ColumnHeaderRenderer4"
        ColumnHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer4.TextRotationAngle = 0
        '
        'RowHeaderRenderer2
        '
        RowHeaderRenderer2.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer2.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer2.Name = "RowHeaderRenderer2"
        RowHeaderRenderer2.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer2.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer5
        '
        ColumnHeaderRenderer5.Name = "ColumnHeaderRenderer5"
        ColumnHeaderRenderer5.TextRotationAngle = 0
        '
        'RowHeaderRenderer3
        '
        RowHeaderRenderer3.Name = "RowHeaderRenderer3"
        RowHeaderRenderer3.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer6
        '
        ColumnHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer6.Name = "ColumnHeaderRenderer6"
        ColumnHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer6.TextRotationAngle = 0
        '
        'RowHeaderRenderer4
        '
        RowHeaderRenderer4.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer4.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer4.Name = "RowHeaderRenderer4"
        RowHeaderRenderer4.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer4.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer7
        '
        ColumnHeaderRenderer7.Name = "ColumnHeaderRenderer7"
        ColumnHeaderRenderer7.TextRotationAngle = 0
        '
        'RowHeaderRenderer5
        '
        RowHeaderRenderer5.Name = "RowHeaderRenderer5"
        RowHeaderRenderer5.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer8
        '
        ColumnHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer8.Name = "ColumnHeaderRenderer8"
        ColumnHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer8.TextRotationAngle = 0
        '
        'RowHeaderRenderer6
        '
        RowHeaderRenderer6.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer6.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer6.Name = "RowHeaderRenderer6"
        RowHeaderRenderer6.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer6.TextRotationAngle = 0
        '
        'ColumnHeaderRenderer9
        '
        ColumnHeaderRenderer9.Name = "ColumnHeaderRenderer9"
        ColumnHeaderRenderer9.TextRotationAngle = 0
        '
        'RowHeaderRenderer7
        '
        RowHeaderRenderer7.Name = "RowHeaderRenderer7"
        RowHeaderRenderer7.TextRotationAngle = 0
        '
        'TekkinTab
        '
        Me.TekkinTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TekkinTab.Controls.Add(Me.TekkinPage)
        Me.TekkinTab.Controls.Add(Me.ConfigTab)
        Me.TekkinTab.Location = New System.Drawing.Point(13, 13)
        Me.TekkinTab.Name = "TekkinTab"
        Me.TekkinTab.SelectedIndex = 0
        Me.TekkinTab.Size = New System.Drawing.Size(724, 571)
        Me.TekkinTab.TabIndex = 0
        '
        'TekkinPage
        '
        Me.TekkinPage.Controls.Add(Me.FigGroup)
        Me.TekkinPage.Controls.Add(Me.UnitWeightGroup)
        Me.TekkinPage.Controls.Add(Me.TekkinGrid)
        Me.TekkinPage.Controls.Add(Me.CommandTool)
        Me.TekkinPage.Location = New System.Drawing.Point(4, 22)
        Me.TekkinPage.Name = "TekkinPage"
        Me.TekkinPage.Padding = New System.Windows.Forms.Padding(3)
        Me.TekkinPage.Size = New System.Drawing.Size(716, 545)
        Me.TekkinPage.TabIndex = 0
        Me.TekkinPage.Text = "鉄筋質量表"
        Me.TekkinPage.UseVisualStyleBackColor = True
        '
        'FigGroup
        '
        Me.FigGroup.Controls.Add(Me.DelButton)
        Me.FigGroup.Controls.Add(Me.DecideButton)
        Me.FigGroup.Controls.Add(Me.EditButton)
        Me.FigGroup.Controls.Add(Me.FigList)
        Me.FigGroup.Controls.Add(Me.TekiCheck)
        Me.FigGroup.Controls.Add(Me.FigPicture)
        Me.FigGroup.Location = New System.Drawing.Point(265, 360)
        Me.FigGroup.Name = "FigGroup"
        Me.FigGroup.Size = New System.Drawing.Size(445, 179)
        Me.FigGroup.TabIndex = 3
        Me.FigGroup.TabStop = False
        Me.FigGroup.Text = "適用形状図"
        '
        'DelButton
        '
        Me.DelButton.Location = New System.Drawing.Point(394, 15)
        Me.DelButton.Name = "DelButton"
        Me.DelButton.Size = New System.Drawing.Size(45, 23)
        Me.DelButton.TabIndex = 4
        Me.DelButton.Text = "削除"
        Me.DelButton.UseVisualStyleBackColor = True
        '
        'DecideButton
        '
        Me.DecideButton.Location = New System.Drawing.Point(320, 15)
        Me.DecideButton.Name = "DecideButton"
        Me.DecideButton.Size = New System.Drawing.Size(45, 23)
        Me.DecideButton.TabIndex = 3
        Me.DecideButton.Text = "決定"
        Me.DecideButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(269, 15)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(45, 23)
        Me.EditButton.TabIndex = 2
        Me.EditButton.Text = "編集"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'FigList
        '
        Me.FigList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.FigList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FigList.Columns.AddRange(New GrapeCity.Win.Editors.ListColumn() {Me.ListColumn1, Me.ListColumn2})
        Me.FigList.GridLines.HorizontalLines = New GrapeCity.Win.Editors.Line(CType(6, GrapeCity.Win.Editors.LineStyle), System.Drawing.SystemColors.ControlDark)
        ItemTemplate1.AutoItemHeight = False
        ItemTemplate1.Height = 36
        Me.FigList.ItemTemplates.Add(ItemTemplate1)
        Me.FigList.ListHeaderPane.Height = 19
        Me.FigList.Location = New System.Drawing.Point(269, 44)
        Me.FigList.Name = "FigList"
        Me.FigList.ScrollBarMode = GrapeCity.Win.Editors.ScrollBarMode.Normal
        Me.FigList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.FigList.ShowItemImage = True
        Me.FigList.Size = New System.Drawing.Size(170, 129)
        Me.FigList.TabIndex = 5
        '
        'ListColumn1
        '
        Me.ListColumn1.Header.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ListColumn1.Header.Text = "No."
        Me.ListColumn1.Width = 40
        '
        'ListColumn2
        '
        Me.ListColumn2.DataDisplayType = GrapeCity.Win.Editors.DataDisplayType.Image
        Me.ListColumn2.DefaultSubItem.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ListColumn2.Header.ContentAlignment = System.Drawing.ContentAlignment.MiddleCenter
        Me.ListColumn2.Header.Text = "形状"
        Me.ListColumn2.Width = 121
        '
        'TekiCheck
        '
        Me.TekiCheck.AutoSize = True
        Me.TekiCheck.Location = New System.Drawing.Point(6, 19)
        Me.TekiCheck.Name = "TekiCheck"
        Me.TekiCheck.Size = New System.Drawing.Size(177, 16)
        Me.TekiCheck.TabIndex = 0
        Me.TekiCheck.Text = "表示を摘要欄の比率に合わせる"
        Me.TekiCheck.UseVisualStyleBackColor = True
        '
        'FigPicture
        '
        Me.FigPicture.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.FigPicture.Location = New System.Drawing.Point(6, 45)
        Me.FigPicture.Name = "FigPicture"
        Me.FigPicture.Size = New System.Drawing.Size(256, 128)
        Me.FigPicture.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.FigPicture.TabIndex = 0
        Me.FigPicture.TabStop = False
        '
        'UnitWeightGroup
        '
        Me.UnitWeightGroup.Controls.Add(Me.WeightGrid)
        Me.UnitWeightGroup.Controls.Add(Me.WeightSave)
        Me.UnitWeightGroup.Controls.Add(Me.WeightCombo)
        Me.UnitWeightGroup.Location = New System.Drawing.Point(7, 359)
        Me.UnitWeightGroup.Name = "UnitWeightGroup"
        Me.UnitWeightGroup.Size = New System.Drawing.Size(251, 180)
        Me.UnitWeightGroup.TabIndex = 2
        Me.UnitWeightGroup.TabStop = False
        Me.UnitWeightGroup.Text = "単位質量"
        '
        'WeightGrid
        '
        Me.WeightGrid.AccessibleDescription = "WeightGrid, WeightGridSheet, Row 0, Column 0, "
        Me.WeightGrid.AllowUserZoom = False
        Me.WeightGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WeightGrid.EditModePermanent = True
        Me.WeightGrid.EditModeReplace = True
        Me.WeightGrid.FocusRenderer = DefaultFocusIndicatorRenderer3
        Me.WeightGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.WeightGrid.HorizontalScrollBar.Name = ""
        Me.WeightGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer1
        Me.WeightGrid.HorizontalScrollBar.TabIndex = 2
        Me.WeightGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.WeightGrid.Location = New System.Drawing.Point(7, 46)
        Me.WeightGrid.Name = "WeightGrid"
        FilterBarDefault1.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType1.FormatString = ""
        FilterBarDefault1.CellType = FilterBarCellType1
        FilterBarDefault1.ForeColor = System.Drawing.SystemColors.ControlText
        FilterBarDefault1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FilterBarDefault1.NoteIndicatorColor = System.Drawing.Color.Red
        FilterBarDefault1.Renderer = FilterBarCellType1
        FilterBarDefault1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        HeaderDefault1.BackColor = System.Drawing.SystemColors.Control
        HeaderDefault1.ForeColor = System.Drawing.SystemColors.ControlText
        HeaderDefault1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        HeaderDefault1.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnHeaderRenderer10.BackColor = System.Drawing.SystemColors.Control
        ColumnHeaderRenderer10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        ColumnHeaderRenderer10.ForeColor = System.Drawing.SystemColors.ControlText
        ColumnHeaderRenderer10.Name = ""
        ColumnHeaderRenderer10.RightToLeft = System.Windows.Forms.RightToLeft.No
        ColumnHeaderRenderer10.TextRotationAngle = 0
        HeaderDefault1.Renderer = ColumnHeaderRenderer10
        HeaderDefault1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RowHeaderDefault1.BackColor = System.Drawing.SystemColors.Control
        RowHeaderDefault1.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderDefault1.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RowHeaderDefault1.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderRenderer8.BackColor = System.Drawing.SystemColors.Control
        RowHeaderRenderer8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        RowHeaderRenderer8.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderRenderer8.Name = ""
        RowHeaderRenderer8.RightToLeft = System.Windows.Forms.RightToLeft.No
        RowHeaderRenderer8.TextRotationAngle = 0
        RowHeaderDefault1.Renderer = RowHeaderRenderer8
        RowHeaderDefault1.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DataAreaDefault1.BackColor = System.Drawing.SystemColors.Window
        DataAreaDefault1.CellType = GeneralCellType2
        DataAreaDefault1.ForeColor = System.Drawing.SystemColors.WindowText
        DataAreaDefault1.NoteIndicatorColor = System.Drawing.Color.Red
        DataAreaDefault1.Renderer = GeneralCellType2
        Me.WeightGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {FilterBarDefault1, HeaderDefault1, RowHeaderDefault1, DataAreaDefault1})
        Me.WeightGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.WeightGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.WeightGridSheet})
        Me.WeightGrid.Size = New System.Drawing.Size(236, 128)
        HeaderDefault2.BackColor = System.Drawing.SystemColors.Control
        HeaderDefault2.ForeColor = System.Drawing.SystemColors.ControlText
        HeaderDefault2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        HeaderDefault2.NoteIndicatorColor = System.Drawing.Color.Red
        ColumnHeaderRenderer11.Name = ""
        ColumnHeaderRenderer11.TextRotationAngle = 0
        HeaderDefault2.Renderer = ColumnHeaderRenderer11
        HeaderDefault2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CustomSkin2.ColumnFooterDefaultStyle = HeaderDefault2
        CustomSkin2.ColumnHeaderDefaultStyle = HeaderDefault2
        RowHeaderDefault2.BackColor = System.Drawing.SystemColors.Control
        RowHeaderDefault2.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderDefault2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RowHeaderDefault2.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderRenderer9.Name = ""
        RowHeaderRenderer9.TextRotationAngle = 0
        RowHeaderDefault2.Renderer = RowHeaderRenderer9
        RowHeaderDefault2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CustomSkin2.CornerDefaultStyle = RowHeaderDefault2
        DataAreaDefault2.BackColor = System.Drawing.SystemColors.Window
        DataAreaDefault2.CellType = GeneralCellType4
        DataAreaDefault2.ForeColor = System.Drawing.SystemColors.WindowText
        DataAreaDefault2.NoteIndicatorColor = System.Drawing.Color.Red
        DataAreaDefault2.Renderer = GeneralCellType4
        CustomSkin2.DefaultStyle = DataAreaDefault2
        FilterBarDefault2.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType2.FormatString = ""
        FilterBarDefault2.CellType = FilterBarCellType2
        FilterBarDefault2.ForeColor = System.Drawing.SystemColors.ControlText
        FilterBarDefault2.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FilterBarDefault2.NoteIndicatorColor = System.Drawing.Color.Red
        FilterBarDefault2.Renderer = FilterBarCellType2
        FilterBarDefault2.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        CustomSkin2.FilterBarDefaultStyle = FilterBarDefault2
        CustomSkin2.FilterBarHeaderDefaultStyle = RowHeaderDefault2
        CustomSkin2.FocusRenderer = DefaultFocusIndicatorRenderer3
        CustomSkin2.Name = "CustomSkin1"
        CustomSkin2.RowHeaderDefaultStyle = RowHeaderDefault2
        CustomSkin2.ScrollBarRenderer = DefaultScrollBarRenderer2
        CustomSkin2.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.WeightGrid.Skin = CustomSkin2
        Me.WeightGrid.TabIndex = 2
        Me.WeightGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.WeightGrid.VerticalScrollBar.Name = ""
        Me.WeightGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer3
        Me.WeightGrid.VerticalScrollBar.TabIndex = 3
        '
        'WeightGridSheet
        '
        Me.WeightGridSheet.Reset()
        Me.WeightGridSheet.SheetName = "WeightGridSheet"
        Me.WeightGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.WeightGridSheet.ColumnCount = 2
        Me.WeightGridSheet.RowCount = 10
        Me.WeightGridSheet.ColumnFooter.Columns.Default.Resizable = False
        Me.WeightGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.WeightGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.WeightGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "単位質量 (kg)"
        Me.WeightGridSheet.ColumnHeader.Cells.Get(0, 1).Value = "合計質量 (kg)"
        Me.WeightGridSheet.ColumnHeader.Columns.Default.Resizable = False
        Me.WeightGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.WeightGridSheet.Columns.Default.Resizable = False
        NumberCellType1.DecimalPlaces = 3
        NumberCellType1.MaximumValue = 999.999
        NumberCellType1.MinimumValue = 0.001
        Me.WeightGridSheet.Columns.Get(0).CellType = NumberCellType1
        Me.WeightGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.WeightGridSheet.Columns.Get(0).Label = "単位質量 (kg)"
        Me.WeightGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.WeightGridSheet.Columns.Get(0).Width = 81.0!
        NumberCellType3.DecimalPlaces = 3
        Me.WeightGridSheet.Columns.Get(1).CellType = NumberCellType3
        Me.WeightGridSheet.Columns.Get(1).Label = "合計質量 (kg)"
        Me.WeightGridSheet.Columns.Get(1).Locked = True
        Me.WeightGridSheet.Columns.Get(1).Width = 101.0!
        Me.WeightGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.WeightGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.WeightGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.WeightGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.WeightGridSheet.RowHeader.Rows.Default.Resizable = False
        Me.WeightGridSheet.Rows.Default.Resizable = False
        Me.WeightGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.WeightGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.WeightGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'WeightSave
        '
        Me.WeightSave.Location = New System.Drawing.Point(198, 16)
        Me.WeightSave.Name = "WeightSave"
        Me.WeightSave.Size = New System.Drawing.Size(45, 23)
        Me.WeightSave.TabIndex = 1
        Me.WeightSave.Text = "登録"
        Me.WeightSave.UseVisualStyleBackColor = True
        '
        'WeightCombo
        '
        Me.WeightCombo.FormattingEnabled = True
        Me.WeightCombo.Location = New System.Drawing.Point(7, 18)
        Me.WeightCombo.Name = "WeightCombo"
        Me.WeightCombo.Size = New System.Drawing.Size(121, 20)
        Me.WeightCombo.TabIndex = 0
        '
        'TekkinGrid
        '
        Me.TekkinGrid.AccessibleDescription = "TekkinGrid, TekkinGridSheet, Row 0, Column 0, "
        Me.TekkinGrid.AllowUserZoom = False
        Me.TekkinGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TekkinGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TekkinGrid.EditModePermanent = True
        Me.TekkinGrid.EditModeReplace = True
        Me.TekkinGrid.FocusRenderer = DefaultFocusIndicatorRenderer4
        Me.TekkinGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.TekkinGrid.HorizontalScrollBar.Name = ""
        Me.TekkinGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer4
        Me.TekkinGrid.HorizontalScrollBar.TabIndex = 0
        Me.TekkinGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.TekkinGrid.Location = New System.Drawing.Point(6, 31)
        Me.TekkinGrid.Name = "TekkinGrid"
        FilterBarDefault3.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType3.FormatString = ""
        FilterBarDefault3.CellType = FilterBarCellType3
        FilterBarDefault3.ForeColor = System.Drawing.SystemColors.ControlText
        FilterBarDefault3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FilterBarDefault3.NoteIndicatorColor = System.Drawing.Color.Red
        FilterBarDefault3.Renderer = FilterBarCellType3
        FilterBarDefault3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        HeaderDefault3.BackColor = System.Drawing.SystemColors.Control
        HeaderDefault3.ForeColor = System.Drawing.SystemColors.ControlText
        HeaderDefault3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        HeaderDefault3.NoteIndicatorColor = System.Drawing.Color.Red
        HeaderDefault3.Renderer = ColumnHeaderRenderer9
        HeaderDefault3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RowHeaderDefault3.BackColor = System.Drawing.SystemColors.Control
        RowHeaderDefault3.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderDefault3.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RowHeaderDefault3.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderDefault3.Renderer = RowHeaderRenderer7
        RowHeaderDefault3.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DataAreaDefault3.BackColor = System.Drawing.SystemColors.Window
        DataAreaDefault3.CellType = GeneralCellType6
        DataAreaDefault3.ForeColor = System.Drawing.SystemColors.WindowText
        DataAreaDefault3.NoteIndicatorColor = System.Drawing.Color.Red
        DataAreaDefault3.Renderer = GeneralCellType6
        Me.TekkinGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {FilterBarDefault3, HeaderDefault3, RowHeaderDefault3, DataAreaDefault3})
        Me.TekkinGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.TekkinGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.TekkinGridSheet})
        Me.TekkinGrid.Size = New System.Drawing.Size(704, 322)
        CustomSkin1.ColumnFooterDefaultStyle = HeaderDefault3
        CustomSkin1.ColumnHeaderDefaultStyle = HeaderDefault3
        CustomSkin1.CornerDefaultStyle = RowHeaderDefault3
        CustomSkin1.DefaultStyle = DataAreaDefault3
        CustomSkin1.FilterBarDefaultStyle = FilterBarDefault3
        CustomSkin1.FilterBarHeaderDefaultStyle = RowHeaderDefault3
        CustomSkin1.FocusRenderer = DefaultFocusIndicatorRenderer4
        CustomSkin1.Name = "CustomSkin1"
        CustomSkin1.RowHeaderDefaultStyle = RowHeaderDefault3
        CustomSkin1.ScrollBarRenderer = DefaultScrollBarRenderer5
        CustomSkin1.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.TekkinGrid.Skin = CustomSkin1
        Me.TekkinGrid.TabIndex = 1
        Me.TekkinGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.TekkinGrid.VerticalScrollBar.Name = ""
        Me.TekkinGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer6
        Me.TekkinGrid.VerticalScrollBar.TabIndex = 7
        '
        'TekkinGridSheet
        '
        Me.TekkinGridSheet.Reset()
        Me.TekkinGridSheet.SheetName = "TekkinGridSheet"
        Me.TekkinGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.TekkinGridSheet.ColumnCount = 10
        Me.TekkinGridSheet.RowCount = 5
        Me.TekkinGridSheet.ColumnFooter.Columns.Default.Resizable = False
        Me.TekkinGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.TekkinGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "属性"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 1).Value = "種別"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 2).Value = "径"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 3).Value = "長さ (mm)"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 4).Value = "本数"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 5).Value = "単位質量 (kg)"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 6).Value = "質量/本 (kg)"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 7).Value = "質量 (kg)"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 8).Value = "形状比"
        Me.TekkinGridSheet.ColumnHeader.Cells.Get(0, 9).Value = "平均長"
        Me.TekkinGridSheet.ColumnHeader.Columns.Default.Resizable = False
        Me.TekkinGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.TekkinGridSheet.ColumnHeader.Rows.Get(0).Height = 34.0!
        Me.TekkinGridSheet.Columns.Default.Resizable = False
        NumberCellType5.DecimalPlaces = 0
        NumberCellType5.MaximumValue = 8999
        NumberCellType5.MinimumValue = 1
        Me.TekkinGridSheet.Columns.Get(0).CellType = NumberCellType5
        Me.TekkinGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(0).Label = "属性"
        Me.TekkinGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(0).Width = 50.0!
        TextCellType1.MaxLength = 15
        Me.TekkinGridSheet.Columns.Get(1).CellType = TextCellType1
        Me.TekkinGridSheet.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.TekkinGridSheet.Columns.Get(1).Label = "種別"
        Me.TekkinGridSheet.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(1).Width = 100.0!
        NumberCellType6.DecimalPlaces = 0
        NumberCellType6.MaximumValue = 51
        NumberCellType6.MinimumValue = 1
        Me.TekkinGridSheet.Columns.Get(2).CellType = NumberCellType6
        Me.TekkinGridSheet.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(2).Label = "径"
        Me.TekkinGridSheet.Columns.Get(2).Tag = "径"
        Me.TekkinGridSheet.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(2).Width = 50.0!
        NumberCellType7.DecimalPlaces = 0
        NumberCellType7.MaximumValue = 99999
        NumberCellType7.MinimumValue = 1
        Me.TekkinGridSheet.Columns.Get(3).CellType = NumberCellType7
        Me.TekkinGridSheet.Columns.Get(3).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(3).Label = "長さ (mm)"
        Me.TekkinGridSheet.Columns.Get(3).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        NumberCellType8.DecimalPlaces = 0
        NumberCellType8.MaximumValue = 999
        NumberCellType8.MinimumValue = 1
        Me.TekkinGridSheet.Columns.Get(4).CellType = NumberCellType8
        Me.TekkinGridSheet.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(4).Label = "本数"
        Me.TekkinGridSheet.Columns.Get(4).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(4).Width = 50.0!
        NumberCellType9.DecimalPlaces = 3
        NumberCellType9.MaximumValue = 999.999
        NumberCellType9.MinimumValue = 0.001
        Me.TekkinGridSheet.Columns.Get(5).CellType = NumberCellType9
        Me.TekkinGridSheet.Columns.Get(5).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(5).Label = "単位質量 (kg)"
        Me.TekkinGridSheet.Columns.Get(5).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(5).Width = 80.0!
        NumberCellType10.DecimalPlaces = 3
        NumberCellType10.MaximumValue = 999.999
        NumberCellType10.MinimumValue = 0.001
        Me.TekkinGridSheet.Columns.Get(6).CellType = NumberCellType10
        Me.TekkinGridSheet.Columns.Get(6).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(6).Label = "質量/本 (kg)"
        Me.TekkinGridSheet.Columns.Get(6).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(6).Width = 80.0!
        NumberCellType11.DecimalPlaces = 3
        NumberCellType11.MaximumValue = 99999.999
        NumberCellType11.MinimumValue = 1
        Me.TekkinGridSheet.Columns.Get(7).CellType = NumberCellType11
        Me.TekkinGridSheet.Columns.Get(7).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(7).Label = "質量 (kg)"
        Me.TekkinGridSheet.Columns.Get(7).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(7).Width = 80.0!
        NumberCellType12.DecimalPlaces = 2
        NumberCellType12.MaximumValue = 99.99
        NumberCellType12.MinimumValue = 0.01
        Me.TekkinGridSheet.Columns.Get(8).CellType = NumberCellType12
        Me.TekkinGridSheet.Columns.Get(8).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.TekkinGridSheet.Columns.Get(8).Label = "形状比"
        Me.TekkinGridSheet.Columns.Get(8).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(8).Width = 50.0!
        Me.TekkinGridSheet.Columns.Get(9).CellType = CheckBoxCellType1
        Me.TekkinGridSheet.Columns.Get(9).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(9).Label = "平均長"
        Me.TekkinGridSheet.Columns.Get(9).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.TekkinGridSheet.Columns.Get(9).Width = 50.0!
        Me.TekkinGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.TekkinGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.TekkinGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.TekkinGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.TekkinGridSheet.RowHeader.Rows.Default.Resizable = False
        Me.TekkinGridSheet.Rows.Default.Resizable = False
        Me.TekkinGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.TekkinGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.TekkinGridSheet.ShowRowSelector = True
        Me.TekkinGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CommandTool
        '
        Me.CommandTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListWidthLabel, Me.ListWidth, Me.ToolStripSeparator1, Me.SelectRowButton, Me.DeleteRowButton, Me.InsertRowButton, Me.ClearRowButton, Me.CopyRowButton, Me.PasteRowButton, Me.ToolStripSeparator2, Me.RecalcButton, Me.SortButton, Me.PrintPreviewButton, Me.PrintButton, Me.ToolStripSeparator3})
        Me.CommandTool.Location = New System.Drawing.Point(3, 3)
        Me.CommandTool.Name = "CommandTool"
        Me.CommandTool.Size = New System.Drawing.Size(710, 25)
        Me.CommandTool.TabIndex = 0
        Me.CommandTool.Text = "コマンド"
        '
        'ListWidthLabel
        '
        Me.ListWidthLabel.Name = "ListWidthLabel"
        Me.ListWidthLabel.Size = New System.Drawing.Size(118, 22)
        Me.ListWidthLabel.Text = "鉄筋質量表幅 (mm)"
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
        'SelectRowButton
        '
        Me.SelectRowButton.CheckOnClick = True
        Me.SelectRowButton.Image = My.Resources.Resources.tekkin_select_row
        Me.SelectRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectRowButton.Name = "SelectRowButton"
        Me.SelectRowButton.Size = New System.Drawing.Size(52, 22)
        Me.SelectRowButton.Text = "選択"
        '
        'DeleteRowButton
        '
        Me.DeleteRowButton.Enabled = False
        Me.DeleteRowButton.Image = My.Resources.Resources.tekkin_delete_row
        Me.DeleteRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DeleteRowButton.Name = "DeleteRowButton"
        Me.DeleteRowButton.Size = New System.Drawing.Size(52, 22)
        Me.DeleteRowButton.Text = "削除"
        '
        'InsertRowButton
        '
        Me.InsertRowButton.Enabled = False
        Me.InsertRowButton.Image = My.Resources.Resources.tekkin_insert_row
        Me.InsertRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.InsertRowButton.Name = "InsertRowButton"
        Me.InsertRowButton.Size = New System.Drawing.Size(52, 22)
        Me.InsertRowButton.Text = "挿入"
        '
        'ClearRowButton
        '
        Me.ClearRowButton.Enabled = False
        Me.ClearRowButton.Image = My.Resources.Resources.tekkin_erase_row
        Me.ClearRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ClearRowButton.Name = "ClearRowButton"
        Me.ClearRowButton.Size = New System.Drawing.Size(64, 22)
        Me.ClearRowButton.Text = "クリア"
        '
        'CopyRowButton
        '
        Me.CopyRowButton.Enabled = False
        Me.CopyRowButton.Image = My.Resources.Resources.tekkin_copy_row
        Me.CopyRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.CopyRowButton.Name = "CopyRowButton"
        Me.CopyRowButton.Size = New System.Drawing.Size(52, 22)
        Me.CopyRowButton.Text = "複写"
        '
        'PasteRowButton
        '
        Me.PasteRowButton.Enabled = False
        Me.PasteRowButton.Image = My.Resources.Resources.tekkin_paste_row
        Me.PasteRowButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.PasteRowButton.Name = "PasteRowButton"
        Me.PasteRowButton.Size = New System.Drawing.Size(52, 22)
        Me.PasteRowButton.Text = "貼付"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'RecalcButton
        '
        Me.RecalcButton.Image = My.Resources.Resources.tekkin_recalc
        Me.RecalcButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RecalcButton.Name = "RecalcButton"
        Me.RecalcButton.Size = New System.Drawing.Size(64, 22)
        Me.RecalcButton.Text = "再計算"
        '
        'SortButton
        '
        Me.SortButton.Image = My.Resources.Resources.tekkin_sort
        Me.SortButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SortButton.Name = "SortButton"
        Me.SortButton.Size = New System.Drawing.Size(64, 22)
        Me.SortButton.Text = "表並替"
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
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ConfigTab
        '
        Me.ConfigTab.Controls.Add(Me.SaveButton)
        Me.ConfigTab.Controls.Add(Me.EtcGroup)
        Me.ConfigTab.Controls.Add(Me.CharacterGroup)
        Me.ConfigTab.Controls.Add(Me.LineCountGroup)
        Me.ConfigTab.Controls.Add(Me.HeightGroup)
        Me.ConfigTab.Controls.Add(Me.TotalWeightConfigGroup)
        Me.ConfigTab.Controls.Add(Me.UnitWeightConfigGroup)
        Me.ConfigTab.Controls.Add(Me.GroupBox1)
        Me.ConfigTab.Controls.Add(Me.ItemGroup)
        Me.ConfigTab.Controls.Add(Me.Title)
        Me.ConfigTab.Controls.Add(Me.TitleLabel)
        Me.ConfigTab.Location = New System.Drawing.Point(4, 22)
        Me.ConfigTab.Name = "ConfigTab"
        Me.ConfigTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ConfigTab.Size = New System.Drawing.Size(716, 545)
        Me.ConfigTab.TabIndex = 1
        Me.ConfigTab.Text = "鉄筋質量表設定"
        Me.ConfigTab.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(633, 7)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 10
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
        Me.EtcGroup.Location = New System.Drawing.Point(448, 443)
        Me.EtcGroup.Name = "EtcGroup"
        Me.EtcGroup.Size = New System.Drawing.Size(261, 94)
        Me.EtcGroup.TabIndex = 9
        Me.EtcGroup.TabStop = False
        Me.EtcGroup.Text = "その他"
        '
        'ColCombo6
        '
        Me.ColCombo6.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo6.FormattingEnabled = True
        Me.ColCombo6.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo6.Location = New System.Drawing.Point(185, 67)
        Me.ColCombo6.Name = "ColCombo6"
        Me.ColCombo6.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo6.TabIndex = 31
        '
        'ColCombo5
        '
        Me.ColCombo5.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo5.FormattingEnabled = True
        Me.ColCombo5.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo5.Location = New System.Drawing.Point(185, 41)
        Me.ColCombo5.Name = "ColCombo5"
        Me.ColCombo5.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo5.TabIndex = 30
        '
        'ColCombo4
        '
        Me.ColCombo4.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo4.FormattingEnabled = True
        Me.ColCombo4.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo4.Location = New System.Drawing.Point(185, 15)
        Me.ColCombo4.Name = "ColCombo4"
        Me.ColCombo4.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo4.TabIndex = 29
        '
        'ColText6Label2
        '
        Me.ColText6Label2.AutoSize = True
        Me.ColText6Label2.Location = New System.Drawing.Point(88, 71)
        Me.ColText6Label2.Name = "ColText6Label2"
        Me.ColText6Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText6Label2.TabIndex = 26
        Me.ColText6Label2.Text = "ペン番号"
        '
        'ColText5Label2
        '
        Me.ColText5Label2.AutoSize = True
        Me.ColText5Label2.Location = New System.Drawing.Point(88, 45)
        Me.ColText5Label2.Name = "ColText5Label2"
        Me.ColText5Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText5Label2.TabIndex = 25
        Me.ColText5Label2.Text = "ペン番号"
        '
        'ColText4Label2
        '
        Me.ColText4Label2.AutoSize = True
        Me.ColText4Label2.Location = New System.Drawing.Point(88, 19)
        Me.ColText4Label2.Name = "ColText4Label2"
        Me.ColText4Label2.Size = New System.Drawing.Size(48, 12)
        Me.ColText4Label2.TabIndex = 24
        Me.ColText4Label2.Text = "ペン番号"
        '
        'ColText6Label1
        '
        Me.ColText6Label1.AutoSize = True
        Me.ColText6Label1.Location = New System.Drawing.Point(32, 71)
        Me.ColText6Label1.Name = "ColText6Label1"
        Me.ColText6Label1.Size = New System.Drawing.Size(41, 12)
        Me.ColText6Label1.TabIndex = 5
        Me.ColText6Label1.Text = "形状図"
        '
        'ColText5Label1
        '
        Me.ColText5Label1.AutoSize = True
        Me.ColText5Label1.Location = New System.Drawing.Point(32, 45)
        Me.ColText5Label1.Name = "ColText5Label1"
        Me.ColText5Label1.Size = New System.Drawing.Size(41, 12)
        Me.ColText5Label1.TabIndex = 3
        Me.ColText5Label1.Text = "表罫線"
        '
        'ColText4Label1
        '
        Me.ColText4Label1.AutoSize = True
        Me.ColText4Label1.Location = New System.Drawing.Point(32, 19)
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
        Me.CharacterGroup.Controls.Add(Me.TextInp10Label1)
        Me.CharacterGroup.Controls.Add(Me.ColText3Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp10)
        Me.CharacterGroup.Controls.Add(Me.TextInp10Label2)
        Me.CharacterGroup.Controls.Add(Me.TextInp9Label1)
        Me.CharacterGroup.Controls.Add(Me.ColText2Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp9)
        Me.CharacterGroup.Controls.Add(Me.TextInp9Label2)
        Me.CharacterGroup.Controls.Add(Me.TextInp8Label1)
        Me.CharacterGroup.Controls.Add(Me.TextInp7Label2)
        Me.CharacterGroup.Controls.Add(Me.ColText1Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp8)
        Me.CharacterGroup.Controls.Add(Me.TextInp8Label2)
        Me.CharacterGroup.Controls.Add(Me.ColText0Label)
        Me.CharacterGroup.Controls.Add(Me.TextInp7)
        Me.CharacterGroup.Controls.Add(Me.TextInp7Label1)
        Me.CharacterGroup.Location = New System.Drawing.Point(448, 210)
        Me.CharacterGroup.Name = "CharacterGroup"
        Me.CharacterGroup.Size = New System.Drawing.Size(261, 227)
        Me.CharacterGroup.TabIndex = 8
        Me.CharacterGroup.TabStop = False
        Me.CharacterGroup.Text = "文字"
        '
        'ColCombo3
        '
        Me.ColCombo3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo3.FormattingEnabled = True
        Me.ColCombo3.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo3.Location = New System.Drawing.Point(185, 200)
        Me.ColCombo3.Name = "ColCombo3"
        Me.ColCombo3.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo3.TabIndex = 19
        '
        'ColCombo2
        '
        Me.ColCombo2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo2.FormattingEnabled = True
        Me.ColCombo2.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo2.Location = New System.Drawing.Point(185, 148)
        Me.ColCombo2.Name = "ColCombo2"
        Me.ColCombo2.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo2.TabIndex = 14
        '
        'ColCombo1
        '
        Me.ColCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo1.FormattingEnabled = True
        Me.ColCombo1.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo1.Location = New System.Drawing.Point(185, 96)
        Me.ColCombo1.Name = "ColCombo1"
        Me.ColCombo1.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo1.TabIndex = 9
        '
        'ColCombo0
        '
        Me.ColCombo0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ColCombo0.FormattingEnabled = True
        Me.ColCombo0.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"})
        Me.ColCombo0.Location = New System.Drawing.Point(185, 44)
        Me.ColCombo0.Name = "ColCombo0"
        Me.ColCombo0.Size = New System.Drawing.Size(40, 20)
        Me.ColCombo0.TabIndex = 4
        '
        'TextInp10Label1
        '
        Me.TextInp10Label1.AutoSize = True
        Me.TextInp10Label1.Location = New System.Drawing.Point(32, 178)
        Me.TextInp10Label1.Name = "TextInp10Label1"
        Me.TextInp10Label1.Size = New System.Drawing.Size(41, 12)
        Me.TextInp10Label1.TabIndex = 15
        Me.TextInp10Label1.Text = "表数字"
        '
        'ColText3Label
        '
        Me.ColText3Label.AutoSize = True
        Me.ColText3Label.Location = New System.Drawing.Point(88, 204)
        Me.ColText3Label.Name = "ColText3Label"
        Me.ColText3Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText3Label.TabIndex = 18
        Me.ColText3Label.Text = "ペン番号"
        '
        'TextInp10
        '
        Me.TextInp10.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp10.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp10.Fields.DecimalPart.MinDigits = 1
        Me.TextInp10.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp10.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp10.Fields.IntegerPart.MinDigits = 1
        Me.TextInp10.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp10.Location = New System.Drawing.Point(185, 174)
        Me.TextInp10.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp10.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp10.Name = "TextInp10"
        Me.GcShortcut1.SetShortcuts(Me.TextInp10, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp10, Object), CType(Me.TextInp10, Object), CType(Me.TextInp10, Object), CType(Me.TextInp10, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp10.Size = New System.Drawing.Size(40, 20)
        Me.TextInp10.TabIndex = 17
        Me.TextInp10.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp10Label2
        '
        Me.TextInp10Label2.AutoSize = True
        Me.TextInp10Label2.Location = New System.Drawing.Point(88, 178)
        Me.TextInp10Label2.Name = "TextInp10Label2"
        Me.TextInp10Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp10Label2.TabIndex = 16
        Me.TextInp10Label2.Text = "文字サイズ (mm)"
        '
        'TextInp9Label1
        '
        Me.TextInp9Label1.AutoSize = True
        Me.TextInp9Label1.Location = New System.Drawing.Point(32, 126)
        Me.TextInp9Label1.Name = "TextInp9Label1"
        Me.TextInp9Label1.Size = New System.Drawing.Size(53, 12)
        Me.TextInp9Label1.TabIndex = 10
        Me.TextInp9Label1.Text = "項目下段"
        '
        'ColText2Label
        '
        Me.ColText2Label.AutoSize = True
        Me.ColText2Label.Location = New System.Drawing.Point(88, 152)
        Me.ColText2Label.Name = "ColText2Label"
        Me.ColText2Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText2Label.TabIndex = 13
        Me.ColText2Label.Text = "ペン番号"
        '
        'TextInp9
        '
        Me.TextInp9.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp9.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp9.Fields.DecimalPart.MinDigits = 1
        Me.TextInp9.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp9.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp9.Fields.IntegerPart.MinDigits = 1
        Me.TextInp9.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp9.Location = New System.Drawing.Point(185, 122)
        Me.TextInp9.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp9.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp9.Name = "TextInp9"
        Me.GcShortcut1.SetShortcuts(Me.TextInp9, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp9, Object), CType(Me.TextInp9, Object), CType(Me.TextInp9, Object), CType(Me.TextInp9, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp9.Size = New System.Drawing.Size(40, 20)
        Me.TextInp9.TabIndex = 12
        Me.TextInp9.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp9Label2
        '
        Me.TextInp9Label2.AutoSize = True
        Me.TextInp9Label2.Location = New System.Drawing.Point(88, 126)
        Me.TextInp9Label2.Name = "TextInp9Label2"
        Me.TextInp9Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp9Label2.TabIndex = 11
        Me.TextInp9Label2.Text = "文字サイズ (mm)"
        '
        'TextInp8Label1
        '
        Me.TextInp8Label1.AutoSize = True
        Me.TextInp8Label1.Location = New System.Drawing.Point(32, 74)
        Me.TextInp8Label1.Name = "TextInp8Label1"
        Me.TextInp8Label1.Size = New System.Drawing.Size(53, 12)
        Me.TextInp8Label1.TabIndex = 5
        Me.TextInp8Label1.Text = "項目上段"
        '
        'TextInp7Label2
        '
        Me.TextInp7Label2.AutoSize = True
        Me.TextInp7Label2.Location = New System.Drawing.Point(88, 22)
        Me.TextInp7Label2.Name = "TextInp7Label2"
        Me.TextInp7Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp7Label2.TabIndex = 1
        Me.TextInp7Label2.Text = "文字サイズ (mm)"
        '
        'ColText1Label
        '
        Me.ColText1Label.AutoSize = True
        Me.ColText1Label.Location = New System.Drawing.Point(88, 100)
        Me.ColText1Label.Name = "ColText1Label"
        Me.ColText1Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText1Label.TabIndex = 8
        Me.ColText1Label.Text = "ペン番号"
        '
        'TextInp8
        '
        Me.TextInp8.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp8.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp8.Fields.DecimalPart.MinDigits = 1
        Me.TextInp8.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp8.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp8.Fields.IntegerPart.MinDigits = 1
        Me.TextInp8.Fields.SignPrefix.NegativePattern = ""
        Me.TextInp8.Location = New System.Drawing.Point(185, 70)
        Me.TextInp8.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp8.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp8.Name = "TextInp8"
        Me.GcShortcut1.SetShortcuts(Me.TextInp8, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp8, Object), CType(Me.TextInp8, Object), CType(Me.TextInp8, Object), CType(Me.TextInp8, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp8.Size = New System.Drawing.Size(40, 20)
        Me.TextInp8.TabIndex = 7
        Me.TextInp8.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp8Label2
        '
        Me.TextInp8Label2.AutoSize = True
        Me.TextInp8Label2.Location = New System.Drawing.Point(88, 74)
        Me.TextInp8Label2.Name = "TextInp8Label2"
        Me.TextInp8Label2.Size = New System.Drawing.Size(88, 12)
        Me.TextInp8Label2.TabIndex = 6
        Me.TextInp8Label2.Text = "文字サイズ (mm)"
        '
        'ColText0Label
        '
        Me.ColText0Label.AutoSize = True
        Me.ColText0Label.Location = New System.Drawing.Point(88, 48)
        Me.ColText0Label.Name = "ColText0Label"
        Me.ColText0Label.Size = New System.Drawing.Size(48, 12)
        Me.ColText0Label.TabIndex = 3
        Me.ColText0Label.Text = "ペン番号"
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
        Me.TextInp7.Location = New System.Drawing.Point(185, 18)
        Me.TextInp7.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp7.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp7.Name = "TextInp7"
        Me.GcShortcut1.SetShortcuts(Me.TextInp7, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp7, Object), CType(Me.TextInp7, Object), CType(Me.TextInp7, Object), CType(Me.TextInp7, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp7.Size = New System.Drawing.Size(40, 20)
        Me.TextInp7.TabIndex = 2
        Me.TextInp7.Value = New Decimal(New Integer() {100, 0, 0, 65536})
        '
        'TextInp7Label1
        '
        Me.TextInp7Label1.AutoSize = True
        Me.TextInp7Label1.Location = New System.Drawing.Point(32, 22)
        Me.TextInp7Label1.Name = "TextInp7Label1"
        Me.TextInp7Label1.Size = New System.Drawing.Size(52, 12)
        Me.TextInp7Label1.TabIndex = 0
        Me.TextInp7Label1.Text = "表タイトル"
        '
        'LineCountGroup
        '
        Me.LineCountGroup.Controls.Add(Me.TextInp6)
        Me.LineCountGroup.Controls.Add(Me.TextInp6Label)
        Me.LineCountGroup.Controls.Add(Me.TextInp5)
        Me.LineCountGroup.Controls.Add(Me.TextInp5Label)
        Me.LineCountGroup.Location = New System.Drawing.Point(448, 133)
        Me.LineCountGroup.Name = "LineCountGroup"
        Me.LineCountGroup.Size = New System.Drawing.Size(261, 71)
        Me.LineCountGroup.TabIndex = 7
        Me.LineCountGroup.TabStop = False
        Me.LineCountGroup.Text = "行数"
        '
        'TextInp6
        '
        Me.TextInp6.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp6.Fields.IntegerPart.MinDigits = 1
        Me.TextInp6.Location = New System.Drawing.Point(185, 44)
        Me.TextInp6.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.TextInp6.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TextInp6.Name = "TextInp6"
        Me.GcShortcut1.SetShortcuts(Me.TextInp6, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp6, Object), CType(Me.TextInp6, Object), CType(Me.TextInp6, Object), CType(Me.TextInp6, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp6.Size = New System.Drawing.Size(40, 20)
        Me.TextInp6.TabIndex = 9
        '
        'TextInp6Label
        '
        Me.TextInp6Label.AutoSize = True
        Me.TextInp6Label.Location = New System.Drawing.Point(32, 48)
        Me.TextInp6Label.Name = "TextInp6Label"
        Me.TextInp6Label.Size = New System.Drawing.Size(65, 12)
        Me.TextInp6Label.TabIndex = 8
        Me.TextInp6Label.Text = "種別間行数"
        '
        'TextInp5
        '
        Me.TextInp5.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp5.Fields.IntegerPart.MinDigits = 1
        Me.TextInp5.Location = New System.Drawing.Point(185, 18)
        Me.TextInp5.MaxValue = New Decimal(New Integer() {99, 0, 0, 0})
        Me.TextInp5.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TextInp5.Name = "TextInp5"
        Me.GcShortcut1.SetShortcuts(Me.TextInp5, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp5, Object), CType(Me.TextInp5, Object), CType(Me.TextInp5, Object), CType(Me.TextInp5, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp5.Size = New System.Drawing.Size(40, 20)
        Me.TextInp5.TabIndex = 7
        '
        'TextInp5Label
        '
        Me.TextInp5Label.AutoSize = True
        Me.TextInp5Label.Location = New System.Drawing.Point(32, 22)
        Me.TextInp5Label.Name = "TextInp5Label"
        Me.TextInp5Label.Size = New System.Drawing.Size(65, 12)
        Me.TextInp5Label.TabIndex = 0
        Me.TextInp5Label.Text = "下段空行数"
        '
        'HeightGroup
        '
        Me.HeightGroup.Controls.Add(Me.TextInp4)
        Me.HeightGroup.Controls.Add(Me.TextInp4Label)
        Me.HeightGroup.Controls.Add(Me.TextInp3)
        Me.HeightGroup.Controls.Add(Me.TextInp3Label)
        Me.HeightGroup.Controls.Add(Me.TextInp2)
        Me.HeightGroup.Controls.Add(Me.TextInp2Label)
        Me.HeightGroup.Location = New System.Drawing.Point(448, 33)
        Me.HeightGroup.Name = "HeightGroup"
        Me.HeightGroup.Size = New System.Drawing.Size(261, 94)
        Me.HeightGroup.TabIndex = 6
        Me.HeightGroup.TabStop = False
        Me.HeightGroup.Text = "高さ"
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
        Me.TextInp4.Location = New System.Drawing.Point(185, 67)
        Me.TextInp4.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp4.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp4.Name = "TextInp4"
        Me.GcShortcut1.SetShortcuts(Me.TextInp4, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp4, Object), CType(Me.TextInp4, Object), CType(Me.TextInp4, Object), CType(Me.TextInp4, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp4.Size = New System.Drawing.Size(40, 20)
        Me.TextInp4.TabIndex = 6
        Me.TextInp4.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp4Label
        '
        Me.TextInp4Label.AutoSize = True
        Me.TextInp4Label.Location = New System.Drawing.Point(32, 71)
        Me.TextInp4Label.Name = "TextInp4Label"
        Me.TextInp4Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp4Label.TabIndex = 5
        Me.TextInp4Label.Text = "数量行の高さ (mm)"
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
        Me.TextInp3.Location = New System.Drawing.Point(185, 41)
        Me.TextInp3.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp3.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp3.Name = "TextInp3"
        Me.GcShortcut1.SetShortcuts(Me.TextInp3, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp3, Object), CType(Me.TextInp3, Object), CType(Me.TextInp3, Object), CType(Me.TextInp3, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp3.Size = New System.Drawing.Size(40, 20)
        Me.TextInp3.TabIndex = 4
        Me.TextInp3.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp3Label
        '
        Me.TextInp3Label.AutoSize = True
        Me.TextInp3Label.Location = New System.Drawing.Point(32, 45)
        Me.TextInp3Label.Name = "TextInp3Label"
        Me.TextInp3Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp3Label.TabIndex = 3
        Me.TextInp3Label.Text = "項目行の高さ (mm)"
        '
        'TextInp2
        '
        Me.TextInp2.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp2.Fields.DecimalPart.MaxDigits = 1
        Me.TextInp2.Fields.DecimalPart.MinDigits = 1
        Me.TextInp2.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.TextInp2.Fields.IntegerPart.MaxDigits = 3
        Me.TextInp2.Fields.IntegerPart.MinDigits = 1
        Me.TextInp2.Location = New System.Drawing.Point(185, 15)
        Me.TextInp2.MaxValue = New Decimal(New Integer() {9999, 0, 0, 65536})
        Me.TextInp2.MinValue = New Decimal(New Integer() {1, 0, 0, 65536})
        Me.TextInp2.Name = "TextInp2"
        Me.GcShortcut1.SetShortcuts(Me.TextInp2, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp2, Object), CType(Me.TextInp2, Object), CType(Me.TextInp2, Object), CType(Me.TextInp2, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp2.Size = New System.Drawing.Size(40, 20)
        Me.TextInp2.TabIndex = 2
        Me.TextInp2.Value = New Decimal(New Integer() {1500, 0, 0, 65536})
        '
        'TextInp2Label
        '
        Me.TextInp2Label.AutoSize = True
        Me.TextInp2Label.Location = New System.Drawing.Point(32, 19)
        Me.TextInp2Label.Name = "TextInp2Label"
        Me.TextInp2Label.Size = New System.Drawing.Size(101, 12)
        Me.TextInp2Label.TabIndex = 0
        Me.TextInp2Label.Text = "表の最大高さ (mm)"
        '
        'TotalWeightConfigGroup
        '
        Me.TotalWeightConfigGroup.Controls.Add(Me.TotalWeightRoundGroup)
        Me.TotalWeightConfigGroup.Controls.Add(Me.KetaCheck)
        Me.TotalWeightConfigGroup.Controls.Add(Me.TextInp1)
        Me.TotalWeightConfigGroup.Controls.Add(Me.TextInp1Label)
        Me.TotalWeightConfigGroup.Location = New System.Drawing.Point(8, 429)
        Me.TotalWeightConfigGroup.Name = "TotalWeightConfigGroup"
        Me.TotalWeightConfigGroup.Size = New System.Drawing.Size(434, 108)
        Me.TotalWeightConfigGroup.TabIndex = 5
        Me.TotalWeightConfigGroup.TabStop = False
        Me.TotalWeightConfigGroup.Text = "合計質量の集計方法"
        '
        'TotalWeightRoundGroup
        '
        Me.TotalWeightRoundGroup.Controls.Add(Me.KetaOpt2_4)
        Me.TotalWeightRoundGroup.Controls.Add(Me.KetaOpt2_3)
        Me.TotalWeightRoundGroup.Controls.Add(Me.KetaOpt2_2)
        Me.TotalWeightRoundGroup.Controls.Add(Me.KetaOpt2_1)
        Me.TotalWeightRoundGroup.Location = New System.Drawing.Point(6, 45)
        Me.TotalWeightRoundGroup.Name = "TotalWeightRoundGroup"
        Me.TotalWeightRoundGroup.Size = New System.Drawing.Size(420, 55)
        Me.TotalWeightRoundGroup.TabIndex = 4
        Me.TotalWeightRoundGroup.TabStop = False
        Me.TotalWeightRoundGroup.Text = "桁丸め方法"
        '
        'KetaOpt2_4
        '
        Me.KetaOpt2_4.AutoSize = True
        Me.KetaOpt2_4.Location = New System.Drawing.Point(336, 22)
        Me.KetaOpt2_4.Name = "KetaOpt2_4"
        Me.KetaOpt2_4.Size = New System.Drawing.Size(71, 16)
        Me.KetaOpt2_4.TabIndex = 3
        Me.KetaOpt2_4.TabStop = True
        Me.KetaOpt2_4.Text = "五捨五入"
        Me.KetaOpt2_4.UseVisualStyleBackColor = True
        '
        'KetaOpt2_3
        '
        Me.KetaOpt2_3.AutoSize = True
        Me.KetaOpt2_3.Location = New System.Drawing.Point(230, 22)
        Me.KetaOpt2_3.Name = "KetaOpt2_3"
        Me.KetaOpt2_3.Size = New System.Drawing.Size(65, 16)
        Me.KetaOpt2_3.TabIndex = 2
        Me.KetaOpt2_3.TabStop = True
        Me.KetaOpt2_3.Text = "切り上げ"
        Me.KetaOpt2_3.UseVisualStyleBackColor = True
        '
        'KetaOpt2_2
        '
        Me.KetaOpt2_2.AutoSize = True
        Me.KetaOpt2_2.Location = New System.Drawing.Point(125, 22)
        Me.KetaOpt2_2.Name = "KetaOpt2_2"
        Me.KetaOpt2_2.Size = New System.Drawing.Size(64, 16)
        Me.KetaOpt2_2.TabIndex = 1
        Me.KetaOpt2_2.TabStop = True
        Me.KetaOpt2_2.Text = "切り捨て"
        Me.KetaOpt2_2.UseVisualStyleBackColor = True
        '
        'KetaOpt2_1
        '
        Me.KetaOpt2_1.AutoSize = True
        Me.KetaOpt2_1.Location = New System.Drawing.Point(13, 22)
        Me.KetaOpt2_1.Name = "KetaOpt2_1"
        Me.KetaOpt2_1.Size = New System.Drawing.Size(71, 16)
        Me.KetaOpt2_1.TabIndex = 0
        Me.KetaOpt2_1.TabStop = True
        Me.KetaOpt2_1.Text = "四捨五入"
        Me.KetaOpt2_1.UseVisualStyleBackColor = True
        '
        'KetaCheck
        '
        Me.KetaCheck.AutoSize = True
        Me.KetaCheck.Location = New System.Drawing.Point(201, 18)
        Me.KetaCheck.Name = "KetaCheck"
        Me.KetaCheck.Size = New System.Drawing.Size(66, 16)
        Me.KetaCheck.TabIndex = 3
        Me.KetaCheck.Text = "有効3桁"
        Me.KetaCheck.UseVisualStyleBackColor = True
        '
        'TextInp1
        '
        Me.TextInp1.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp1.Fields.IntegerPart.MinDigits = 1
        Me.TextInp1.Location = New System.Drawing.Point(135, 15)
        Me.TextInp1.MaxValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TextInp1.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TextInp1.Name = "TextInp1"
        Me.GcShortcut1.SetShortcuts(Me.TextInp1, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp1, Object), CType(Me.TextInp1, Object), CType(Me.TextInp1, Object), CType(Me.TextInp1, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp1.Size = New System.Drawing.Size(40, 20)
        Me.TextInp1.TabIndex = 2
        Me.TextInp1.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'TextInp1Label
        '
        Me.TextInp1Label.AutoSize = True
        Me.TextInp1Label.Location = New System.Drawing.Point(8, 19)
        Me.TextInp1Label.Name = "TextInp1Label"
        Me.TextInp1Label.Size = New System.Drawing.Size(123, 12)
        Me.TextInp1Label.TabIndex = 0
        Me.TextInp1Label.Text = "小数点以下の必要桁数"
        '
        'UnitWeightConfigGroup
        '
        Me.UnitWeightConfigGroup.Controls.Add(Me.UnitWeightRoundGroup)
        Me.UnitWeightConfigGroup.Controls.Add(Me.TextInp0)
        Me.UnitWeightConfigGroup.Controls.Add(Me.TextInp0Label)
        Me.UnitWeightConfigGroup.Location = New System.Drawing.Point(8, 315)
        Me.UnitWeightConfigGroup.Name = "UnitWeightConfigGroup"
        Me.UnitWeightConfigGroup.Size = New System.Drawing.Size(434, 108)
        Me.UnitWeightConfigGroup.TabIndex = 4
        Me.UnitWeightConfigGroup.TabStop = False
        Me.UnitWeightConfigGroup.Text = "1本当たり質量の集計方法"
        '
        'UnitWeightRoundGroup
        '
        Me.UnitWeightRoundGroup.Controls.Add(Me.KetaOpt1_4)
        Me.UnitWeightRoundGroup.Controls.Add(Me.KetaOpt1_3)
        Me.UnitWeightRoundGroup.Controls.Add(Me.KetaOpt1_2)
        Me.UnitWeightRoundGroup.Controls.Add(Me.KetaOpt1_1)
        Me.UnitWeightRoundGroup.Location = New System.Drawing.Point(8, 45)
        Me.UnitWeightRoundGroup.Name = "UnitWeightRoundGroup"
        Me.UnitWeightRoundGroup.Size = New System.Drawing.Size(420, 55)
        Me.UnitWeightRoundGroup.TabIndex = 2
        Me.UnitWeightRoundGroup.TabStop = False
        Me.UnitWeightRoundGroup.Text = "桁丸め方法"
        '
        'KetaOpt1_4
        '
        Me.KetaOpt1_4.AutoSize = True
        Me.KetaOpt1_4.Location = New System.Drawing.Point(336, 22)
        Me.KetaOpt1_4.Name = "KetaOpt1_4"
        Me.KetaOpt1_4.Size = New System.Drawing.Size(71, 16)
        Me.KetaOpt1_4.TabIndex = 3
        Me.KetaOpt1_4.TabStop = True
        Me.KetaOpt1_4.Text = "五捨五入"
        Me.KetaOpt1_4.UseVisualStyleBackColor = True
        '
        'KetaOpt1_3
        '
        Me.KetaOpt1_3.AutoSize = True
        Me.KetaOpt1_3.Location = New System.Drawing.Point(230, 22)
        Me.KetaOpt1_3.Name = "KetaOpt1_3"
        Me.KetaOpt1_3.Size = New System.Drawing.Size(65, 16)
        Me.KetaOpt1_3.TabIndex = 2
        Me.KetaOpt1_3.TabStop = True
        Me.KetaOpt1_3.Text = "切り上げ"
        Me.KetaOpt1_3.UseVisualStyleBackColor = True
        '
        'KetaOpt1_2
        '
        Me.KetaOpt1_2.AutoSize = True
        Me.KetaOpt1_2.Location = New System.Drawing.Point(125, 22)
        Me.KetaOpt1_2.Name = "KetaOpt1_2"
        Me.KetaOpt1_2.Size = New System.Drawing.Size(64, 16)
        Me.KetaOpt1_2.TabIndex = 1
        Me.KetaOpt1_2.TabStop = True
        Me.KetaOpt1_2.Text = "切り捨て"
        Me.KetaOpt1_2.UseVisualStyleBackColor = True
        '
        'KetaOpt1_1
        '
        Me.KetaOpt1_1.AutoSize = True
        Me.KetaOpt1_1.Location = New System.Drawing.Point(13, 22)
        Me.KetaOpt1_1.Name = "KetaOpt1_1"
        Me.KetaOpt1_1.Size = New System.Drawing.Size(71, 16)
        Me.KetaOpt1_1.TabIndex = 0
        Me.KetaOpt1_1.TabStop = True
        Me.KetaOpt1_1.Text = "四捨五入"
        Me.KetaOpt1_1.UseVisualStyleBackColor = True
        '
        'TextInp0
        '
        Me.TextInp0.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.TextInp0.Fields.IntegerPart.MinDigits = 1
        Me.TextInp0.Location = New System.Drawing.Point(135, 18)
        Me.TextInp0.MaxValue = New Decimal(New Integer() {3, 0, 0, 0})
        Me.TextInp0.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.TextInp0.Name = "TextInp0"
        Me.GcShortcut1.SetShortcuts(Me.TextInp0, New GrapeCity.Win.Editors.ShortcutCollection(New System.Windows.Forms.Keys() {System.Windows.Forms.Keys.F2, System.Windows.Forms.Keys.Subtract, System.Windows.Forms.Keys.OemMinus, CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Enter), System.Windows.Forms.Keys)}, New Object() {CType(Me.TextInp0, Object), CType(Me.TextInp0, Object), CType(Me.TextInp0, Object), CType(Me.TextInp0, Object)}, New String() {"SetZero", "SwitchSign", "SwitchSign", "ApplyRecommendedValue"}))
        Me.TextInp0.Size = New System.Drawing.Size(40, 20)
        Me.TextInp0.TabIndex = 1
        Me.TextInp0.Value = New Decimal(New Integer() {3, 0, 0, 0})
        '
        'TextInp0Label
        '
        Me.TextInp0Label.AutoSize = True
        Me.TextInp0Label.Location = New System.Drawing.Point(6, 22)
        Me.TextInp0Label.Name = "TextInp0Label"
        Me.TextInp0Label.Size = New System.Drawing.Size(123, 12)
        Me.TextInp0Label.TabIndex = 0
        Me.TextInp0Label.Text = "小数点以下の必要桁数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LengOpt_5)
        Me.GroupBox1.Controls.Add(Me.LengOpt_4)
        Me.GroupBox1.Controls.Add(Me.LengOpt_3)
        Me.GroupBox1.Controls.Add(Me.LengOpt_2)
        Me.GroupBox1.Controls.Add(Me.LengOpt_1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 250)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(434, 59)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "鉄筋寸法の丸め単位 (切り上げ)"
        '
        'LengOpt_5
        '
        Me.LengOpt_5.AutoSize = True
        Me.LengOpt_5.Location = New System.Drawing.Point(356, 25)
        Me.LengOpt_5.Name = "LengOpt_5"
        Me.LengOpt_5.Size = New System.Drawing.Size(59, 16)
        Me.LengOpt_5.TabIndex = 4
        Me.LengOpt_5.TabStop = True
        Me.LengOpt_5.Text = "100mm"
        Me.LengOpt_5.UseVisualStyleBackColor = True
        '
        'LengOpt_4
        '
        Me.LengOpt_4.AutoSize = True
        Me.LengOpt_4.Location = New System.Drawing.Point(268, 25)
        Me.LengOpt_4.Name = "LengOpt_4"
        Me.LengOpt_4.Size = New System.Drawing.Size(53, 16)
        Me.LengOpt_4.TabIndex = 3
        Me.LengOpt_4.TabStop = True
        Me.LengOpt_4.Text = "50mm"
        Me.LengOpt_4.UseVisualStyleBackColor = True
        '
        'LengOpt_3
        '
        Me.LengOpt_3.AutoSize = True
        Me.LengOpt_3.Location = New System.Drawing.Point(180, 25)
        Me.LengOpt_3.Name = "LengOpt_3"
        Me.LengOpt_3.Size = New System.Drawing.Size(53, 16)
        Me.LengOpt_3.TabIndex = 2
        Me.LengOpt_3.TabStop = True
        Me.LengOpt_3.Text = "10mm"
        Me.LengOpt_3.UseVisualStyleBackColor = True
        '
        'LengOpt_2
        '
        Me.LengOpt_2.AutoSize = True
        Me.LengOpt_2.Location = New System.Drawing.Point(98, 25)
        Me.LengOpt_2.Name = "LengOpt_2"
        Me.LengOpt_2.Size = New System.Drawing.Size(47, 16)
        Me.LengOpt_2.TabIndex = 1
        Me.LengOpt_2.TabStop = True
        Me.LengOpt_2.Text = "5mm"
        Me.LengOpt_2.UseVisualStyleBackColor = True
        '
        'LengOpt_1
        '
        Me.LengOpt_1.AutoSize = True
        Me.LengOpt_1.Location = New System.Drawing.Point(16, 25)
        Me.LengOpt_1.Name = "LengOpt_1"
        Me.LengOpt_1.Size = New System.Drawing.Size(47, 16)
        Me.LengOpt_1.TabIndex = 0
        Me.LengOpt_1.TabStop = True
        Me.LengOpt_1.Text = "1mm"
        Me.LengOpt_1.UseVisualStyleBackColor = True
        '
        'ItemGroup
        '
        Me.ItemGroup.Controls.Add(Me.ItemGrid)
        Me.ItemGroup.Location = New System.Drawing.Point(8, 33)
        Me.ItemGroup.Name = "ItemGroup"
        Me.ItemGroup.Size = New System.Drawing.Size(434, 211)
        Me.ItemGroup.TabIndex = 2
        Me.ItemGroup.TabStop = False
        Me.ItemGroup.Text = "表項目設定"
        '
        'ItemGrid
        '
        Me.ItemGrid.AccessibleDescription = "ItemGrid, ItemGridSheet, Row 0, Column 0, "
        Me.ItemGrid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ItemGrid.EditModePermanent = True
        Me.ItemGrid.EditModeReplace = True
        Me.ItemGrid.FocusRenderer = DefaultFocusIndicatorRenderer1
        Me.ItemGrid.HorizontalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.ItemGrid.HorizontalScrollBar.Name = ""
        Me.ItemGrid.HorizontalScrollBar.Renderer = DefaultScrollBarRenderer7
        Me.ItemGrid.HorizontalScrollBar.TabIndex = 0
        Me.ItemGrid.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.ItemGrid.Location = New System.Drawing.Point(7, 19)
        Me.ItemGrid.Name = "ItemGrid"
        FilterBarDefault4.BackColor = System.Drawing.SystemColors.Control
        FilterBarCellType4.FormatString = ""
        FilterBarDefault4.CellType = FilterBarCellType4
        FilterBarDefault4.ForeColor = System.Drawing.SystemColors.ControlText
        FilterBarDefault4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        FilterBarDefault4.NoteIndicatorColor = System.Drawing.Color.Red
        FilterBarDefault4.Renderer = FilterBarCellType4
        FilterBarDefault4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        HeaderDefault4.BackColor = System.Drawing.SystemColors.Control
        HeaderDefault4.ForeColor = System.Drawing.SystemColors.ControlText
        HeaderDefault4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        HeaderDefault4.NoteIndicatorColor = System.Drawing.Color.Red
        HeaderDefault4.Renderer = ColumnHeaderRenderer1
        HeaderDefault4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        RowHeaderDefault4.BackColor = System.Drawing.SystemColors.Control
        RowHeaderDefault4.ForeColor = System.Drawing.SystemColors.ControlText
        RowHeaderDefault4.HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        RowHeaderDefault4.NoteIndicatorColor = System.Drawing.Color.Red
        RowHeaderDefault4.Renderer = RowHeaderRenderer1
        RowHeaderDefault4.VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        DataAreaDefault4.BackColor = System.Drawing.SystemColors.Window
        DataAreaDefault4.CellType = GeneralCellType7
        DataAreaDefault4.ForeColor = System.Drawing.SystemColors.WindowText
        DataAreaDefault4.NoteIndicatorColor = System.Drawing.Color.Red
        DataAreaDefault4.Renderer = GeneralCellType7
        Me.ItemGrid.NamedStyles.AddRange(New FarPoint.Win.Spread.NamedStyle() {FilterBarDefault4, HeaderDefault4, RowHeaderDefault4, DataAreaDefault4})
        Me.ItemGrid.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
        Me.ItemGrid.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.ItemGridSheet})
        Me.ItemGrid.Size = New System.Drawing.Size(421, 183)
        CustomSkin3.ColumnFooterDefaultStyle = HeaderDefault4
        CustomSkin3.ColumnHeaderDefaultStyle = HeaderDefault4
        CustomSkin3.CornerDefaultStyle = RowHeaderDefault4
        CustomSkin3.DefaultStyle = DataAreaDefault4
        CustomSkin3.FilterBarDefaultStyle = FilterBarDefault4
        CustomSkin3.FilterBarHeaderDefaultStyle = RowHeaderDefault4
        CustomSkin3.FocusRenderer = DefaultFocusIndicatorRenderer1
        CustomSkin3.Name = "CustomSkin1"
        CustomSkin3.RowHeaderDefaultStyle = RowHeaderDefault4
        CustomSkin3.ScrollBarRenderer = DefaultScrollBarRenderer8
        CustomSkin3.SelectionRenderer = New FarPoint.Win.Spread.DefaultSelectionRenderer
        Me.ItemGrid.Skin = CustomSkin3
        Me.ItemGrid.TabIndex = 0
        Me.ItemGrid.VerticalScrollBar.Buttons = New FarPoint.Win.Spread.FpScrollBarButtonCollection("BackwardLineButton,ThumbTrack,ForwardLineButton")
        Me.ItemGrid.VerticalScrollBar.Name = ""
        Me.ItemGrid.VerticalScrollBar.Renderer = DefaultScrollBarRenderer9
        Me.ItemGrid.VerticalScrollBar.TabIndex = 1
        Me.ItemGrid.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'ItemGridSheet
        '
        Me.ItemGridSheet.Reset()
        Me.ItemGridSheet.SheetName = "ItemGridSheet"
        Me.ItemGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.ItemGridSheet.ColumnCount = 3
        Me.ItemGridSheet.RowCount = 8
        Me.ItemGridSheet.ColumnFooter.Columns.Default.Resizable = False
        Me.ItemGridSheet.ColumnFooter.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnFooter.DefaultStyle.Parent = "HeaderDefault"
        Me.ItemGridSheet.ColumnFooterSheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnFooterSheetCornerStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 0).Value = "幅 (mm)"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 1).Value = "項目名 ［上段］"
        Me.ItemGridSheet.ColumnHeader.Cells.Get(0, 2).Value = "項目名 ［下段］"
        Me.ItemGridSheet.ColumnHeader.Columns.Default.Resizable = False
        Me.ItemGridSheet.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.ColumnHeader.DefaultStyle.Parent = "HeaderDefault"
        Me.ItemGridSheet.Columns.Default.Resizable = False
        NumberCellType13.DecimalPlaces = 1
        NumberCellType13.MaximumValue = 999.9
        NumberCellType13.MinimumValue = 0.1
        Me.ItemGridSheet.Columns.Get(0).CellType = NumberCellType13
        Me.ItemGridSheet.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Right
        Me.ItemGridSheet.Columns.Get(0).Label = "幅 (mm)"
        Me.ItemGridSheet.Columns.Get(0).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(0).Width = 61.0!
        Me.ItemGridSheet.Columns.Get(1).CellType = TextCellType2
        Me.ItemGridSheet.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ItemGridSheet.Columns.Get(1).Label = "項目名 ［上段］"
        Me.ItemGridSheet.Columns.Get(1).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(1).Width = 161.0!
        Me.ItemGridSheet.Columns.Get(2).CellType = TextCellType3
        Me.ItemGridSheet.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.ItemGridSheet.Columns.Get(2).Label = "項目名 ［下段］"
        Me.ItemGridSheet.Columns.Get(2).VerticalAlignment = FarPoint.Win.Spread.CellVerticalAlignment.Center
        Me.ItemGridSheet.Columns.Get(2).Width = 161.0!
        Me.ItemGridSheet.FilterBar.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.FilterBar.DefaultStyle.Parent = "FilterBarDefault"
        Me.ItemGridSheet.FilterBarHeaderStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.FilterBarHeaderStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.RowHeader.Columns.Default.Resizable = False
        Me.ItemGridSheet.RowHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.RowHeader.DefaultStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.RowHeader.Rows.Default.Resizable = False
        Me.ItemGridSheet.Rows.Default.Resizable = False
        Me.ItemGridSheet.SheetCornerStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.ItemGridSheet.SheetCornerStyle.Parent = "RowHeaderDefault"
        Me.ItemGridSheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(66, 7)
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(376, 19)
        Me.Title.TabIndex = 1
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(6, 10)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(52, 12)
        Me.TitleLabel.TabIndex = 0
        Me.TitleLabel.Text = "表タイトル"
        '
        'OKBtn
        '
        Me.OKBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBtn.Location = New System.Drawing.Point(500, 590)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(75, 23)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "OK"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelBtn.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBtn.Location = New System.Drawing.Point(581, 590)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(75, 23)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "キャンセル"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'HelpBtn
        '
        Me.HelpBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HelpBtn.Location = New System.Drawing.Point(662, 590)
        Me.HelpBtn.Name = "HelpBtn"
        Me.HelpBtn.Size = New System.Drawing.Size(75, 23)
        Me.HelpBtn.TabIndex = 4
        Me.HelpBtn.Text = "ヘルプ"
        Me.HelpBtn.UseVisualStyleBackColor = True
        '
        'HenkaButton
        '
        Me.HenkaButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.HenkaButton.Location = New System.Drawing.Point(13, 589)
        Me.HenkaButton.Name = "HenkaButton"
        Me.HenkaButton.Size = New System.Drawing.Size(75, 23)
        Me.HenkaButton.TabIndex = 1
        Me.HenkaButton.Text = "変化筋表"
        Me.HenkaButton.UseVisualStyleBackColor = True
        '
        'Tekkin
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(749, 625)
        Me.Controls.Add(Me.HenkaButton)
        Me.Controls.Add(Me.HelpBtn)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.TekkinTab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Tekkin"
        Me.Text = "鉄筋質量表"
        Me.TekkinTab.ResumeLayout(False)
        Me.TekkinPage.ResumeLayout(False)
        Me.TekkinPage.PerformLayout()
        Me.FigGroup.ResumeLayout(False)
        Me.FigGroup.PerformLayout()
        CType(Me.FigList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FigPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UnitWeightGroup.ResumeLayout(False)
        CType(Me.WeightGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.WeightGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TekkinGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TekkinGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommandTool.ResumeLayout(False)
        Me.CommandTool.PerformLayout()
        Me.ConfigTab.ResumeLayout(False)
        Me.ConfigTab.PerformLayout()
        Me.EtcGroup.ResumeLayout(False)
        Me.EtcGroup.PerformLayout()
        Me.CharacterGroup.ResumeLayout(False)
        Me.CharacterGroup.PerformLayout()
        CType(Me.TextInp10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LineCountGroup.ResumeLayout(False)
        Me.LineCountGroup.PerformLayout()
        CType(Me.TextInp6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HeightGroup.ResumeLayout(False)
        Me.HeightGroup.PerformLayout()
        CType(Me.TextInp4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextInp2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TotalWeightConfigGroup.ResumeLayout(False)
        Me.TotalWeightConfigGroup.PerformLayout()
        Me.TotalWeightRoundGroup.ResumeLayout(False)
        Me.TotalWeightRoundGroup.PerformLayout()
        CType(Me.TextInp1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UnitWeightConfigGroup.ResumeLayout(False)
        Me.UnitWeightConfigGroup.PerformLayout()
        Me.UnitWeightRoundGroup.ResumeLayout(False)
        Me.UnitWeightRoundGroup.PerformLayout()
        CType(Me.TextInp0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ItemGroup.ResumeLayout(False)
        CType(Me.ItemGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ItemGridSheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
