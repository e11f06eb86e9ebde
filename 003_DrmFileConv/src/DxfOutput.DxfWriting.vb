' Converts the drawings held in m_FileInc into DXF text files, one file for each drawing-map page
' picked in lstTitle. Initialize loads the conversion and layer settings, counts the drawings on
' each page and fills the page list. For each selected page, DxfFileOutput first calls
' DxfConvEntities to build each drawing's entity text in m_tblEntities. It then writes the HEADER
' and TABLES sections (unless m_bUnuseTables is set), then BLOCKS, ENTITIES and EOF, in that
' order. ConvLayer, ConvStyle, ConvColor and ConvLType map source layer, text, pen and line-type
' codes to DXF names and numbers through m_DxfConvertInfo. The form flags set in Initialize decide
' scaling, block use and colour handling for every later step.
Imports System.IO
Imports System.Text
Imports DrmInterface

Partial Public Class DxfOutput
    Inherits System.Windows.Forms.Form

    ' 感熱ＣＡＤファイル情報

    Private Sub Initialize()
        Dim i As Integer

        ' 変換情報読み込み・初期化
        If Not m_DxfConvertInfo.FileLoad(My.Settings.DxfConvertInfoFileName) Then
            m_DxfConvertInfo.Initialize()
        End If

        ' レイヤ情報読込、初期化
        Dim outputLayerInfo As New LayerInfo
        If Not outputLayerInfo.FileLoad(My.Settings.LayerInfoFileName) Then
            outputLayerInfo.Initialize()
        End If

        i = 0
        ' Pairs conversion layers with layer colour entries by position: index i takes the name of
        ' the i-th layer colour entry. Conversion entries beyond the end of the layer list are not
        ' touched by this loop.
        For Each atco As DxfConvertInfo.T_CONVERT_LAYER In m_DxfConvertInfo.m_lstConvLayer

            If i < outputLayerInfo.m_nLayerColor.Count Then
                atco.LayerName = outputLayerInfo.m_nLayerColor(i).Name
            End If
            i += 1
        Next

        ' ページ数集計
        For i = 0 To m_FileInc.KanriTbl.Count - 1
            Dim p As Short
            ' PageNo is 1-based and m_aPageCnt is 0-based. For example, PageNo 3 counts into
            ' m_aPageCnt(2), while PageNo 0 gives -1 and is skipped, as is any page past UBound.
            ' CShort throws when PageNo - 1 falls outside the Short range.
            p = CShort(m_FileInc.KanriTbl(i).PageNo - 1)
            If (p >= 0) And (p <= UBound(m_aPageCnt)) Then
                m_aPageCnt(p) += CShort(1)
            End If
        Next i

        ' 変換画面の初期設定
        m_bFullScale = True
        m_bUnuseTables = False
        m_bUseBlocks = False
        m_bUseDefaultColor = True
        m_bAddDefaultColorNo = True

        lstTitle.Items.Clear()
        For i = 0 To UBound(m_aPageCnt)
            ' Each list row i stands for page i + 1, which DxfFileOutput relies on when it reads
            ' SelectedIndices. For example, page 1 with 5 drawings shows as "( 1)/ 5" after the
            ' resource text.
            lstTitle.Items.Add(My.Resources.DrawingMap & "(" & (i + 1).ToString.PadLeft(2) & ")/" & m_aPageCnt(i).ToString.PadLeft(2))
        Next i

        tabCtrlDxfOut.SelectedIndex = 0
        ' Setting SelectedIndex to its current value raises no event, so the handler is called
        ' directly to make sure the tab setup runs.
        tabCtrlDxfOut_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Writes one DXF file for each page selected in lstTitle, based on the path the user chose.
    ''' </summary>
    Private Sub DxfFileOutput(ByVal strCnvFnameBase As String)
        Dim sw As StreamWriter = Nothing   ' ストリーム変数Aを宣言する
        Dim strCnvFname As String
        Dim i As Integer
        Dim bUseFname As Boolean
        Dim PgNum As Integer
        Dim strFromPage As String

        bUseFname = False
        ' With more than one page selected, each file gets a page suffix so the pages do not
        ' overwrite one another in a single file.
        If 1 < lstTitle.SelectedIndices.Count Then
            bUseFname = True
        End If

        Try
            For i = 0 To lstTitle.SelectedIndices.Count - 1
                PgNum = lstTitle.SelectedIndices(i)

                If bUseFname Then
                    ' Keeps the last two characters of "0" plus the page number. For example, base
                    ' C:\out\map.dxf with list index 2 gives "03" and map03.dxf, and page 12 gives
                    ' "012", which becomes "12".
                    strFromPage = "0" & CStr(PgNum + 1)
                    strCnvFname = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(strCnvFnameBase), _
                                  System.IO.Path.GetFileNameWithoutExtension(strCnvFnameBase) _
                                & strFromPage.Substring(strFromPage.Length - 2) _
                                & System.IO.Path.GetExtension(strCnvFnameBase))
                Else
                    strCnvFname = strCnvFnameBase
                End If

                ' テキストファイルを開く
                sw = New StreamWriter(strCnvFname, False, Encoding.GetEncoding(My.Settings.DefaultEncodingName))

                ' Has to run before any section is written, because BLOCKS and ENTITIES read the
                ' m_tblEntities text it builds. It takes the 1-based page number.
                DxfConvEntities(PgNum + 1)
                ' With m_bUnuseTables set, the file starts straight at the BLOCKS section and has
                ' no HEADER or TABLES.
                If Not m_bUnuseTables Then
                    DxfCreateHeader(sw)
                    DxfCreateTables(sw)
                End If
                DxfCreateBlocks(sw)
                DxfCreateEntities(sw)
                sw.WriteLine("  0")
                sw.WriteLine("EOF")

                ' The writer is closed for each page so that each file is flushed before sw is
                ' reused for the next one.
                sw.Close()   ' ストリームを閉じる

            Next i

        Catch ex As Exception
            ' Any exception stops the whole loop, so later pages are not written. The current
            ' writer is closed, errors while closing are ignored, and the message is shown to the
            ' user.
            If sw IsNot Nothing Then
                Try
                    sw.Close() ' テキストファイル　クローズ
                    sw.Dispose()
                Catch ex1 As Exception
                End Try
            End If
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the HEADER section with version AC1009, and with extents and limits from the origin
    ''' to the paper size.
    ''' </summary>
    Private Sub DxfCreateHeader(ByRef streamOutputDxf As StreamWriter)
        Dim hani_x As Double
        Dim hani_y As Double
        Dim sizebuffer As String
        Dim WKScl As Integer

        ' フルスケールの場合, LimitMax値を縮尺とする.
        If m_bFullScale Then
            ' In full scale, entity coordinates stay in drawing units (see DxfConvEntities), so
            ' the paper millimetres are multiplied by the scale to cover the same area.
            WKScl = m_FileInc.RecVol.Scl
        Else
            WKScl = 1
        End If

        ' 用紙サイズからXY座標最大値を決定
        hani_x = 0.0
        hani_y = 0.0
        ' Portrait ISO A and B sizes in millimetres. Any other PaperSize leaves both values at 0,
        ' so the maximum extents and limits come out as 0,0.
        sizebuffer = m_FileInc.RecVol.PaperSize
        If (sizebuffer = "A4") Then
            hani_x = 210.0
            hani_y = 297.0
        ElseIf (sizebuffer = "A3") Then
            hani_x = 297.0
            hani_y = 420.0
        ElseIf (sizebuffer = "A2") Then
            hani_x = 420.0
            hani_y = 594.0
        ElseIf (sizebuffer = "A1") Then
            hani_x = 594.0
            hani_y = 841.0
        ElseIf (sizebuffer = "A0") Then
            hani_x = 841.0
            hani_y = 1189.0
        ElseIf (sizebuffer = "B4") Then
            hani_x = 257.0
            hani_y = 364.0
        ElseIf (sizebuffer = "B3") Then
            hani_x = 364.0
            hani_y = 515.0
        ElseIf (sizebuffer = "B2") Then
            hani_x = 515.0
            hani_y = 728.0
        ElseIf (sizebuffer = "B1") Then
            hani_x = 728.0
            hani_y = 1030.0
        End If
        ' For example, A3 at Scl 100 gives hani_x 29700 and hani_y 42000. When not in full scale,
        ' the values stay at 297 and 420.
        hani_y *= WKScl
        hani_x *= WKScl

        ' ヘッダーセクション(始)
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("SECTION")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("HEADER")

        ' DXFバージョンの記述
        streamOutputDxf.WriteLine("  9")
        streamOutputDxf.WriteLine("$ACADVER")
        streamOutputDxf.WriteLine("  1")
        streamOutputDxf.WriteLine("AC1009")

        ' EXTMIN
        streamOutputDxf.WriteLine("  9")
        streamOutputDxf.WriteLine("$EXTMIN")
        streamOutputDxf.WriteLine("  10")
        streamOutputDxf.WriteLine("0")
        streamOutputDxf.WriteLine("  20")
        streamOutputDxf.WriteLine("0")

        ' EXTMAX
        streamOutputDxf.WriteLine("  9")
        streamOutputDxf.WriteLine("$EXTMAX")
        streamOutputDxf.WriteLine("  10")
        ' The long side (hani_y) goes to X (group 10) and the short side to Y (group 20), so the
        ' sheet is landscape: A3 at scale 1 gives X max 420 and Y max 297.
        streamOutputDxf.WriteLine(hani_y)
        streamOutputDxf.WriteLine("  20")
        streamOutputDxf.WriteLine(hani_x)

        ' LIMMIN
        streamOutputDxf.WriteLine("  9")
        streamOutputDxf.WriteLine("$LIMMIN")
        streamOutputDxf.WriteLine("  10")
        streamOutputDxf.WriteLine("0")
        streamOutputDxf.WriteLine("  20")
        streamOutputDxf.WriteLine("0")

        ' LIMMAX
        streamOutputDxf.WriteLine("  9")
        streamOutputDxf.WriteLine("$LIMMAX")
        streamOutputDxf.WriteLine("  10")
        streamOutputDxf.WriteLine(hani_y)
        streamOutputDxf.WriteLine("  20")
        streamOutputDxf.WriteLine(hani_x)

        ' ヘッダーセクション(終)
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDSEC")

    End Sub

    ' テーブル
    Private Sub DxfCreateTables(ByRef streamOutputDxf As StreamWriter)
        Dim i As Integer
        Dim j As Integer
        Dim PatCnt As Integer
        Dim PatternStr As String
        Dim PatternVal As Double
        Dim iWork As Integer
        Dim listPatternVal As New List(Of Double)

        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("SECTION")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("TABLES")

        ' ライン種定義数計算
        j = 0
        For Each Lty As DxfConvertInfo.T_DXF_LTYPE In m_DxfConvertInfo.m_lstDxfLtype
            If (Lty.Name = "") Then Exit For
            j += CShort(1)
        Next

        ' ライン種
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("TABLE")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("LTYPE")
        streamOutputDxf.WriteLine("  70")
        ' Group 70 carries the number of entries that follow, so it has to match the count found
        ' by the loop above.
        streamOutputDxf.WriteLine(j)
        For i = 0 To j - 1
            Dim WkLineType As DxfConvertInfo.T_DXF_LTYPE = m_DxfConvertInfo.m_lstDxfLtype(i)
            PatternStr = WkLineType.Pattern
            listPatternVal.Clear()
            PatCnt = 0
            ' Splits the comma-separated Pattern with Val. For example, "12.5,-2.5,0,-2.5" gives
            ' four elements and PatCnt 4, and a trailing comma adds nothing. A leading comma ends
            ' the split at once (IndexOf returns 0), and Val of the remaining text gives a single
            ' 0.
            iWork = PatternStr.IndexOf(",")
            While (iWork > 0)
                PatCnt = PatCnt + 1
                listPatternVal.Add(Val(PatternStr.Substring(0, iWork)))
                PatternStr = PatternStr.Substring(iWork + 1)
                iWork = PatternStr.IndexOf(",")
            End While
            If (PatternStr <> "") Then
                PatCnt = PatCnt + 1
                listPatternVal.Add(Val(PatternStr))
            End If
            ' ライン種in
            streamOutputDxf.WriteLine("  0")
            streamOutputDxf.WriteLine("LTYPE")
            streamOutputDxf.WriteLine("  2")
            streamOutputDxf.WriteLine(WkLineType.Name)
            streamOutputDxf.WriteLine("  70")
            streamOutputDxf.WriteLine("0")
            streamOutputDxf.WriteLine("  3")
            streamOutputDxf.WriteLine(WkLineType.Description)
            streamOutputDxf.WriteLine("  72")
            ' Group 72 holds the alignment code 65, which is the character "A".
            streamOutputDxf.WriteLine("65")
            streamOutputDxf.WriteLine("  73")
            streamOutputDxf.WriteLine(PatCnt)
            streamOutputDxf.WriteLine("  40")
            ' The total pattern length comes straight from the settings and is not worked out from
            ' the elements.
            streamOutputDxf.WriteLine(WkLineType.PatternLength)
            ' j is reused here as the element index. The outer loop is not affected, because a VB
            ' For loop evaluates its upper bound (j - 1) once, when the loop starts.
            For j = 0 To PatCnt - 1
                streamOutputDxf.WriteLine("  49")
                PatternVal = CDbl(listPatternVal(j))
                ' Each dash or space length is written with two decimals, so 12.5 becomes "12.50".
                streamOutputDxf.WriteLine(PatternVal.ToString("0.00"))
            Next j
        Next i

        ' ライン種後処理
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDTAB")

        ' レイヤ定義数計算
        Dim LayCnt As Short = 0
        For Each l As DxfConvertInfo.T_DXF_LAYER In m_DxfConvertInfo.m_lstDxfLayer
            If (l.Name = "") Then Exit For
            LayCnt += CShort(1)
        Next
        ' レイヤ
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("TABLE")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("LAYER")
        streamOutputDxf.WriteLine("  70")
        streamOutputDxf.WriteLine(LayCnt)
        Dim work_name As String
        Dim work_ltyp As String
        For i = 0 To LayCnt - 1
            Dim WkLay As DxfConvertInfo.T_DXF_LAYER = m_DxfConvertInfo.m_lstDxfLayer(i)
            work_name = WkLay.Name
            work_ltyp = WkLay.LtypeName
            ' レイヤin
            streamOutputDxf.WriteLine("  0")
            streamOutputDxf.WriteLine("LAYER")
            streamOutputDxf.WriteLine("  2")
            streamOutputDxf.WriteLine(work_name)
            streamOutputDxf.WriteLine("  70")
            streamOutputDxf.WriteLine("0")
            streamOutputDxf.WriteLine("  62")
            ' The layer colour number and line type name are written as configured. Entities that
            ' use BYLAYER colour 256 pick up this colour.
            streamOutputDxf.WriteLine(WkLay.ColorNumber)
            streamOutputDxf.WriteLine("  6")
            streamOutputDxf.WriteLine(work_ltyp)
        Next i

        ' レイヤ後処理
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDTAB")

        ' スタイル定義数計算
        Dim StyleCnt As Short = 0
        For Each styl As DxfConvertInfo.T_DXF_STYLE In m_DxfConvertInfo.m_lstDxfStyle
            If (styl.Name = "") Then Exit For
            StyleCnt += CShort(1)
        Next
        ' スタイル
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("TABLE")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("STYLE")
        streamOutputDxf.WriteLine("  70")
        streamOutputDxf.WriteLine(StyleCnt)
        For i = 0 To StyleCnt - 1
            Dim WkStyle As DxfConvertInfo.T_DXF_STYLE = m_DxfConvertInfo.m_lstDxfStyle(i)
            ' スタイルin
            streamOutputDxf.WriteLine("  0")
            streamOutputDxf.WriteLine("STYLE")
            streamOutputDxf.WriteLine("  2")
            streamOutputDxf.WriteLine(WkStyle.Name)
            streamOutputDxf.WriteLine("  70")
            streamOutputDxf.WriteLine("0")
            streamOutputDxf.WriteLine("  40")
            ' Height is written both as the fixed height (40) and the last height used (42). Group
            ' 41 is the width factor and group 50 the oblique angle.
            streamOutputDxf.WriteLine(WkStyle.Height)
            streamOutputDxf.WriteLine("  41")
            streamOutputDxf.WriteLine(WkStyle.WidthFactor)
            streamOutputDxf.WriteLine("  42")
            streamOutputDxf.WriteLine(WkStyle.Height)
            streamOutputDxf.WriteLine("  50")
            streamOutputDxf.WriteLine(WkStyle.Angle)
            streamOutputDxf.WriteLine("  71")
            streamOutputDxf.WriteLine("0")
            streamOutputDxf.WriteLine("  3")
            streamOutputDxf.WriteLine(WkStyle.PrimaryFontName)
            streamOutputDxf.WriteLine("  4")
            streamOutputDxf.WriteLine(WkStyle.BigFontName)
        Next i

        ' スタイル後処理
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDTAB")

        ' テーブル後処理
        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDSEC")
    End Sub

    ' ブロック
    Private Sub DxfCreateBlocks(ByRef streamOutputDxf As StreamWriter)
        Dim i As Integer
        Dim drmNo As Integer
        Dim blkstr As String
        Dim EtyText As StringBuilder

        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("SECTION")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("BLOCKS")

        ' ブロック書込
        If m_bUseBlocks Then
            For i = 0 To m_FileInc.KanriTbl.Count - 1
                drmNo = i + 1
                ' drmNo is the same 1-based drawing number that DxfConvEntities uses as the
                ' m_tblEntities key. D3 pads it, so 7 becomes DRAFT007, and DxfCreateEntities
                ' builds the same name for its INSERT.
                blkstr = "DRAFT" & drmNo.ToString("D3")
                EtyText = DirectCast(m_tblEntities(drmNo), StringBuilder)
                ' Drawings that have no entity text for the current page produce no block.
                If EtyText IsNot Nothing Then
                    ' ブロック始
                    streamOutputDxf.WriteLine("  0")
                    streamOutputDxf.WriteLine("BLOCK")
                    streamOutputDxf.WriteLine("  2")
                    streamOutputDxf.WriteLine(blkstr)
                    streamOutputDxf.WriteLine("  70")
                    streamOutputDxf.WriteLine("64")
                    streamOutputDxf.WriteLine("  10")
                    streamOutputDxf.WriteLine("0")
                    streamOutputDxf.WriteLine("  20")
                    streamOutputDxf.WriteLine("0")
                    ' エンティティ出力
                    streamOutputDxf.Write(EtyText.ToString)
                    ' ブロック終
                    streamOutputDxf.WriteLine("  0")
                    streamOutputDxf.WriteLine("ENDBLK")
                End If
            Next i
        End If

        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDSEC")
    End Sub

    ' ENTITY
    Private Sub DxfCreateEntities(ByRef streamOutputDxf As StreamWriter)
        Dim EtyText As StringBuilder
        Dim drmNo As Integer
        Dim i As Integer
        Dim blkstr As String

        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("SECTION")
        streamOutputDxf.WriteLine("  2")
        streamOutputDxf.WriteLine("ENTITIES")

        If m_bUseBlocks = False Then
            ' エンティティ文字列出力
            For i = 0 To m_FileInc.KanriTbl.Count - 1
                drmNo = i + 1
                EtyText = DirectCast(m_tblEntities(drmNo), StringBuilder)
                If EtyText IsNot Nothing Then
                    streamOutputDxf.Write(EtyText.ToString)
                End If
            Next i
        Else
            For i = 0 To m_FileInc.KanriTbl.Count - 1
                drmNo = i + 1
                blkstr = "DRAFT" & drmNo.ToString("D3")
                EtyText = DirectCast(m_tblEntities(drmNo), StringBuilder)
                If EtyText IsNot Nothing Then
                    ' ブロック挿入
                    streamOutputDxf.WriteLine("  0")
                    streamOutputDxf.WriteLine("INSERT")
                    streamOutputDxf.WriteLine("  66")
                    streamOutputDxf.WriteLine("0")
                    streamOutputDxf.WriteLine("  2")
                    streamOutputDxf.WriteLine(blkstr)
                    streamOutputDxf.WriteLine("  10")
                    streamOutputDxf.WriteLine("0")
                    streamOutputDxf.WriteLine("  20")
                    streamOutputDxf.WriteLine("0")
                    streamOutputDxf.WriteLine("  41")
                    streamOutputDxf.WriteLine("1")
                    streamOutputDxf.WriteLine("  42")
                    streamOutputDxf.WriteLine("1")
                    streamOutputDxf.WriteLine("  70")
                    streamOutputDxf.WriteLine("1")
                    streamOutputDxf.WriteLine("  71")
                    streamOutputDxf.WriteLine("1")
                End If
            Next i
        End If

        streamOutputDxf.WriteLine("  0")
        streamOutputDxf.WriteLine("ENDSEC")
    End Sub

    ' エンティティ作成
    Private Sub DxfConvEntities(ByVal pageNo As Integer)
        Dim i As Integer
        Dim LayNum As Integer
        Dim Layer As String
        Dim KNUM As Integer = 0
        Dim L As Double                           ' 実寸変換後の図面サイズ
        Dim WKLX As Double
        Dim WKLY As Double
        Dim WKSX As Double
        Dim WKSY As Double
        Dim WKEX As Double
        Dim WKEY As Double
        Dim WKAX As Double
        Dim WKAY As Double
        Dim WKST As Double
        Dim WKET As Double
        Dim WKPCX As Double
        Dim WKPCY As Double
        Dim WKMOJI As String
        Dim WKSTYLE As String
        Dim strMOJI As String
        Dim s As Integer
        Dim c As Char
        Dim WKByVal As Integer
        Dim EtyText As StringBuilder

        Dim workNO As Integer

        workNO = pageNo

        KNUM = 0

        ' フルスケールの場合, LimitMax値を縮尺とする.
        If m_bFullScale Then
            ' L is the divisor for positions and radii. Full scale keeps drawing units (L = 1);
            ' otherwise the drawing scale applies, so with Scl 100 an X of 5000 is written as 50.
            L = 1.0
        Else
            L = m_FileInc.RecVol.Scl
        End If

        ' エンティティテーブル初期化
        m_tblEntities.Clear()

        Dim DrwCnt As Integer = 0

        ' 指定頁の表示図形数
        Dim mf As FileInc.T_PrmDrwTbl3
        For Each mf In m_FileInc.PrmDrwTbl
            ' First pass, only to set the progress maximum. It uses the same ObjName and page
            ' filter as the second pass but does not check the layer, so records skipped for their
            ' layer are still counted here.
            Select Case mf.ObjName
                Case Is > m_FileInc.KanriTbl.Count
                Case Is > 0
                    If m_FileInc.KanriTbl(mf.ObjName - 1).PageNo = workNO Then
                        DrwCnt += 1
                    End If
            End Select
        Next mf

        prgBarConverting.Maximum = DrwCnt
        prgBarConverting.Value = 0
        prgBarConverting.Refresh()
        ' 指定頁の表示図形をDXFエンティティ文字列テーブルに格納する
        For Each mf In m_FileInc.PrmDrwTbl
            i = mf.ObjName
            Select Case i
                Case Is <= 0
                Case Is > m_FileInc.KanriTbl.Count
                Case Else
                    ' The empty Then branch skips records that belong to drawings on other pages.
                    If m_FileInc.KanriTbl(i - 1).PageNo <> workNO Then
                    Else
                        ' レイヤー変換
                        LayNum = mf.Layer

                        ' An empty layer name marks a "no convert" layer. The record is skipped
                        ' before a builder is created or progress is counted.
                        Layer = ConvLayer(LayNum)
                        If (Layer = "") Then
                            Continue For
                        End If

                        ' エンティティテーブル取得
                        EtyText = DirectCast(m_tblEntities(i), StringBuilder)
                        ' The builder is created on first use for each drawing and keyed by i, so
                        ' every drawing that has at least one converted record gets an entry.
                        If (EtyText Is Nothing) Then
                            EtyText = New StringBuilder
                            m_tblEntities.Add(i, EtyText)
                        End If

                        KNUM += 1
                        prgBarConverting.Value = KNUM
                        prgBarConverting.Refresh()
                        ' Every tenth record lets the UI process messages. For example, after
                        ' records 10, 20 and 30 the form repaints and stays responsive.
                        If KNUM Mod 10 = 0 Then
                            Application.DoEvents()
                        End If

                        Select Case mf.DataElm
                            ' 語句(X, Y座標, 高さ, 角度, 文字, スタイル) ===================
                            Case 2      ' 文字

                                strMOJI = ""
                                ' Trailing whitespace is trimmed first. The loop then drops
                                ' trailing characters whose Asc value is 32 or less, so "ABC"
                                ' followed by Chr(1) becomes "ABC". Text made up only of such
                                ' characters leaves strMOJI empty.
                                WKMOJI = mf.MojiRETU.TrimEnd

                                ' カーソル最終文字位置
                                For s = WKMOJI.Length - 1 To 0 Step -1
                                    ' 最後の空白と制御文字の確認
                                    c = WKMOJI.Substring(s, 1)
                                    WKByVal = Asc(c)
                                    If WKByVal > 32 Or WKByVal < 0 Then
                                        strMOJI = WKMOJI.Substring(0, s + 1)
                                        Exit For
                                    End If
                                Next s

                                ' The style depends on the cleaned text, the source layer and the
                                ' text height Prm4; see ConvStyle for the height bands.
                                WKSTYLE = ConvStyle(strMOJI, LayNum, mf.Prm4)

                                ' Positions are the drawing's origin from LyJOUHOUTbl, at the same
                                ' index as KanriTbl, plus the record's offsets Prm1 and Prm2.
                                WKLX = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenX) + mf.Prm1
                                WKLY = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenY) + mf.Prm2

                                ' エンティティテーブルに文字列追加
                                EtyText.AppendLine("  0")
                                EtyText.AppendLine("TEXT")
                                EtyText.AppendLine("  8")
                                EtyText.AppendLine(Layer)
                                EtyText.AppendLine("  62")
                                ' The pen number is passed 1-based, because ConvColor treats 0 as
                                ' out of range and reads the pen list at color - 1.
                                EtyText.AppendLine(ConvColor(mf.PenNo + 1, LayNum))
                                EtyText.AppendLine("  10")
                                EtyText.AppendLine(WKLX / L)
                                EtyText.AppendLine("  20")
                                EtyText.AppendLine(WKLY / L)
                                EtyText.AppendLine("  40")
                                ' The height is not divided by L. In full scale it is multiplied
                                ' by the scale instead, so Prm4 3 at Scl 100 becomes 300, while
                                ' otherwise it stays 3.
                                If m_bFullScale Then
                                    EtyText.AppendLine(mf.Prm4 * m_FileInc.RecVol.Scl)
                                Else
                                    EtyText.AppendLine(CStr(mf.Prm4))
                                End If

                                EtyText.AppendLine("  50")
                                ' The angle Prm3 is stored in radians and DXF needs degrees, so
                                ' π/2 is written as 90.
                                EtyText.AppendLine(mf.Prm3 / Math.PI * 180)
                                EtyText.AppendLine("  1")
                                EtyText.AppendLine(strMOJI)
                                EtyText.AppendLine("  7")
                                EtyText.AppendLine(WKSTYLE)

                                ' 直線
                            Case 11 ' 直線

                                ' For a line, Prm1 and Prm2 are the start offsets and Prm3 and
                                ' Prm4 the end offsets, all relative to the drawing origin.
                                WKSX = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenX) + mf.Prm1
                                WKSY = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenY) + mf.Prm2
                                WKEX = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenX) + mf.Prm3
                                WKEY = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenY) + mf.Prm4
                                ' エンティティテーブルに文字列追加
                                EtyText.AppendLine("  0")
                                EtyText.AppendLine("LINE")
                                EtyText.AppendLine("  6")
                                EtyText.AppendLine(ConvLType(mf.LineType))
                                EtyText.AppendLine("  8")
                                EtyText.AppendLine(Layer)
                                EtyText.AppendLine("  62")
                                EtyText.AppendLine(ConvColor(mf.PenNo + 1, LayNum))
                                EtyText.AppendLine("  10")
                                EtyText.AppendLine(WKSX / L)
                                EtyText.AppendLine("  20")
                                EtyText.AppendLine(WKSY / L)
                                EtyText.AppendLine("  11")
                                EtyText.AppendLine(WKEX / L)
                                EtyText.AppendLine("  21")
                                EtyText.AppendLine(WKEY / L)


                                ' 円
                            Case 3 ' 円

                                WKPCX = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenX) + mf.Prm1
                                WKPCY = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenY) + mf.Prm2
                                ' エンティティテーブルに文字列追加
                                EtyText.AppendLine("  0")
                                EtyText.AppendLine("CIRCLE")
                                EtyText.AppendLine("  6")
                                EtyText.AppendLine(ConvLType(mf.LineType))
                                EtyText.AppendLine("  8")
                                EtyText.AppendLine(Layer)
                                EtyText.AppendLine("  62")
                                EtyText.AppendLine(ConvColor(mf.PenNo + 1, LayNum))
                                EtyText.AppendLine("  10")
                                EtyText.AppendLine(WKPCX / L)
                                EtyText.AppendLine("  20")
                                EtyText.AppendLine(WKPCY / L)
                                EtyText.AppendLine("  40")
                                ' Prm3 is the radius, divided by L like the centre coordinates.
                                EtyText.AppendLine(mf.Prm3 / L)

                            Case 13 ' 円弧

                                ' Prm4 is the start angle and Prm5 the sweep, both in radians. The
                                ' end angle is start plus sweep, brought down by whole turns: a
                                ' start of 300° with a 120° sweep gives 420 and then 60. A
                                ' negative sweep is not adjusted.
                                WKST = mf.Prm4 / Math.PI * 180
                                WKET = WKST + mf.Prm5 / Math.PI * 180
                                While WKET > 360
                                    WKET = WKET - 360
                                End While

                                WKAX = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenX) + mf.Prm1
                                WKAY = CDbl(m_FileInc.LyJOUHOUTbl(i - 1).GentenY) + mf.Prm2
                                ' エンティティテーブルに文字列追加
                                EtyText.AppendLine("  0")
                                EtyText.AppendLine("ARC")
                                EtyText.AppendLine("  6")
                                EtyText.AppendLine(ConvLType(mf.LineType))
                                EtyText.AppendLine("  8")
                                EtyText.AppendLine(Layer)
                                EtyText.AppendLine("  62")
                                EtyText.AppendLine(ConvColor(mf.PenNo + 1, LayNum))
                                EtyText.AppendLine("  10")
                                EtyText.AppendLine(WKAX / L)
                                EtyText.AppendLine("  20")
                                EtyText.AppendLine(WKAY / L)
                                EtyText.AppendLine("  40")
                                EtyText.AppendLine(mf.Prm3 / L)
                                EtyText.AppendLine("  50")
                                EtyText.AppendLine(WKST)
                                EtyText.AppendLine("  51")
                                EtyText.AppendLine(WKET)

                            ' Other element types add no text, but the drawing's builder has
                            ' already been created and the progress count already raised for this
                            ' record.
                            Case Else
                        End Select
                    End If
            End Select
        Next mf

        ' Records skipped for their layer were counted in the maximum but never advanced the bar,
        ' so it is set to full here.
        prgBarConverting.Value = DrwCnt
        prgBarConverting.Refresh()
        Application.DoEvents()
    End Sub

    ' DXF変換時　レイヤーコード変換
    Private Function ConvLayer(ByVal LayNum As Integer) As String
        Dim WK As String

        If LayNum = 0 Or LayNum > m_DxfConvertInfo.m_lstConvLayer.Count Then
            WK = "0"
        Else
            WK = m_DxfConvertInfo.m_lstConvLayer(LayNum - 1).DxfLayerName

            If WK = My.Resources.NoConvertString Then
                WK = ""
            End If
        End If

        Return WK
    End Function

    ' DXF変換時　文字スタイル設定
    Private Function ConvStyle(ByVal WkMoji As String, ByVal WkLay As Integer, ByVal WkSH As Single) As String

        Dim i As Integer
        Dim wg As Integer
        Dim Val_flg As Integer
        Dim WKSTYLE As String
        ' Val_flg is a bit set over the text, using the output file's encoding: 1 means a
        ' single-byte character was seen and 2 means a multi-byte one. The scan stops once both
        ' are found. Empty text leaves 0 and gets m_otherConvStyle.
        Dim enc As Encoding = Encoding.GetEncoding(My.Settings.DefaultEncodingName)

        Val_flg = 0

        For i = 0 To WkMoji.Length - 1
            wg = enc.GetByteCount(WkMoji.Substring(i, 1))
            If wg = 1 Then
                Val_flg = CInt(Val_flg Or 1)
            Else
                Val_flg = CInt(Val_flg Or 2)
            End If
            If Val_flg = 3 Then Exit For
        Next

        ' Layers 9, 10, 12 and 11 always use the fixed style slots 7, 6 and 8, whatever the text
        ' contains. The style list needs at least nine entries.
        If WkLay = 9 Then '「 文字定義線 」なら
            WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(7).DxfStyleName
        ElseIf WkLay = 10 Or WkLay = 12 Then '「 引き出し線・区分線 」なら
            WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(6).DxfStyleName
        ElseIf WkLay = 11 Then '「 作図点 」なら
            WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(8).DxfStyleName
        Else
            If Val_flg = 1 Then '「 ANK 」の場合
                ' Height bands are 5 or less, 10 or less, and above 10. For example, single-byte
                ' text of height 7 uses slot 1, while mixed text of height 12 uses slot 5.
                If WkSH <= 5 Then
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(0).DxfStyleName
                ElseIf WkSH <= 10 Then
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(1).DxfStyleName
                Else
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(2).DxfStyleName
                End If
            ElseIf Val_flg > 1 Then '「 漢字 」「 漢字＋ANK 」の場合
                If WkSH <= 5 Then
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(3).DxfStyleName
                ElseIf WkSH <= 10 Then
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(4).DxfStyleName
                Else
                    WKSTYLE = m_DxfConvertInfo.m_lstConvStyle(5).DxfStyleName
                End If
            Else
                WKSTYLE = m_DxfConvertInfo.m_otherConvStyle
            End If
        End If

        Return WKSTYLE
    End Function

    ' DXF変換時　カラーコード変換
    Private Function ConvColor(ByVal color As Integer, ByVal LayNum As Integer) As Integer
        Dim DxfLayer As DxfConvertInfo.T_DXF_LAYER
        Dim LayName As String
        Dim Col As Integer

        Dim KC As Integer

        ' The default path is taken when the default-colour flag is set or the pen is outside 1 to
        ' 8. The layer's configured number is written only when both flags are set; otherwise the
        ' colour is 256.
        If (m_bUseDefaultColor) Or (color = 0) Or (color > 8) Then
            If m_bUseDefaultColor And m_bAddDefaultColorNo Then

                LayName = ConvLayer(LayNum)

                Col = 256

                ' Looks up the DXF layer by name. If no layer in the list matches, Col stays at
                ' 256.
                For Each DxfLayer In m_DxfConvertInfo.m_lstDxfLayer
                    If DxfLayer.Name = LayName Then
                        Col = CInt(DxfLayer.ColorNumber)
                        Exit For
                    End If
                Next DxfLayer

                ConvColor = Col
            Else
                ConvColor = 256
            End If

        Else

            ' Pens 1 to 8 map to m_lstConvPen entries 0 to 7, so PenNo 2 arrives here as 3 and
            ' reads entry 2.
            KC = m_DxfConvertInfo.m_lstConvPen(color - 1).DxfColorNumber

            ConvColor = CInt(KC)
        End If

    End Function
End Class
