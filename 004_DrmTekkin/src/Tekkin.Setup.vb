' Builds the reinforcing-bar table editing form from an XML file whose path is the first
' command-line argument. The constructor loads that file, a weight table file and a figure list
' file, then fills the bar grid, weight grid, figure list and print settings. The bar grid's first
' row decides the first figure drawn. LKeta, ListD, ListH, SDWeight and Aspect are shared module
' state. They are read from or written back to by the settings and weight routines.
Imports System.Text
Imports System.IO
Imports DrmInterface

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    Private bReqSavTek As Boolean = False       ' BOOL    bReqSavTek;
    Friend bReqSavTei As Boolean = False       ' BOOL    bReqSavTei;

    Private WithEvents Check As New FarPoint.Win.FpCheckBox     ' 丸め方法用

    Public Sub New()
        InitializeComponent()

        Dim bmp As Bitmap
        Dim weightName As String
        Dim img As Image
        Dim asm As System.Reflection.Assembly
        Dim args() As String
        Dim tek As Tekiyo
        Dim code As Integer
        Dim figNo As Integer
        Dim item As GrapeCity.Win.Editors.ListItem
        Dim idx As Integer
        Dim gr As Graphics

        Try
            ' The option arrays must exist before LoadSettingGrid, because SetRadio and GetRadio
            ' pick buttons from them by index.
            LengOpts = {LengOpt_1, LengOpt_2, LengOpt_3, LengOpt_4, LengOpt_5}
            Keta1Opts = {KetaOpt1_1, KetaOpt1_2, KetaOpt1_3, KetaOpt1_4}
            Keta2Opts = {KetaOpt2_1, KetaOpt2_2, KetaOpt2_3, KetaOpt2_4}

            RemoveSpreadOriginalKeyEvent(TekkinGrid)
            RemoveSpreadOriginalKeyEvent(WeightGrid)
            RemoveSpreadOriginalKeyEvent(ItemGrid)

            GlobalModule.Initialize()
            args = Environment.GetCommandLineArgs()
            UtlPath = Application.StartupPath
            ' args(0) is the program path, so fewer than two entries means no XML path was passed.
            ' ReqClose is then set and the constructor returns before any data is loaded.
            If args.Count < 2 Then
                MsgBox("単独では起動できません", MsgBoxStyle.Critical)
                ReqClose = True
                Exit Sub
            End If
            TmpPath = Path.GetTempPath()
            m_XmlFile = args(1)
            FileInc.FileLoad(m_XmlFile, m_FileInc)
            FileInc.FileLoad(m_XmlFile, m_FileInc)
            ' Either an empty table list or a zero volume count in the record header stops the
            ' form the same way.
            If m_FileInc.TekkinTbl.Count = 0 Or m_FileInc.RecVol.TekkinTblVol = 0 Then
                MsgBox("鉄筋質量表データがありません", MsgBoxStyle.Critical)
                ReqClose = True
                Exit Sub
            End If
            ReadTekkinData()

            '重量表
            weightName = ""
            m_SDWeight = New ClsSDWeight()
            ' The weight table named by DefName becomes both the combo text and the active
            ' SDWeight values.
            ClsSDWeight.FileLoad(UtlPath & "\SDWeight.xml", m_SDWeight)
            weightName = m_SDWeight.DefName
            SetWeightName(weightName)
            ReadWeightData(weightName)
            SetWeightGrid(weightName)

            '図形リスト
            tek = New Tekiyo()
            Tekiyo.FileLoad(UtlPath & "\tekiyo.xml", tek)
            img = Nothing
            asm = System.Reflection.Assembly.GetExecutingAssembly()
            For figNo = 1 To 89
                ' When tekiyo.xml has fewer than 89 entries, the later list items reuse the last
                ' loaded icon, or Nothing if none was loaded.
                If tek.Tek.Count >= figNo Then
                    img = Image.FromStream(asm.GetManifestResourceStream("DrmTekkin." & tek.Tek(figNo - 1).icon & ".ICO"))
                End If
                item = New GrapeCity.Win.Editors.ListItem(New Object() {New GrapeCity.Win.Editors.SubItem(figNo), New GrapeCity.Win.Editors.SubItem(img)})
                FigList.Items.Add(item)
            Next

            LoadSettingGrid()

            ' WkTekTbl is rebuilt entry by entry through copyTekkinTbl, so its indices match
            ' m_FileInc.TekkinTbl.
            WkTekTbl.Clear()
            For idx = 0 To m_FileInc.TekkinTbl.Count - 1
                WkTekTbl.Add(New FileInc.T_TekkinTbl())
                UTLSUB.copyTekkinTbl(m_FileInc.TekkinTbl(idx), WkTekTbl(idx))
            Next
            CreateTekFigData()

            bmp = New Bitmap(FigPicture.Size.Width, FigPicture.Size.Height)
            FigPicture.Image = bmp
            code = CInt(TekkinGridSheet.GetValue(0, 0))
            Aspect = Val(TekkinGridSheet.GetValue(0, 8))
            ' The first figure is drawn only when row 0 has both a positive code and a positive
            ' aspect ratio. Otherwise the bitmap is just cleared to white.
            If Aspect > 0 And code > 0 Then
                UpdateTekFigData()
                Exit Sub
            End If
            gr = Graphics.FromImage(FigPicture.Image)
            gr.Clear(Color.White)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly)
        End Try
    End Sub

    Public Sub LoadSettingGrid()
        Dim i As Integer
        Dim LTotal As Integer = 0
        Dim aryCombo() As System.Windows.Forms.ComboBox
        
        Dim hTextInput As GrapeCity.Win.Editors.GcNumber()
        
        Dim MiniWidth As Integer         'チェック表のスプレッド幅を最小列幅で割る（8が最小）
        ' Example: a width of 1000 gives 1000/30 = 33.3, then /15 = 2.22, truncated to 2, then
        ' times 15 = 30.
        MiniWidth = Fix(ItemGrid.Width / 30 / 15) * 15
        Call ListIniRead01()                'ドラフトDataSet (Step1)
            
        ' Grid に ドラフトの印刷リスト のセット
        For i = 1 To 8
            ' Grid rows 0 to 7 hold ListD entries 1 to 8. The widths are summed into LTotal for
            ' ListWidth.
            ItemGridSheet.Cells(i - 1, 0).Value = ListD(1, i).HWIT    ' 列幅
            LTotal += ListD(1, i).HWIT
            ItemGridSheet.Cells(i - 1, 1).Value = ListD(1, i).HST1    ' 棄却文字(前置分)
            ItemGridSheet.Cells(i - 1, 2).Value = ListD(1, i).HST2    ' 棄却文字(後置分)
        Next
        'ラジオボタン
        Call SetRadio(TekLenFlg, LengOpts)

        'テキストボックスの配列作成
        hTextInput = {TextInp0, TextInp1, TextInp2, TextInp3, TextInp4, TextInp5, TextInp6, TextInp7, TextInp8, TextInp9, TextInp10}
        
        '小数点以下桁数
        TextInp0.Value = LKeta(1)
        Call SetRadio(LKeta(2), Keta1Opts)
        ' Values of 4 or more are not shown as a number. The check box is ticked instead, and
        ' UpdateControlStatus then uses 3 decimals for column 7.
        If LKeta(3) < 4 Then
            hTextInput(1).Value = LKeta(3)
        Else
            KetaCheck.Checked = True
            TextInp1.Enabled = False
        End If
        Call SetRadio(LKeta(4), Keta2Opts)

        '用紙余白
        hTextInput(2).Value = ListH(1, 1) / 10
        hTextInput(3).Value = ListH(1, 2) / 10
        hTextInput(4).Value = ListH(1, 3) / 10

        ' 印刷項目
        hTextInput(5).Value = Integer.Parse(Mid(Str$(ListN1), 2))    'チェック表１印刷項目
        hTextInput(6).Value = Integer.Parse(Mid(Str$(ListN2), 2))    'チェック表２印刷項目

        '幅荷重表用最小幅計算式
        ListWidth.Text = Format(LTotal, "0.0")

        '文字フォント
        hTextInput(7).Value = LSFntH(1, 1) / 10  'Ｙ軸文字フォント
        hTextInput(8).Value = LSFntH(1, 2) / 10  'Ｘ軸文字フォント
        hTextInput(9).Value = LSFntH(1, 3) / 10  '表題文字フォント
        hTextInput(10).Value = LSFntH(1, 4) / 10  '値・備考文字フォント

        'colコンボボックス表示
        aryCombo = {ColCombo0, ColCombo1, ColCombo2, ColCombo3, ColCombo4, ColCombo5, ColCombo6}
        For i = 1 To 7
            aryCombo(i - 1).SelectedIndex = CInt(Mid$(Str$(LScol(1, i)), 2))    '表示項目桁数
        Next
        aryCombo(0).SelectedValue = Mid(Str$(LScol(1, 7)), 2)                    '表示単位
        Title.Text = ListTitle(1)                                                '表題

        ' This runs last so the grid's decimal places and LKeta reflect the controls just loaded.
        Call UpdateControlStatus()

    End Sub
    Private Sub UpdateControlStatus()
        '小数点以下桁数
        CType(TekkinGridSheet.Columns(6).CellType, FarPoint.Win.Spread.CellType.NumberCellType).DecimalPlaces = TextInp0.Value

        TextInp1.Enabled = Not KetaCheck.Checked
        Dim digit As Integer = CInt(If(TextInp1.Enabled = False, 3, TextInp1.Value))
        CType(TekkinGridSheet.Columns(7).CellType, FarPoint.Win.Spread.CellType.NumberCellType).DecimalPlaces = digit

        ' The current control values are written back into LKeta 1 to 4, keeping it in step with
        ' the screen.
        LKeta(1) = TextInp0.Value
        GetRadio(LKeta(2), Keta1Opts)
        LKeta(3) = TextInp1.Value
        GetRadio(LKeta(4), Keta2Opts)

    End Sub
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '　鉄筋図形(アスペクト比考慮)
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Private Sub UpdateTekFigure()
        Dim key As Integer    ' 鉄筋コード
        Dim Row As Integer    ' 現在行

        Row = TekkinGridSheet.ActiveRowIndex
        key = TekkinGridSheet.GetValue(Row, 0)  'シートのコード
        ' Draws with whatever figure data is already loaded and does not reread it for the row's
        ' code.
        Aspect = CDbl(TekkinGridSheet.Cells(Row, 8).Value)

        Call DrawTekFigure(Aspect)       ' 直接図形を書く

    End Sub
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    '　鉄筋図形更新(アスペクト比考慮)
    '－－－－－－－－－－－－－－－－－－－－－－－－－－－－－
    Private Sub UpdateTekFigData()
        Dim key As Integer        ' 鉄筋コード
        Dim Row As Integer        ' 現在行

        Row = TekkinGridSheet.ActiveRowIndex() 'スプレッド行
        key = TekkinGridSheet.GetValue(Row, 0)  'シートのコード
        Aspect = CDbl(TekkinGridSheet.Cells(Row, 8).Value) 'アスペクト比の取得

        ' Loads the figure for the active row's code before drawing, unlike UpdateTekFigure.
        ReadTekFigData(key)
        Call DrawTekFigure(Aspect)   ' ここで図形描き込み

    End Sub
    Public Sub ReadTekkinData()
        Dim i As Short
        Dim tbl As FileInc.T_TekkinTbl

        '構造体の初期化
        If m_FileInc Is Nothing Then
            m_FileInc = New FileInc
            Exit Sub
        End If

        With TekkinGridSheet
            i = 1
            ' RowCount covers every table entry. The loop stops at the first entry whose number is
            ' 0, so any rows after it stay blank.
            .RowCount = m_FileInc.TekkinTbl.Count
            For j As Short = 0 To m_FileInc.TekkinTbl.Count - 1

                If m_FileInc.TekkinTbl.ElementAt(j).TekkinBango = 0 Then
                    Exit For
                End If
                tbl = m_FileInc.TekkinTbl(j)
                ' i is a one-based row counter, so BefRow ends as the count of rows written.
                BefRow = i

                '１行に鉄筋表の値を書き込み
                '－－－－－－－－－－－－－－－－－－
                .Cells(i - 1, 0).Value = RTrim(tbl.TekkinBango)
                .Cells(i - 1, 1).Value = RTrim$(tbl.TekkinKigou) & LTrim(CStr(tbl.TekkinNo))
                .Cells(i - 1, 2).Value = Format$(tbl.TekkinKei, "0")
                .Cells(i - 1, 3).Value = Format$(tbl.TekkinTyou, "0")
                .Cells(i - 1, 4).Value = Format$(tbl.TekkinHonsu, "0")
                ' Right keeps only the last characters. For example, 1234.567 formatted as
                ' "1234.567" is cut to "34.567" in this six-character column.
                .Cells(i - 1, 5).Value = Right(Format$(tbl.TaniJuryo, "0.000"), 6)
                .Cells(i - 1, 6).Value = Right(Format$(tbl.HonJuryo, "0.000"), 8)
                .Cells(i - 1, 7).Value = Right(Format$(tbl.Juryo, "0.000"), 8)
                ' A zero aspect ratio is shown as 1.00.
                If tbl.TekAspect = 0 Then tbl.TekAspect = 1
                .Cells(i - 1, 8).Value = Format$(tbl.TekAspect, "0.00")
                .Cells(i - 1, 9).Value = Format$(tbl.Henkaflg, "0")
                i += 1

            Next
        End With
        ' Row 0 becomes active, which UpdateTekFigData relies on through ActiveRowIndex.
        TekkinGridSheet.SetActiveCell(0, 1)

    End Sub

    '重量表
    Private Sub SetWeightName(ByRef WeightName As String)
        Dim txt As String

        WeightCombo.Text = WeightName

        ' Names are appended without clearing the list, so every call adds the full set again.
        For i = 0 To m_SDWeight.Weight.Count - 1
            txt = m_SDWeight.Weight(i).name
            Me.WeightCombo.Items.Add(txt)
        Next

    End Sub

    ' 重量表の値を、鉄筋重量配列に設定
    Public Sub ReadWeightData(ByRef WeightName As String)
        Dim i As Integer
        Dim j As Integer
        Dim work As String
        Dim val As String
        Dim no As Integer

        ' All 52 slots are zeroed first, so weights missing from the chosen table read as 0.
        For i = 0 To 51
            SDWeight(i) = 0
        Next

        ' 重量ファイルの内部データに名がある数だけ、ループ
        For i = 0 To m_SDWeight.Weight.Count - 1
            ' 指定した名前とマッチするか
            If m_SDWeight.Weight(i).name <> WeightName Then Continue For
            ' 指定した名前の持つアイテム分、ループ
            For j = 0 To m_SDWeight.Weight(i).items.Count - 1
                work = m_SDWeight.Weight(i).items(j).key
                val = m_SDWeight.Weight(i).items(j).val
                ' The first run of digits in the key gives the slot. For example, "D13" stores its
                ' value in SDWeight(13). Only numbers from 1 to 51 are stored.
                Dim rg As New System.Text.RegularExpressions.Regex("(?<no>\d+)")
                Dim m As System.Text.RegularExpressions.Match = rg.Match(work)
                If m.Success Then
                    no = m.Groups(1).Value
                End If
                If no > 0 And no < 52 Then
                    SDWeight(no) = val
                End If
            Next
        Next

    End Sub

End Class
