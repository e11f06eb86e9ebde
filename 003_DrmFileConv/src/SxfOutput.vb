' Shows a dialog that converts the pages of a loaded DRM data set into SXF drawing files, in SFC
' or P21 form. The constructor counts elements per page, gathers page titles and fills the page
' list and font list. Pressing Exec calls CreateFile, which writes one file per checked page. For
' each file it builds the layer, colour, line-type, width and font tables (CreateTable), turns
' that page's elements into feature records grouped by sub-element number (ConvertFeature), and
' then writes assemblies and features. The code tables filled by CreateTable are indexed later by
' ConvertFeature, so CreateTable must run first for each file.
Imports System.IO
Imports System.Text

''' <summary>
''' SXFファイル変換クラス
''' </summary>
''' <remarks></remarks>
Partial Public Class SxfOutput
    ''DRMファイルデータクラス
    Private FileInc As DrmInterface.FileInc
    ''レイヤ情報
    Private LayerInfo As DrmInterface.LayerInfo
    ''ページ毎の要素数
    Private PageCount(0 To 35) As Integer
    ''ページ毎の図面表題
    Private TitleNames(0 To 35) As String

    ''ペン属性名称からSFCレイヤ名称への変換辞書
    Private LayerNameTable As Generic.Dictionary(Of String, String)
    ''データファイルのレイヤマップ→SFCレイヤコードへの変換テーブル
    Private LayerCodeTable() As Integer
    ''データファイルのレイヤマップＩＤ→ＳＦＣペンコードへの変換テーブル
    Private ColorCodeTable(,) As Integer
    ''データファイルの線種→SFC線種コードへの変換テーブル
    Private LineCodeTable(0 To 2) As Integer
    ''データファイルの線幅→SFC線幅コードへの変換テーブル
    Private LineWidthCodeTable() As Integer
    ''文字フォントコード
    Private FontCode As Integer

    ''線色定義
    Private Enum PenType
        ''' <summary>
        ''' PenType.First is compared with DrwTbl3.PenNo to pick the thin line width; the member
        ''' count also sizes the pen dimension of ColorCodeTable.
        ''' </summary>
        First
        Second
    End Enum

    ''出力する図面フィーチャのサブセット
    Private FeatureDict As Generic.Dictionary(Of Integer, Generic.List(Of Object))

    ''グループとして出力するフィーチャリスト
    Private GroupFeatureList As List(Of String)


    '' コンストラクタでDRMデータクラスを受け取る
    Public Sub New(ByRef data As DrmInterface.FileInc)

        ' Controls must exist before the list boxes and progress bar below are filled and
        ' positioned.
        Me.InitializeComponent()


        '' ＤＲＭデータクラスの保存
        Me.FileInc = data

        '' デフォルトレイヤ情報管理クラスを用意する
        Me.LayerInfo = New DrmInterface.LayerInfo()
        ' When the layer settings file can't be loaded, built-in defaults are used, so LayerInfo
        ' is always usable by CreateTable.
        If Not Me.LayerInfo.FileLoad(My.Settings.LayerInfoFileName) Then
            Me.LayerInfo.Initialize()
        End If

        '' 名称とSFC形式のレイヤ名称とを対応づける辞書を作成する
        Me.LayerNameTable = New Generic.Dictionary(Of String, String)
        ' Keys must match the layer names in LayerInfo exactly, because CreateTable looks them up
        ' with Item, which throws KeyNotFoundException for a missing name.
        With Me.LayerNameTable
            .Add("垂直方向鉄筋", "D-STR-STR1")
            .Add("水平方向鉄筋", "D-STR-STR2")
            .Add("左傾斜鉄筋", "D-STR-STR3")
            .Add("右傾斜鉄筋", "D-STR-STR4")
            .Add("複合鉄筋", "D-STR-STR5")
            .Add("鉄筋断面", "D-STR-STR7")
            .Add("組立筋", "D-STR-STR6")
            .Add("構造物外形線", "D-STR-DIM1")
            .Add("引き出し線", "D-STR-DIM4")
            .Add("配筋図寸法線", "D-STR-DIM2")
            .Add("鉄筋加工図", "D-STR-DIM8")
            .Add("加工図寸法線", "D-STR-DIM3")
            .Add("鉄筋表枠線", "D-MTR-FRAM")
            .Add("表内数値", "D-MTR-MTXT")
            .Add("表題", "D-MTR")
            .Add("その他", "D-THR")
            .Add("基準線・補助線", "D-BMK")
        End With


        ''データファイルに含まれる図面数を数えておく
        Dim I As Integer
        ' PageNo is 1-based and PageCount is 0-based, so page 1 is counted in slot 0. Pages
        ' outside 1 to 36 are ignored.
        For I = 0 To Me.FileInc.KanriTbl.Count - 1
            Dim PageIndex As Short = Me.FileInc.KanriTbl(I).PageNo - 1
            If PageIndex >= 0 And PageIndex <= UBound(Me.PageCount) Then
                Me.PageCount(PageIndex) += 1
            End If
        Next

        ''図面枠レイヤの文字要素を抽出して図面の表題とする
        For Each DrwTbl3 As DrmInterface.FileInc.T_PrmDrwTbl3 In Me.FileInc.PrmDrwTbl
            ' Only text elements (DataElm 2, the same code ConvertFeature treats as text) on layer
            ' 15 become titles. ObjName is a 1-based index into KanriTbl, which gives the
            ' element's page.
            If DrwTbl3.Layer = 15 AndAlso DrwTbl3.DataElm = 2 AndAlso DrwTbl3.ObjName <= Me.FileInc.KanriTbl.Count Then
                Dim PageNo As Short = Me.FileInc.KanriTbl(DrwTbl3.ObjName - 1).PageNo
                Dim Idx As Short = PageNo - 1
                If Idx >= 0 And Idx < 36 Then
                    ' A page with several such texts gets them joined in table order, for example
                    ' "A, B".
                    If String.IsNullOrEmpty(Me.TitleNames(Idx)) Then
                        Me.TitleNames(Idx) = DrwTbl3.MojiRETU
                    Else
                        Me.TitleNames(Idx) &= ", " & DrwTbl3.MojiRETU
                    End If
                End If
            End If
        Next

        ''リストボックスに項目を追加する
        Me.TitleList.Items.Clear()
        For I = 0 To UBound(Me.PageCount)

            ' Each row holds the page title and the element count for that page.
            Me.TitleList.Items.Add(New GrapeCity.Win.Editors.ListItem({New GrapeCity.Win.Editors.SubItem(Me.TitleNames(I)), New GrapeCity.Win.Editors.SubItem(Me.PageCount(I))}))

            ' Pages holding more than one element start checked.
            If Me.PageCount(I) > 1 Then
                ' 2ページ目以降があるものについてはデフォルトでチェックを入れておく
                Me.TitleList.Items(I).Checked = True
            End If

        Next

        ''インストールされているフォント名コレクションを取得する
        Dim FontColleciton As New Drawing.Text.InstalledFontCollection()

        ''コレクションに登録されているFontFamilyオブジェクトの配列を取得する
        Dim Families As System.Drawing.FontFamily() = FontColleciton.Families

        ''フォント名のみリストボックスに追加する
        For Each Family As Drawing.FontFamily In Families

            ' Only family names are stored; CreateTable writes the selected name into the font
            ' table.
            Me.FontCombo.Items.Add(Family.Name)

        Next

        ''初期選択項目を設定する
        Me.FontCombo.SelectedItem = "ＭＳ ゴシック"

        ''進捗バーの位置やサイズをパスのテキストボックスと合わせる
        Me.OutputProgress.Left = Me.PathText.Left
        ' The progress bar sits exactly over the path box so that ExecButton_Click can swap one
        ' for the other during conversion.
        Me.OutputProgress.Top = Me.PathText.Top
        Me.OutputProgress.Width = Me.PathText.Width
        Me.OutputProgress.Height = Me.PathText.Height

    End Sub

    ''' <summary>
    ''' 参照ボタンクリック時のイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BrowseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BrowseButton.Click

        ' The filter and default extension follow the selected output format, so the dialog
        ' proposes the right file type.
        Me.SaveFileDlg.Title = My.Resources.SxfOutputTitle
        Me.SaveFileDlg.Filter = If(Me.OutputType1Radio.Checked, My.Resources.SfcOutputFileFilter, My.Resources.P21OutputFileFilter)
        Me.SaveFileDlg.DefaultExt = If(Me.OutputType1Radio.Checked, My.Settings.SfcFileExtension, My.Settings.P21FileExtension).ToUpper()
        Dim Path As String = Trim(Me.PathText.Text)

        ' An existing path is split so the dialog opens in its folder with its file name filled
        ' in.
        If Path <> "" Then
            Me.SaveFileDlg.InitialDirectory = IO.Path.GetDirectoryName(Path)
            Me.SaveFileDlg.FileName = IO.Path.GetFileName(Path)
        Else
            Me.SaveFileDlg.FileName = ""
        End If

        If Me.SaveFileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            Me.PathText.Text = Trim(Me.SaveFileDlg.FileName)
        End If

    End Sub

    ''' <summary>
    ''' 変換実行ボタンクリック時のイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ExecButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExecButton.Click

        ' Checks run in order: at least one page checked, a path given, an existing folder and a
        ' non-empty file name. Each failure shows a warning and stops.
        If Me.TitleList.CheckedIndices.Count = 0 Then
            MessageBox.Show(My.Resources.ErrMsgNoDrawingMap, My.Resources.SxfOutputTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        '' カレントパス取得
        Dim Path As String = Trim(Me.PathText.Text)
        If Path = "" Then
            MessageBox.Show(My.Resources.ErrMsgNoConvertFilename, My.Resources.SxfOutputTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(Path)) Or IO.Path.GetFileName(Path) = "" Then
            MessageBox.Show(My.Resources.ErrMsgInvalidConvertFilename, My.Resources.SxfOutputTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        '' 選択されているはずの拡張子と異なっている場合は補完する
        Dim Ext As String = If(Me.OutputType1Radio.Checked, My.Settings.SfcFileExtension, My.Settings.P21FileExtension).ToUpper()
        ' The comparison ignores case and adds the extension instead of replacing it, so
        ' "plan.txt" becomes "plan.txt.EXT", where EXT stands for the configured extension.
        If IO.Path.GetExtension(Path).ToUpper() <> "." & Ext Then
            Path = Path & "." & Ext
        End If

        ' 変換中は表示を切り替える
        Me.Cursor = Cursors.WaitCursor
        Me.PathText.Visible = False
        ' The maximum equals the number of files to write. The value starts at 1 and CreateFile
        ' adds 1 per file, capped at the maximum.
        Me.OutputProgress.Maximum = Me.TitleList.CheckedIndices.Count
        Me.OutputProgress.Value = 1 '' 進捗状況を最初から＋１の位置に進めておく(最後はわざと満タンにならないようにする)
        Me.OutputProgress.Visible = True

        ''SXFファイル作成
        Try
            ' Any exception from table building or writing, such as an unknown layer name, is
            ' shown as an error here. The normal display is then restored.
            Me.CreateFile(Path)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.SxfOutputTitle, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' 変換終了後は表示回復
        Me.PathText.Visible = True
        Me.OutputProgress.Visible = False
        Me.Cursor = Cursors.Default

        ' This message follows the Try block, so it is shown after an error message too.
        MessageBox.Show(My.Resources.MsgEndConvert, My.Resources.SxfOutputTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ' SXFファイルの作成
    Private Sub CreateFile(ByRef filePath As String)

        ' 図面が複数の場合は属性をグループ化しない
        Dim isMultiMap As Boolean = Me.TitleList.CheckedIndices.Count > 1

        ' Ix is the 0-based list row, which is the page number minus one.
        For Each Ix As Object In Me.TitleList.CheckedIndices

            Dim Path As String

            ' DoEvents lets the form repaint between files, because all the work runs on the UI
            ' thread.
            Me.OutputProgress.Refresh()
            Application.DoEvents()

            ''2図面以上の場合はファイル名の末尾に図面番号を付加する
            If isMultiMap Then
                ' A two-digit page suffix is appended. For example, Ix = 2 gives "03", so
                ' "out.SFC" becomes "out03.SFC". Ix = 11 gives "012", cut to "12".
                Dim Num As String = "0" & (Ix + 1)
                Path = IO.Path.Combine(IO.Path.GetDirectoryName(filePath), IO.Path.GetFileNameWithoutExtension(filePath) & Num.Substring(Num.Length - 2) & IO.Path.GetExtension(filePath))
            Else
                Path = filePath
            End If

            ''1ページ分を新しいシートにする
            Dim S As New SxfWrapper.S_Sheet
            ' The sheet is named after the page title and sized A1 when the paper size is "A1",
            ' otherwise A3.
            S.name = Me.TitleNames(Ix)
            S.type = If(Me.FileInc.RecVol.PaperSize = "A1", SxfWrapper.E_SheetType.A1, SxfWrapper.E_SheetType.A3)
            S.orient = SxfWrapper.E_Orient.Landscape

            ' The group list is reset for every file, so group placements refer only to groups
            ' written into this file.
            Me.GroupFeatureList = New List(Of String)

            Using Sxf As New SxfWrapper(If(Me.OutputType1Radio.Checked, SxfWrapper.E_OutputType.SFC, SxfWrapper.E_OutputType.P21))

                ' Version1Radio selects V2, Version2Radio selects V3, and otherwise V3_1 is used.
                Sxf.Version = If(Me.Version1Radio.Checked, SxfWrapper.E_FileVersion.V2, If(Me.Version2Radio.Checked, SxfWrapper.E_FileVersion.V3, SxfWrapper.E_FileVersion.V3_1))
                Sxf.Path = Path
                ' Path and version are set before Initialize; tables, assemblies and features are
                ' appended only after it.
                Sxf.Initialize()

                ''テーブルを作成する
                Me.CreateTable(Sxf)

                ''フィーチャの変換リストを作成する(小要素番号をキーとした辞書)
                Me.ConvertFeature(Ix + 1)

                ''シートの新規作成:グループのみオプション指定の際の一度だけ
                If Me.GroupCheck.Checked Then
                    ' With GroupCheck on, the sheet assembly is opened once and every feature is
                    ' written directly into it.
                    Sxf.AppendAssembly(S)
                End If

                ''フィーチャの追加
                For Each D As Generic.KeyValuePair(Of Integer, Generic.List(Of Object)) In Me.FeatureDict

                    ' With GroupCheck off, each sub-element gets its own group assembly, and that
                    ' element's features follow it.
                    If Not Me.GroupCheck.Checked Then
                        Me.CreateAssenbly(Sxf, D.Key)
                    End If
                    Me.CreateFeature(Sxf, D.Value)

                Next


                ''グループアセンブリを作成する
                If Not Me.GroupCheck.Checked Then
                    ' The sheet assembly comes after all group assemblies, and CreateGroupFeature
                    ' places each group into it.
                    Sxf.AppendAssembly(S)
                    Me.CreateGroupFeature(Sxf)
                End If

            End Using ''SXF Using終わり

            ''進捗状況表示を更新する
            Me.OutputProgress.Value += If(Me.OutputProgress.Value < Me.OutputProgress.Maximum, 1, 0)

            ' Pauses about half a second (101 × 5 ms) after each file.
            For I As Integer = 0 To 100

                Threading.Thread.Sleep(5)

            Next

        Next

    End Sub

    ''' <summary>
    ''' 使用するレイヤ、線、包絡線、文字フォントのテーブルを作成する
    ''' </summary>
    ''' <param name="sxf"></param>
    ''' <remarks></remarks>
    Private Sub CreateTable(ByRef sxf As SxfWrapper)

        ' レイヤの数をまず数える
        Dim FontLength As Integer = Me.LayerInfo.m_nLayerColor.Count

        ' The bound is the layer count, and the table is indexed by each layer's No.
        ' ConvertFeature treats any layer id below 1 or at or above the array length as not shown.
        ReDim Me.LayerCodeTable(0 To FontLength)

        ''レイヤのテーブル作成
        For Each Layer As DrmInterface.LayerInfo.T_LAYER In Me.LayerInfo.m_nLayerColor

            Dim Layer_ As New SxfWrapper.S_Layer()
            Layer_.lflag = SxfWrapper.E_Boolean.Yes
            ' Each layer is given the SFC name mapped from its display name. The code the wrapper
            ' returns is stored under the layer number.
            Layer_.name = Me.LayerNameTable.Item(Layer.Name)

            ' Position 0 is not filled by this loop, which is one reason ConvertFeature skips
            ' layer ids below 1.
            Me.LayerCodeTable(Layer.No) = sxf.AppendTable(Layer_)

        Next

        ''ペン数の取得
        Dim PenLength As Integer = System.Enum.GetNames(GetType(SxfOutput.PenType)).Length

        ''#0,#1のペンについてレイヤの線色でテーブルに登録する
        ReDim Me.ColorCodeTable(0 To FontLength, 0 To PenLength)
        ' Two colours are registered per layer: column 0 from Line1 and column 1 from Line2.
        ' Elements pick a column by their PenNo.
        For Each Layer As DrmInterface.LayerInfo.T_LAYER In Me.LayerInfo.m_nLayerColor

            ' The same structure is reused: each AppendTable call gets the values as set at that
            ' moment.
            Dim UserColor As SxfWrapper.S_Userdefined_Colour

            UserColor.red = Layer.Line1.R
            UserColor.green = Layer.Line1.G
            UserColor.blue = Layer.Line1.B

            Me.ColorCodeTable(Layer.No, 0) = sxf.AppendTable(UserColor)

            UserColor.red = Layer.Line2.R
            UserColor.green = Layer.Line2.G
            UserColor.blue = Layer.Line2.B

            Me.ColorCodeTable(Layer.No, 1) = sxf.AppendTable(UserColor)

        Next

        '' 線種のテーブル作成
        Dim LineType As New SxfWrapper.S_Predefined_Linetype

        ' The order fixes the mapping from the data's LineType: 0 is continuous, 1 is dashed and 2
        ' is dotted.
        LineType.name = "continuous"
        Me.LineCodeTable(0) = sxf.AppendTable(LineType)

        LineType.name = "dashed"
        Me.LineCodeTable(1) = sxf.AppendTable(LineType)

        LineType.name = "dotted"
        Me.LineCodeTable(2) = sxf.AppendTable(LineType)

        '' 線幅のテーブル作成
        Dim LineWidth As New SxfWrapper.S_Line_Width

        ReDim Me.LineWidthCodeTable(PenLength)

        ' Width codes: index 0 (0.2) is used for PenType.First, index 1 (0.5) for every other pen.
        LineWidth.width = 0.2
        Me.LineWidthCodeTable(0) = sxf.AppendTable(LineWidth)

        LineWidth.width = 0.5
        Me.LineWidthCodeTable(1) = sxf.AppendTable(LineWidth)

        '' 文字フォントの指定
        Dim FontTable As New SxfWrapper.S_Text_Font

        ' A single font code is shared by every text feature in the file.
        FontTable.name = Me.FontCombo.SelectedItem
        Me.FontCode = sxf.AppendTable(FontTable)

    End Sub

    ''' <summary>
    ''' ラジアン角度の補正
    ''' </summary>
    ''' <param name="angle"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function CorrectAngle(ByVal angle As Double) As Double
        ' Converts degrees to radians after normalising to 0–360, for example -90 becomes 270 and
        ' then 3π/2.
        Return ((angle + If(angle < 0, 360, 0)) Mod 360.0) * Math.PI / 180.0
    End Function

    ''' <summary>
    ''' ディグレス角度の補正
    ''' </summary>
    ''' <param name="angle"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function CorrectAngleDo(ByVal angle As Double) As Double
        ' Works on radians, as ConvertFeature passes the raw angles from the data.
        Dim TWICE_PI As Double = 2 * Math.PI
        ' Turns radians into degrees: -π/2 becomes 3π/2 and then 270. Text and arc angles are
        ' written in degrees.
        Return ((angle + If(angle < 0, TWICE_PI, 0.0)) Mod TWICE_PI) * 180.0 / Math.PI
    End Function

    ''' <summary>
    ''' フィーチャの変換とリストを作成する
    ''' </summary>
    ''' <param name="index"></param>
    ''' <remarks></remarks>
    Private Sub ConvertFeature(ByVal index As Integer)

        ' A new dictionary is built for each page. The key is the sub-element number and the value
        ' holds that element's features in table order.
        Me.FeatureDict = New Generic.Dictionary(Of Integer, Generic.List(Of Object))

        ''データファイルとの倍率を求める
        Dim TBAI As Double = Me.FileInc.RecVol.Scl

        ''部品表のフィーチャを処理する
        For Each DrwTbl3 As DrmInterface.FileInc.T_PrmDrwTbl3 In Me.FileInc.PrmDrwTbl

            ''小要素番号
            Dim objName As Integer = DrwTbl3.ObjName
            ' ObjName is a 1-based index into KanriTbl and LyJOUHOUTbl, so values outside 1..Count
            ' can't be resolved and are dropped.
            If objName <= 0 Or objName > Me.FileInc.KanriTbl.Count Then
                Continue For
            End If

            ''該当する図面でない場合はスキップする
            If Me.FileInc.KanriTbl(objName - 1).PageNo <> index Then
                Continue For
            End If

            ''表示に無関係なレイヤは処理しない
            Dim LayerId As Integer = DrwTbl3.Layer
            ' This check uses LayerCodeTable, so CreateTable must already have run for this file.
            If LayerId < 1 OrElse LayerId >= Me.LayerCodeTable.Length Then
                Continue For
            End If

            ''フィーチャリストを記録分割して作っておく
            Dim Features As List(Of Object)
            ' A list is created only for the first element with a given number; later elements
            ' with the same number are appended to it.
            If Not Me.FeatureDict.ContainsKey(objName) Then
                Features = New Generic.List(Of Object)
                Me.FeatureDict.Add(objName, Features)
            Else
                Features = Me.FeatureDict.Item(objName)
            End If

            ''原寸表示倍率をかける座標オフセット
            Dim cpx As Double = Me.FileInc.LyJOUHOUTbl(objName - 1).GentenX
            ' GentenX and GentenY are the sub-element's origin. Every parameter position is offset
            ' by it before scaling.
            Dim cpy As Double = Me.FileInc.LyJOUHOUTbl(objName - 1).GentenY

            ''要素種別でフィーチャを生成する
            Dim objElm As Short = DrwTbl3.DataElm

            ''文字フィーチャ
            If objElm = 2 Then
                Dim text As New SxfWrapper.S_Text

                text.layer = Me.LayerCodeTable(LayerId)
                text.color = Me.ColorCodeTable(LayerId, DrwTbl3.PenNo)
                text.font = Me.FontCode
                text.str = DrwTbl3.MojiRETU

                text.text_x = (cpx + DrwTbl3.Prm1) / TBAI
                ' Text is anchored LeftMiddle, so half the height (Prm4 / 2) is added to y to move
                ' the point from the data's position to the middle of the line.
                text.text_y = (cpy + DrwTbl3.Prm2) / TBAI + DrwTbl3.Prm4 / 2 ''文字の中心座標が欲しいのでDRMはズレてる

                ''文字サイズと1行文字列
                text.height = DrwTbl3.Prm4
                ' Width is height × Shift_JIS byte count / 2, so a half-width character counts as
                ' half the height and a full-width one as the full height. For example, "AB鉄" is 4
                ' bytes; with height 5 the width is 10.
                text.width = DrwTbl3.Prm4 * Encoding.GetEncoding(932).GetByteCount(DrwTbl3.MojiRETU) / 2 ''文字列幅は文字数の半分

                text.spc = 0.0
                ' Prm3 holds the text angle in radians, stored in degrees.
                text.angle = CorrectAngleDo(DrwTbl3.Prm3)
                text.slant = 0.0

                text.b_pnt = SxfWrapper.E_TextAlignment.LeftMiddle
                text.direct = SxfWrapper.E_TextDirection.Horizontal

                Features.Add(text)

                ''直線フィーチャ
            ElseIf objElm = 11 Then

                Dim line As New SxfWrapper.S_Line

                line.layer = Me.LayerCodeTable(LayerId)
                line.color = Me.ColorCodeTable(LayerId, DrwTbl3.PenNo)
                ' LineType indexes the three-entry line-type table, so only 0, 1 and 2 map to a
                ' line code.
                line.type = Me.LineCodeTable(DrwTbl3.LineType)
                ' Pen First gets the thin width; any other pen gets the thick one.
                line.line_width = Me.LineWidthCodeTable(If(DrwTbl3.PenNo = PenType.First, 0, 1))

                ' Prm1/Prm2 give the start point and Prm3/Prm4 the end point, each offset by the
                ' element origin and then scaled.
                line.start_x = (cpx + DrwTbl3.Prm1) / TBAI
                line.start_y = (cpy + DrwTbl3.Prm2) / TBAI
                line.end_x = (cpx + DrwTbl3.Prm3) / TBAI
                line.end_y = (cpy + DrwTbl3.Prm4) / TBAI

                Features.Add(line)

                ''円フィーチャ
            ElseIf objElm = 3 Then

                Dim circle As New SxfWrapper.S_Circle

                circle.layer = Me.LayerCodeTable(LayerId)
                circle.color = Me.ColorCodeTable(LayerId, DrwTbl3.PenNo)
                circle.type = Me.LineCodeTable(DrwTbl3.LineType)
                circle.line_width = Me.LineWidthCodeTable(If(DrwTbl3.PenNo = PenType.First, 0, 1))

                circle.center_x = (cpx + DrwTbl3.Prm1) / TBAI
                circle.center_y = (cpy + DrwTbl3.Prm2) / TBAI

                ' Only the centre gets the origin offset; the radius in Prm3 is just scaled.
                circle.radius = DrwTbl3.Prm3 / TBAI

                Features.Add(circle)

                ''円弧フィーチャ(Cd_ENUM.EXA_ARKのときDataElm = 13)
            ElseIf objElm = 13 Then

                Dim arc As New SxfWrapper.S_Arc

                arc.layer = Me.LayerCodeTable(LayerId)
                arc.color = Me.ColorCodeTable(LayerId, DrwTbl3.PenNo)
                arc.type = Me.LineCodeTable(DrwTbl3.LineType)
                arc.line_width = Me.LineWidthCodeTable(If(DrwTbl3.PenNo = PenType.First, 0, 1))

                arc.center_x = (cpx + DrwTbl3.Prm1) / TBAI
                arc.center_y = (cpy + DrwTbl3.Prm2) / TBAI

                arc.radius = DrwTbl3.Prm3 / TBAI

                ''左回りの円弧とし、開始・終了角度を度に補正する
                arc.direction = SxfWrapper.E_RotationDirection.Left
                ' Prm4 holds the start angle and Prm5 the sweep, both in radians; the arc runs
                ' counter-clockwise from start to start + sweep, written in degrees.
                arc.start_angle = CorrectAngleDo(DrwTbl3.Prm4)
                ' For example, start -π/2 with sweep π gives 270 and 90 degrees.
                arc.end_angle = CorrectAngleDo(DrwTbl3.Prm4 + DrwTbl3.Prm5)

                Features.Add(arc)

            End If

        Next

    End Sub

    ''' <summary>
    ''' 要素アセンブリを作成する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateAssenbly(ByRef sxf As SxfWrapper, ByVal objNumber As Integer)

        ' The group name is built from the sub-element number, for example "GROUP-12".
        ' CreateGroupFeature later places each group by this name.
        Dim SF As SxfWrapper.S_Sfigorg
        Dim GroupName As String = "GROUP-" & objNumber

        ' Names are recorded in the order assemblies are written, and placements follow the same
        ' order.
        Me.GroupFeatureList.Add(GroupName)

        SF.name = GroupName
        SF.flag = SxfWrapper.E_SFigFlag.G
        ' Features appended next, by CreateFeature, belong to this group assembly.
        sxf.AppendAssembly(SF)

    End Sub

    ''' <summary>
    ''' フィーチャリストから実際にフィーチャを出力する
    ''' </summary>
    ''' <param name="sxf">対象のsxfファイル</param>
    ''' <param name="list">フィーチャリスト</param>
    ''' <remarks></remarks>
    Private Sub CreateFeature(ByRef sxf As SxfWrapper, ByRef list As Generic.List(Of Object))
        ' Features are written in the order ConvertFeature added them; the wrapper receives each
        ' as Object.
        For Each F As Object In list
            sxf.AppendFeature(F)
        Next

    End Sub

    ''' <summary>
    ''' 作成した要素全てをグループとした上位のアセンブリを作成する
    ''' </summary>
    ''' <param name="sxf"></param>
    ''' <remarks></remarks>
    Private Sub CreateGroupFeature(ByRef sxf As SxfWrapper)

        ' The same structure is reused for each placement, and every field is set again before
        ' each append.
        Dim MGA As SxfWrapper.S_Sfigloc
        For Each GroupName As String In Me.GroupFeatureList

            ' Each group is placed at the origin with no rotation and scale 1, so its features
            ' keep the coordinates computed in ConvertFeature.
            MGA.layer = 0
            MGA.name = GroupName
            MGA.x = 0.0
            MGA.y = 0.0
            MGA.angle = 0.0
            MGA.ratio_x = 1.0
            MGA.ratio_y = 1.0

            sxf.AppendFeature(MGA)

        Next

    End Sub

    ''' <summary>
    ''' 閉じるボタンクリック時のイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub CloseButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CloseButton.Click

        ' Closing the form ends the dialog; no file is written.
        Me.Close()

    End Sub

    ''' <summary>
    ''' SFCかP21出力ラジオボタンの状態が切り替わったときのイベント処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub OutputType1Radio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OutputType1Radio.CheckedChanged

        ' This handler also runs when the button is unchecked, and it reads the new state, so the
        ' path follows whichever format is now selected.
        Dim Path As String = Me.PathText.Text.Trim

        ''ファイル名が入力されている時に出力形式を切り替えた場合
        ''拡張子を適切に補正する
        If String.IsNullOrEmpty(Path) Then
            ' An empty path box is left empty.
            Exit Sub
        End If

        Dim Ext As String = If(Me.OutputType1Radio.Checked, My.Settings.SfcFileExtension, My.Settings.P21FileExtension).ToUpper()

        If IO.Path.GetExtension(Path).ToUpper() <> "." & Ext Then
            ' Here the extension is replaced rather than added: "plan.abc" becomes "plan.EXT",
            ' where EXT stands for the configured extension of the selected format.
            Me.PathText.Text = IO.Path.Combine(IO.Path.GetDirectoryName(Path), IO.Path.GetFileNameWithoutExtension(Path) & "." & Ext)
        End If

    End Sub

End Class
