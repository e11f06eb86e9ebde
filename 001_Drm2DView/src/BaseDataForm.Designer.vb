<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseDataForm
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.gbBaseDate = New System.Windows.Forms.GroupBox()
        Me.nmTugiBai = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.nmTugiInval = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.ckHenkaTable = New System.Windows.Forms.CheckBox()
        Me.ckMageGen = New System.Windows.Forms.CheckBox()
        Me.laTubiBaiR = New System.Windows.Forms.Label()
        Me.laTubiBai = New System.Windows.Forms.Label()
        Me.laTugiInvalMM = New System.Windows.Forms.Label()
        Me.laTugiInval = New System.Windows.Forms.Label()
        Me.laTugiKeiOver = New System.Windows.Forms.Label()
        Me.cbTugiKei = New System.Windows.Forms.ComboBox()
        Me.laTugiKei = New System.Windows.Forms.Label()
        Me.laMageKeiOver = New System.Windows.Forms.Label()
        Me.cbMageKei = New System.Windows.Forms.ComboBox()
        Me.laMageKei = New System.Windows.Forms.Label()
        Me.gbKasaneKei = New System.Windows.Forms.GroupBox()
        Me.rdKasaneKei2 = New System.Windows.Forms.RadioButton()
        Me.rdKasaneKei1 = New System.Windows.Forms.RadioButton()
        Me.gbTTekin = New System.Windows.Forms.GroupBox()
        Me.gbTMaru = New System.Windows.Forms.GroupBox()
        Me.rdTMaru4 = New System.Windows.Forms.RadioButton()
        Me.rdTMaru3 = New System.Windows.Forms.RadioButton()
        Me.rdTMaru2 = New System.Windows.Forms.RadioButton()
        Me.rdTMaru1 = New System.Windows.Forms.RadioButton()
        Me.gbTTani = New System.Windows.Forms.GroupBox()
        Me.rdTTani4 = New System.Windows.Forms.RadioButton()
        Me.rdTTani3 = New System.Windows.Forms.RadioButton()
        Me.rdTTani2 = New System.Windows.Forms.RadioButton()
        Me.rdTTani1 = New System.Windows.Forms.RadioButton()
        Me.gbJTekkin = New System.Windows.Forms.GroupBox()
        Me.gbJMaru = New System.Windows.Forms.GroupBox()
        Me.rdJMaru4 = New System.Windows.Forms.RadioButton()
        Me.rdJMaru3 = New System.Windows.Forms.RadioButton()
        Me.rdJMaru2 = New System.Windows.Forms.RadioButton()
        Me.rdJMaru1 = New System.Windows.Forms.RadioButton()
        Me.gbJKeta = New System.Windows.Forms.GroupBox()
        Me.rdJKeta5 = New System.Windows.Forms.RadioButton()
        Me.rdJKeta4 = New System.Windows.Forms.RadioButton()
        Me.rdJKeta3 = New System.Windows.Forms.RadioButton()
        Me.rdJKeta2 = New System.Windows.Forms.RadioButton()
        Me.rdJKeta1 = New System.Windows.Forms.RadioButton()
        Me.gbOneTekkin = New System.Windows.Forms.GroupBox()
        Me.gbOneMaru = New System.Windows.Forms.GroupBox()
        Me.rdOneMaru4 = New System.Windows.Forms.RadioButton()
        Me.rdOneMaru3 = New System.Windows.Forms.RadioButton()
        Me.rdOneMaru2 = New System.Windows.Forms.RadioButton()
        Me.rdOneMaru1 = New System.Windows.Forms.RadioButton()
        Me.gbOneKeta = New System.Windows.Forms.GroupBox()
        Me.rdOneKeta5 = New System.Windows.Forms.RadioButton()
        Me.rdOneKeta4 = New System.Windows.Forms.RadioButton()
        Me.rdOneKeta3 = New System.Windows.Forms.RadioButton()
        Me.rdOneKeta2 = New System.Windows.Forms.RadioButton()
        Me.rdOneKeta1 = New System.Windows.Forms.RadioButton()
        Me.btInitialize = New System.Windows.Forms.Button()
        Me.gbBaseDate.SuspendLayout()
        CType(Me.nmTugiBai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmTugiInval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbKasaneKei.SuspendLayout()
        Me.gbTTekin.SuspendLayout()
        Me.gbTMaru.SuspendLayout()
        Me.gbTTani.SuspendLayout()
        Me.gbJTekkin.SuspendLayout()
        Me.gbJMaru.SuspendLayout()
        Me.gbJKeta.SuspendLayout()
        Me.gbOneTekkin.SuspendLayout()
        Me.gbOneMaru.SuspendLayout()
        Me.gbOneKeta.SuspendLayout()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(360, 371)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(76, 23)
        Me.btCancel.TabIndex = 11
        Me.btCancel.Text = "キャンセル"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(281, 371)
        Me.btOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 10
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'gbBaseDate
        '
        Me.gbBaseDate.Controls.Add(Me.nmTugiBai)
        Me.gbBaseDate.Controls.Add(Me.nmTugiInval)
        Me.gbBaseDate.Controls.Add(Me.ckHenkaTable)
        Me.gbBaseDate.Controls.Add(Me.ckMageGen)
        Me.gbBaseDate.Controls.Add(Me.laTubiBaiR)
        Me.gbBaseDate.Controls.Add(Me.laTubiBai)
        Me.gbBaseDate.Controls.Add(Me.laTugiInvalMM)
        Me.gbBaseDate.Controls.Add(Me.laTugiInval)
        Me.gbBaseDate.Controls.Add(Me.laTugiKeiOver)
        Me.gbBaseDate.Controls.Add(Me.cbTugiKei)
        Me.gbBaseDate.Controls.Add(Me.laTugiKei)
        Me.gbBaseDate.Controls.Add(Me.laMageKeiOver)
        Me.gbBaseDate.Controls.Add(Me.cbMageKei)
        Me.gbBaseDate.Controls.Add(Me.laMageKei)
        Me.gbBaseDate.Controls.Add(Me.gbKasaneKei)
        Me.gbBaseDate.Controls.Add(Me.gbTTekin)
        Me.gbBaseDate.Controls.Add(Me.gbJTekkin)
        Me.gbBaseDate.Controls.Add(Me.gbOneTekkin)
        Me.gbBaseDate.Location = New System.Drawing.Point(12, 12)
        Me.gbBaseDate.Name = "gbBaseDate"
        Me.gbBaseDate.Size = New System.Drawing.Size(424, 354)
        Me.gbBaseDate.TabIndex = 0
        Me.gbBaseDate.TabStop = False
        Me.gbBaseDate.Text = "基本データ"
        '
        'nmTugiBai
        '
        Me.nmTugiBai.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.nmTugiBai.DropDown.AllowDrop = False
        Me.nmTugiBai.Fields.DecimalPart.MaxDigits = 0
        Me.nmTugiBai.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.nmTugiBai.Fields.IntegerPart.MaxDigits = 9
        Me.nmTugiBai.Fields.IntegerPart.MinDigits = 1
        Me.nmTugiBai.Location = New System.Drawing.Point(326, 302)
        Me.nmTugiBai.MaxValue = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nmTugiBai.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nmTugiBai.Name = "nmTugiBai"
        Me.nmTugiBai.Size = New System.Drawing.Size(56, 20)
        Me.nmTugiBai.TabIndex = 7
        Me.nmTugiBai.Value = Nothing
        '
        'nmTugiInval
        '
        Me.nmTugiInval.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.nmTugiInval.DropDown.AllowDrop = False
        Me.nmTugiInval.Fields.DecimalPart.MaxDigits = 0
        Me.nmTugiInval.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.nmTugiInval.Fields.IntegerPart.MaxDigits = 9
        Me.nmTugiInval.Fields.IntegerPart.MinDigits = 1
        Me.nmTugiInval.Location = New System.Drawing.Point(326, 277)
        Me.nmTugiInval.MaxValue = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nmTugiInval.MinValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nmTugiInval.Name = "nmTugiInval"
        Me.nmTugiInval.Size = New System.Drawing.Size(56, 20)
        Me.nmTugiInval.TabIndex = 6
        Me.nmTugiInval.Value = Nothing
        '
        'ckHenkaTable
        '
        Me.ckHenkaTable.AutoSize = True
        Me.ckHenkaTable.Location = New System.Drawing.Point(197, 333)
        Me.ckHenkaTable.Name = "ckHenkaTable"
        Me.ckHenkaTable.Size = New System.Drawing.Size(106, 16)
        Me.ckHenkaTable.TabIndex = 9
        Me.ckHenkaTable.Text = "変化筋表の作成"
        Me.ckHenkaTable.UseVisualStyleBackColor = True
        '
        'ckMageGen
        '
        Me.ckMageGen.AutoSize = True
        Me.ckMageGen.Location = New System.Drawing.Point(12, 333)
        Me.ckMageGen.Name = "ckMageGen"
        Me.ckMageGen.Size = New System.Drawing.Size(133, 16)
        Me.ckMageGen.TabIndex = 8
        Me.ckMageGen.Text = "曲線による減長の考慮"
        Me.ckMageGen.UseVisualStyleBackColor = True
        '
        'laTubiBaiR
        '
        Me.laTubiBaiR.AutoSize = True
        Me.laTubiBaiR.Location = New System.Drawing.Point(388, 306)
        Me.laTubiBaiR.Name = "laTubiBaiR"
        Me.laTubiBaiR.Size = New System.Drawing.Size(23, 12)
        Me.laTubiBaiR.TabIndex = 15
        Me.laTubiBaiR.Text = "倍）"
        '
        'laTubiBai
        '
        Me.laTubiBai.AutoSize = True
        Me.laTubiBai.Location = New System.Drawing.Point(197, 306)
        Me.laTubiBai.Name = "laTubiBai"
        Me.laTubiBai.Size = New System.Drawing.Size(125, 12)
        Me.laTubiBai.TabIndex = 14
        Me.laTubiBai.Text = "継ぎ手長：　　（鉄筋径の"
        '
        'laTugiInvalMM
        '
        Me.laTugiInvalMM.AutoSize = True
        Me.laTugiInvalMM.Location = New System.Drawing.Point(388, 281)
        Me.laTugiInvalMM.Name = "laTugiInvalMM"
        Me.laTugiInvalMM.Size = New System.Drawing.Size(23, 12)
        Me.laTugiInvalMM.TabIndex = 13
        Me.laTugiInvalMM.Text = "mm"
        '
        'laTugiInval
        '
        Me.laTugiInval.AutoSize = True
        Me.laTugiInval.Location = New System.Drawing.Point(197, 281)
        Me.laTugiInval.Name = "laTugiInval"
        Me.laTugiInval.Size = New System.Drawing.Size(69, 12)
        Me.laTugiInval.TabIndex = 12
        Me.laTugiInval.Text = "継ぎ手間隔："
        '
        'laTugiKeiOver
        '
        Me.laTugiKeiOver.AutoSize = True
        Me.laTugiKeiOver.Location = New System.Drawing.Point(388, 255)
        Me.laTugiKeiOver.Name = "laTugiKeiOver"
        Me.laTugiKeiOver.Size = New System.Drawing.Size(29, 12)
        Me.laTugiKeiOver.TabIndex = 9
        Me.laTugiKeiOver.Text = "以上"
        '
        'cbTugiKei
        '
        Me.cbTugiKei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTugiKei.FormattingEnabled = True
        Me.cbTugiKei.Location = New System.Drawing.Point(326, 251)
        Me.cbTugiKei.Name = "cbTugiKei"
        Me.cbTugiKei.Size = New System.Drawing.Size(56, 20)
        Me.cbTugiKei.TabIndex = 5
        '
        'laTugiKei
        '
        Me.laTugiKei.AutoSize = True
        Me.laTugiKei.Location = New System.Drawing.Point(197, 255)
        Me.laTugiKei.Name = "laTugiKei"
        Me.laTugiKei.Size = New System.Drawing.Size(122, 12)
        Me.laTugiKei.TabIndex = 7
        Me.laTugiKei.Text = "圧接継手とする鉄筋径："
        '
        'laMageKeiOver
        '
        Me.laMageKeiOver.AutoSize = True
        Me.laMageKeiOver.Location = New System.Drawing.Point(388, 229)
        Me.laMageKeiOver.Name = "laMageKeiOver"
        Me.laMageKeiOver.Size = New System.Drawing.Size(29, 12)
        Me.laMageKeiOver.TabIndex = 6
        Me.laMageKeiOver.Text = "以上"
        '
        'cbMageKei
        '
        Me.cbMageKei.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMageKei.FormattingEnabled = True
        Me.cbMageKei.Location = New System.Drawing.Point(326, 225)
        Me.cbMageKei.Name = "cbMageKei"
        Me.cbMageKei.Size = New System.Drawing.Size(56, 20)
        Me.cbMageKei.TabIndex = 4
        '
        'laMageKei
        '
        Me.laMageKei.AutoSize = True
        Me.laMageKei.Location = New System.Drawing.Point(197, 229)
        Me.laMageKei.Name = "laMageKei"
        Me.laMageKei.Size = New System.Drawing.Size(122, 12)
        Me.laMageKei.TabIndex = 4
        Me.laMageKei.Text = "曲線表示とする鉄筋径："
        '
        'gbKasaneKei
        '
        Me.gbKasaneKei.Controls.Add(Me.rdKasaneKei2)
        Me.gbKasaneKei.Controls.Add(Me.rdKasaneKei1)
        Me.gbKasaneKei.Location = New System.Drawing.Point(197, 178)
        Me.gbKasaneKei.Name = "gbKasaneKei"
        Me.gbKasaneKei.Size = New System.Drawing.Size(197, 40)
        Me.gbKasaneKei.TabIndex = 3
        Me.gbKasaneKei.TabStop = False
        Me.gbKasaneKei.Text = "重ね継ぎ手計算鉄筋径"
        '
        'rdKasaneKei2
        '
        Me.rdKasaneKei2.AutoSize = True
        Me.rdKasaneKei2.Location = New System.Drawing.Point(104, 19)
        Me.rdKasaneKei2.Name = "rdKasaneKei2"
        Me.rdKasaneKei2.Size = New System.Drawing.Size(91, 16)
        Me.rdKasaneKei2.TabIndex = 1
        Me.rdKasaneKei2.TabStop = True
        Me.rdKasaneKei2.Text = "太い方の鉄筋"
        Me.rdKasaneKei2.UseVisualStyleBackColor = True
        '
        'rdKasaneKei1
        '
        Me.rdKasaneKei1.AutoSize = True
        Me.rdKasaneKei1.Location = New System.Drawing.Point(7, 19)
        Me.rdKasaneKei1.Name = "rdKasaneKei1"
        Me.rdKasaneKei1.Size = New System.Drawing.Size(91, 16)
        Me.rdKasaneKei1.TabIndex = 0
        Me.rdKasaneKei1.TabStop = True
        Me.rdKasaneKei1.Text = "細い方の鉄筋"
        Me.rdKasaneKei1.UseVisualStyleBackColor = True
        '
        'gbTTekin
        '
        Me.gbTTekin.Controls.Add(Me.gbTMaru)
        Me.gbTTekin.Controls.Add(Me.gbTTani)
        Me.gbTTekin.Location = New System.Drawing.Point(6, 178)
        Me.gbTTekin.Name = "gbTTekin"
        Me.gbTTekin.Size = New System.Drawing.Size(185, 135)
        Me.gbTTekin.TabIndex = 2
        Me.gbTTekin.TabStop = False
        Me.gbTTekin.Text = "鉄筋長"
        '
        'gbTMaru
        '
        Me.gbTMaru.Controls.Add(Me.rdTMaru4)
        Me.gbTMaru.Controls.Add(Me.rdTMaru3)
        Me.gbTMaru.Controls.Add(Me.rdTMaru2)
        Me.gbTMaru.Controls.Add(Me.rdTMaru1)
        Me.gbTMaru.Location = New System.Drawing.Point(96, 18)
        Me.gbTMaru.Name = "gbTMaru"
        Me.gbTMaru.Size = New System.Drawing.Size(83, 111)
        Me.gbTMaru.TabIndex = 1
        Me.gbTMaru.TabStop = False
        Me.gbTMaru.Text = "桁丸め"
        '
        'rdTMaru4
        '
        Me.rdTMaru4.AutoSize = True
        Me.rdTMaru4.Location = New System.Drawing.Point(7, 85)
        Me.rdTMaru4.Name = "rdTMaru4"
        Me.rdTMaru4.Size = New System.Drawing.Size(71, 16)
        Me.rdTMaru4.TabIndex = 3
        Me.rdTMaru4.TabStop = True
        Me.rdTMaru4.Text = "五捨五入"
        Me.rdTMaru4.UseVisualStyleBackColor = True
        '
        'rdTMaru3
        '
        Me.rdTMaru3.AutoSize = True
        Me.rdTMaru3.Location = New System.Drawing.Point(7, 63)
        Me.rdTMaru3.Name = "rdTMaru3"
        Me.rdTMaru3.Size = New System.Drawing.Size(64, 16)
        Me.rdTMaru3.TabIndex = 2
        Me.rdTMaru3.TabStop = True
        Me.rdTMaru3.Text = "切り捨て"
        Me.rdTMaru3.UseVisualStyleBackColor = True
        '
        'rdTMaru2
        '
        Me.rdTMaru2.AutoSize = True
        Me.rdTMaru2.Location = New System.Drawing.Point(7, 41)
        Me.rdTMaru2.Name = "rdTMaru2"
        Me.rdTMaru2.Size = New System.Drawing.Size(65, 16)
        Me.rdTMaru2.TabIndex = 1
        Me.rdTMaru2.TabStop = True
        Me.rdTMaru2.Text = "切り上げ"
        Me.rdTMaru2.UseVisualStyleBackColor = True
        '
        'rdTMaru1
        '
        Me.rdTMaru1.AutoSize = True
        Me.rdTMaru1.Location = New System.Drawing.Point(7, 19)
        Me.rdTMaru1.Name = "rdTMaru1"
        Me.rdTMaru1.Size = New System.Drawing.Size(71, 16)
        Me.rdTMaru1.TabIndex = 0
        Me.rdTMaru1.TabStop = True
        Me.rdTMaru1.Text = "四捨五入"
        Me.rdTMaru1.UseVisualStyleBackColor = True
        '
        'gbTTani
        '
        Me.gbTTani.Controls.Add(Me.rdTTani4)
        Me.gbTTani.Controls.Add(Me.rdTTani3)
        Me.gbTTani.Controls.Add(Me.rdTTani2)
        Me.gbTTani.Controls.Add(Me.rdTTani1)
        Me.gbTTani.Location = New System.Drawing.Point(6, 18)
        Me.gbTTani.Name = "gbTTani"
        Me.gbTTani.Size = New System.Drawing.Size(83, 111)
        Me.gbTTani.TabIndex = 0
        Me.gbTTani.TabStop = False
        Me.gbTTani.Text = "出力単位"
        '
        'rdTTani4
        '
        Me.rdTTani4.AutoSize = True
        Me.rdTTani4.Location = New System.Drawing.Point(7, 85)
        Me.rdTTani4.Name = "rdTTani4"
        Me.rdTTani4.Size = New System.Drawing.Size(53, 16)
        Me.rdTTani4.TabIndex = 3
        Me.rdTTani4.TabStop = True
        Me.rdTTani4.Text = "50mm"
        Me.rdTTani4.UseVisualStyleBackColor = True
        '
        'rdTTani3
        '
        Me.rdTTani3.AutoSize = True
        Me.rdTTani3.Location = New System.Drawing.Point(7, 63)
        Me.rdTTani3.Name = "rdTTani3"
        Me.rdTTani3.Size = New System.Drawing.Size(53, 16)
        Me.rdTTani3.TabIndex = 2
        Me.rdTTani3.TabStop = True
        Me.rdTTani3.Text = "10mm"
        Me.rdTTani3.UseVisualStyleBackColor = True
        '
        'rdTTani2
        '
        Me.rdTTani2.AutoSize = True
        Me.rdTTani2.Location = New System.Drawing.Point(7, 41)
        Me.rdTTani2.Name = "rdTTani2"
        Me.rdTTani2.Size = New System.Drawing.Size(47, 16)
        Me.rdTTani2.TabIndex = 1
        Me.rdTTani2.TabStop = True
        Me.rdTTani2.Text = "5mm"
        Me.rdTTani2.UseVisualStyleBackColor = True
        '
        'rdTTani1
        '
        Me.rdTTani1.AutoSize = True
        Me.rdTTani1.Location = New System.Drawing.Point(7, 19)
        Me.rdTTani1.Name = "rdTTani1"
        Me.rdTTani1.Size = New System.Drawing.Size(47, 16)
        Me.rdTTani1.TabIndex = 0
        Me.rdTTani1.TabStop = True
        Me.rdTTani1.Text = "1mm"
        Me.rdTTani1.UseVisualStyleBackColor = True
        '
        'gbJTekkin
        '
        Me.gbJTekkin.Controls.Add(Me.gbJMaru)
        Me.gbJTekkin.Controls.Add(Me.gbJKeta)
        Me.gbJTekkin.Location = New System.Drawing.Point(197, 18)
        Me.gbJTekkin.Name = "gbJTekkin"
        Me.gbJTekkin.Size = New System.Drawing.Size(185, 154)
        Me.gbJTekkin.TabIndex = 1
        Me.gbJTekkin.TabStop = False
        Me.gbJTekkin.Text = "鉄筋重量合計"
        '
        'gbJMaru
        '
        Me.gbJMaru.Controls.Add(Me.rdJMaru4)
        Me.gbJMaru.Controls.Add(Me.rdJMaru3)
        Me.gbJMaru.Controls.Add(Me.rdJMaru2)
        Me.gbJMaru.Controls.Add(Me.rdJMaru1)
        Me.gbJMaru.Location = New System.Drawing.Point(96, 18)
        Me.gbJMaru.Name = "gbJMaru"
        Me.gbJMaru.Size = New System.Drawing.Size(83, 130)
        Me.gbJMaru.TabIndex = 1
        Me.gbJMaru.TabStop = False
        Me.gbJMaru.Text = "桁丸め"
        '
        'rdJMaru4
        '
        Me.rdJMaru4.AutoSize = True
        Me.rdJMaru4.Location = New System.Drawing.Point(7, 85)
        Me.rdJMaru4.Name = "rdJMaru4"
        Me.rdJMaru4.Size = New System.Drawing.Size(71, 16)
        Me.rdJMaru4.TabIndex = 3
        Me.rdJMaru4.TabStop = True
        Me.rdJMaru4.Text = "五捨五入"
        Me.rdJMaru4.UseVisualStyleBackColor = True
        '
        'rdJMaru3
        '
        Me.rdJMaru3.AutoSize = True
        Me.rdJMaru3.Location = New System.Drawing.Point(7, 63)
        Me.rdJMaru3.Name = "rdJMaru3"
        Me.rdJMaru3.Size = New System.Drawing.Size(64, 16)
        Me.rdJMaru3.TabIndex = 2
        Me.rdJMaru3.TabStop = True
        Me.rdJMaru3.Text = "切り捨て"
        Me.rdJMaru3.UseVisualStyleBackColor = True
        '
        'rdJMaru2
        '
        Me.rdJMaru2.AutoSize = True
        Me.rdJMaru2.Location = New System.Drawing.Point(7, 41)
        Me.rdJMaru2.Name = "rdJMaru2"
        Me.rdJMaru2.Size = New System.Drawing.Size(65, 16)
        Me.rdJMaru2.TabIndex = 1
        Me.rdJMaru2.TabStop = True
        Me.rdJMaru2.Text = "切り上げ"
        Me.rdJMaru2.UseVisualStyleBackColor = True
        '
        'rdJMaru1
        '
        Me.rdJMaru1.AutoSize = True
        Me.rdJMaru1.Location = New System.Drawing.Point(7, 19)
        Me.rdJMaru1.Name = "rdJMaru1"
        Me.rdJMaru1.Size = New System.Drawing.Size(71, 16)
        Me.rdJMaru1.TabIndex = 0
        Me.rdJMaru1.TabStop = True
        Me.rdJMaru1.Text = "四捨五入"
        Me.rdJMaru1.UseVisualStyleBackColor = True
        '
        'gbJKeta
        '
        Me.gbJKeta.Controls.Add(Me.rdJKeta5)
        Me.gbJKeta.Controls.Add(Me.rdJKeta4)
        Me.gbJKeta.Controls.Add(Me.rdJKeta3)
        Me.gbJKeta.Controls.Add(Me.rdJKeta2)
        Me.gbJKeta.Controls.Add(Me.rdJKeta1)
        Me.gbJKeta.Location = New System.Drawing.Point(6, 18)
        Me.gbJKeta.Name = "gbJKeta"
        Me.gbJKeta.Size = New System.Drawing.Size(83, 130)
        Me.gbJKeta.TabIndex = 0
        Me.gbJKeta.TabStop = False
        Me.gbJKeta.Text = "出力桁数"
        '
        'rdJKeta5
        '
        Me.rdJKeta5.AutoSize = True
        Me.rdJKeta5.Location = New System.Drawing.Point(7, 107)
        Me.rdJKeta5.Name = "rdJKeta5"
        Me.rdJKeta5.Size = New System.Drawing.Size(65, 16)
        Me.rdJKeta5.TabIndex = 4
        Me.rdJKeta5.TabStop = True
        Me.rdJKeta5.Text = "有効3桁"
        Me.rdJKeta5.UseVisualStyleBackColor = True
        '
        'rdJKeta4
        '
        Me.rdJKeta4.AutoSize = True
        Me.rdJKeta4.Location = New System.Drawing.Point(7, 85)
        Me.rdJKeta4.Name = "rdJKeta4"
        Me.rdJKeta4.Size = New System.Drawing.Size(67, 16)
        Me.rdJKeta4.TabIndex = 3
        Me.rdJKeta4.TabStop = True
        Me.rdJKeta4.Text = "9999.999"
        Me.rdJKeta4.UseVisualStyleBackColor = True
        '
        'rdJKeta3
        '
        Me.rdJKeta3.AutoSize = True
        Me.rdJKeta3.Location = New System.Drawing.Point(7, 63)
        Me.rdJKeta3.Name = "rdJKeta3"
        Me.rdJKeta3.Size = New System.Drawing.Size(61, 16)
        Me.rdJKeta3.TabIndex = 2
        Me.rdJKeta3.TabStop = True
        Me.rdJKeta3.Text = "9999.99"
        Me.rdJKeta3.UseVisualStyleBackColor = True
        '
        'rdJKeta2
        '
        Me.rdJKeta2.AutoSize = True
        Me.rdJKeta2.Location = New System.Drawing.Point(7, 41)
        Me.rdJKeta2.Name = "rdJKeta2"
        Me.rdJKeta2.Size = New System.Drawing.Size(55, 16)
        Me.rdJKeta2.TabIndex = 1
        Me.rdJKeta2.TabStop = True
        Me.rdJKeta2.Text = "9999.9"
        Me.rdJKeta2.UseVisualStyleBackColor = True
        '
        'rdJKeta1
        '
        Me.rdJKeta1.AutoSize = True
        Me.rdJKeta1.Location = New System.Drawing.Point(7, 19)
        Me.rdJKeta1.Name = "rdJKeta1"
        Me.rdJKeta1.Size = New System.Drawing.Size(47, 16)
        Me.rdJKeta1.TabIndex = 0
        Me.rdJKeta1.TabStop = True
        Me.rdJKeta1.Text = "9999"
        Me.rdJKeta1.UseVisualStyleBackColor = True
        '
        'gbOneTekkin
        '
        Me.gbOneTekkin.Controls.Add(Me.gbOneMaru)
        Me.gbOneTekkin.Controls.Add(Me.gbOneKeta)
        Me.gbOneTekkin.Location = New System.Drawing.Point(6, 18)
        Me.gbOneTekkin.Name = "gbOneTekkin"
        Me.gbOneTekkin.Size = New System.Drawing.Size(185, 154)
        Me.gbOneTekkin.TabIndex = 0
        Me.gbOneTekkin.TabStop = False
        Me.gbOneTekkin.Text = "1本当たりの鉄筋重量"
        '
        'gbOneMaru
        '
        Me.gbOneMaru.Controls.Add(Me.rdOneMaru4)
        Me.gbOneMaru.Controls.Add(Me.rdOneMaru3)
        Me.gbOneMaru.Controls.Add(Me.rdOneMaru2)
        Me.gbOneMaru.Controls.Add(Me.rdOneMaru1)
        Me.gbOneMaru.Location = New System.Drawing.Point(96, 18)
        Me.gbOneMaru.Name = "gbOneMaru"
        Me.gbOneMaru.Size = New System.Drawing.Size(83, 130)
        Me.gbOneMaru.TabIndex = 1
        Me.gbOneMaru.TabStop = False
        Me.gbOneMaru.Text = "桁丸め"
        '
        'rdOneMaru4
        '
        Me.rdOneMaru4.AutoSize = True
        Me.rdOneMaru4.Location = New System.Drawing.Point(7, 85)
        Me.rdOneMaru4.Name = "rdOneMaru4"
        Me.rdOneMaru4.Size = New System.Drawing.Size(71, 16)
        Me.rdOneMaru4.TabIndex = 3
        Me.rdOneMaru4.TabStop = True
        Me.rdOneMaru4.Text = "五捨五入"
        Me.rdOneMaru4.UseVisualStyleBackColor = True
        '
        'rdOneMaru3
        '
        Me.rdOneMaru3.AutoSize = True
        Me.rdOneMaru3.Location = New System.Drawing.Point(7, 63)
        Me.rdOneMaru3.Name = "rdOneMaru3"
        Me.rdOneMaru3.Size = New System.Drawing.Size(64, 16)
        Me.rdOneMaru3.TabIndex = 2
        Me.rdOneMaru3.TabStop = True
        Me.rdOneMaru3.Text = "切り捨て"
        Me.rdOneMaru3.UseVisualStyleBackColor = True
        '
        'rdOneMaru2
        '
        Me.rdOneMaru2.AutoSize = True
        Me.rdOneMaru2.Location = New System.Drawing.Point(7, 41)
        Me.rdOneMaru2.Name = "rdOneMaru2"
        Me.rdOneMaru2.Size = New System.Drawing.Size(65, 16)
        Me.rdOneMaru2.TabIndex = 1
        Me.rdOneMaru2.TabStop = True
        Me.rdOneMaru2.Text = "切り上げ"
        Me.rdOneMaru2.UseVisualStyleBackColor = True
        '
        'rdOneMaru1
        '
        Me.rdOneMaru1.AutoSize = True
        Me.rdOneMaru1.Location = New System.Drawing.Point(7, 19)
        Me.rdOneMaru1.Name = "rdOneMaru1"
        Me.rdOneMaru1.Size = New System.Drawing.Size(71, 16)
        Me.rdOneMaru1.TabIndex = 0
        Me.rdOneMaru1.TabStop = True
        Me.rdOneMaru1.Text = "四捨五入"
        Me.rdOneMaru1.UseVisualStyleBackColor = True
        '
        'gbOneKeta
        '
        Me.gbOneKeta.Controls.Add(Me.rdOneKeta5)
        Me.gbOneKeta.Controls.Add(Me.rdOneKeta4)
        Me.gbOneKeta.Controls.Add(Me.rdOneKeta3)
        Me.gbOneKeta.Controls.Add(Me.rdOneKeta2)
        Me.gbOneKeta.Controls.Add(Me.rdOneKeta1)
        Me.gbOneKeta.Location = New System.Drawing.Point(6, 18)
        Me.gbOneKeta.Name = "gbOneKeta"
        Me.gbOneKeta.Size = New System.Drawing.Size(83, 130)
        Me.gbOneKeta.TabIndex = 0
        Me.gbOneKeta.TabStop = False
        Me.gbOneKeta.Text = "出力桁数"
        '
        'rdOneKeta5
        '
        Me.rdOneKeta5.AutoSize = True
        Me.rdOneKeta5.Location = New System.Drawing.Point(7, 107)
        Me.rdOneKeta5.Name = "rdOneKeta5"
        Me.rdOneKeta5.Size = New System.Drawing.Size(65, 16)
        Me.rdOneKeta5.TabIndex = 4
        Me.rdOneKeta5.TabStop = True
        Me.rdOneKeta5.Text = "有効3桁"
        Me.rdOneKeta5.UseVisualStyleBackColor = True
        '
        'rdOneKeta4
        '
        Me.rdOneKeta4.AutoSize = True
        Me.rdOneKeta4.Location = New System.Drawing.Point(7, 85)
        Me.rdOneKeta4.Name = "rdOneKeta4"
        Me.rdOneKeta4.Size = New System.Drawing.Size(67, 16)
        Me.rdOneKeta4.TabIndex = 3
        Me.rdOneKeta4.TabStop = True
        Me.rdOneKeta4.Text = "9999.999"
        Me.rdOneKeta4.UseVisualStyleBackColor = True
        '
        'rdOneKeta3
        '
        Me.rdOneKeta3.AutoSize = True
        Me.rdOneKeta3.Location = New System.Drawing.Point(7, 63)
        Me.rdOneKeta3.Name = "rdOneKeta3"
        Me.rdOneKeta3.Size = New System.Drawing.Size(61, 16)
        Me.rdOneKeta3.TabIndex = 2
        Me.rdOneKeta3.TabStop = True
        Me.rdOneKeta3.Text = "9999.99"
        Me.rdOneKeta3.UseVisualStyleBackColor = True
        '
        'rdOneKeta2
        '
        Me.rdOneKeta2.AutoSize = True
        Me.rdOneKeta2.Location = New System.Drawing.Point(7, 41)
        Me.rdOneKeta2.Name = "rdOneKeta2"
        Me.rdOneKeta2.Size = New System.Drawing.Size(55, 16)
        Me.rdOneKeta2.TabIndex = 1
        Me.rdOneKeta2.TabStop = True
        Me.rdOneKeta2.Text = "9999.9"
        Me.rdOneKeta2.UseVisualStyleBackColor = True
        '
        'rdOneKeta1
        '
        Me.rdOneKeta1.AutoSize = True
        Me.rdOneKeta1.Location = New System.Drawing.Point(7, 19)
        Me.rdOneKeta1.Name = "rdOneKeta1"
        Me.rdOneKeta1.Size = New System.Drawing.Size(47, 16)
        Me.rdOneKeta1.TabIndex = 0
        Me.rdOneKeta1.TabStop = True
        Me.rdOneKeta1.Text = "9999"
        Me.rdOneKeta1.UseVisualStyleBackColor = True
        '
        'btInitialize
        '
        Me.btInitialize.Location = New System.Drawing.Point(201, 372)
        Me.btInitialize.Name = "btInitialize"
        Me.btInitialize.Size = New System.Drawing.Size(75, 23)
        Me.btInitialize.TabIndex = 12
        Me.btInitialize.Text = "初期状態"
        Me.btInitialize.UseVisualStyleBackColor = True
        '
        'BaseDataForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(446, 400)
        Me.Controls.Add(Me.btInitialize)
        Me.Controls.Add(Me.gbBaseDate)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BaseDataForm"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "基本データ入力"
        Me.gbBaseDate.ResumeLayout(False)
        Me.gbBaseDate.PerformLayout()
        CType(Me.nmTugiBai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmTugiInval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbKasaneKei.ResumeLayout(False)
        Me.gbKasaneKei.PerformLayout()
        Me.gbTTekin.ResumeLayout(False)
        Me.gbTMaru.ResumeLayout(False)
        Me.gbTMaru.PerformLayout()
        Me.gbTTani.ResumeLayout(False)
        Me.gbTTani.PerformLayout()
        Me.gbJTekkin.ResumeLayout(False)
        Me.gbJMaru.ResumeLayout(False)
        Me.gbJMaru.PerformLayout()
        Me.gbJKeta.ResumeLayout(False)
        Me.gbJKeta.PerformLayout()
        Me.gbOneTekkin.ResumeLayout(False)
        Me.gbOneMaru.ResumeLayout(False)
        Me.gbOneMaru.PerformLayout()
        Me.gbOneKeta.ResumeLayout(False)
        Me.gbOneKeta.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents gbBaseDate As System.Windows.Forms.GroupBox
    Friend WithEvents gbOneTekkin As System.Windows.Forms.GroupBox
    Friend WithEvents gbOneKeta As System.Windows.Forms.GroupBox
    Friend WithEvents rdOneKeta1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneKeta5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneKeta4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneKeta3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneKeta2 As System.Windows.Forms.RadioButton
    Friend WithEvents gbOneMaru As System.Windows.Forms.GroupBox
    Friend WithEvents rdOneMaru4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneMaru3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneMaru2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdOneMaru1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbJTekkin As System.Windows.Forms.GroupBox
    Friend WithEvents gbJMaru As System.Windows.Forms.GroupBox
    Friend WithEvents rdJMaru4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJMaru3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJMaru2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJMaru1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbJKeta As System.Windows.Forms.GroupBox
    Friend WithEvents rdJKeta5 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJKeta4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJKeta3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJKeta2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdJKeta1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbTTekin As System.Windows.Forms.GroupBox
    Friend WithEvents gbTMaru As System.Windows.Forms.GroupBox
    Friend WithEvents rdTMaru4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTMaru3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTMaru2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTMaru1 As System.Windows.Forms.RadioButton
    Friend WithEvents gbTTani As System.Windows.Forms.GroupBox
    Friend WithEvents rdTTani4 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTTani3 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTTani2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdTTani1 As System.Windows.Forms.RadioButton
    Friend WithEvents laMageKei As System.Windows.Forms.Label
    Friend WithEvents gbKasaneKei As System.Windows.Forms.GroupBox
    Friend WithEvents rdKasaneKei2 As System.Windows.Forms.RadioButton
    Friend WithEvents rdKasaneKei1 As System.Windows.Forms.RadioButton
    Friend WithEvents laMageKeiOver As System.Windows.Forms.Label
    Friend WithEvents cbMageKei As System.Windows.Forms.ComboBox
    Friend WithEvents cbTugiKei As System.Windows.Forms.ComboBox
    Friend WithEvents laTugiKei As System.Windows.Forms.Label
    Friend WithEvents laTubiBaiR As System.Windows.Forms.Label
    Friend WithEvents laTubiBai As System.Windows.Forms.Label
    Friend WithEvents laTugiInvalMM As System.Windows.Forms.Label
    Friend WithEvents laTugiInval As System.Windows.Forms.Label
    Friend WithEvents laTugiKeiOver As System.Windows.Forms.Label
    Friend WithEvents ckHenkaTable As System.Windows.Forms.CheckBox
    Friend WithEvents ckMageGen As System.Windows.Forms.CheckBox
    Friend WithEvents nmTugiInval As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents nmTugiBai As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents btInitialize As System.Windows.Forms.Button
End Class
