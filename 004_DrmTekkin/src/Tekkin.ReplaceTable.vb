' Holds the rebar table side of the Tekkin form. It rebuilds the drawing primitive table when a
' rebar table is copied into a drawing, refreshes summary entries from work files, rewrites text
' primitives after rebar edits, draws scaled and rotated text for the preview, and sets up grid
' headers and handlers. OpenTekkinHyoDrwPrm resets TempPrim, the shared list that ReplaceTekkinHyo
' later appends, renumbered and offset, after it removes the old table block from
' m_FileInc.PrmDrwTbl. Results go back into m_FileInc together with the record counts in RecVol.
' MyCompare orders codes made of letters, a number and an optional branch number.
Imports FarPoint.Win
Imports DrmInterface

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

#Region "私設関数"

    '========================================================================================
    '   関       数 :  Function OpenTekkinHyoDrwPrm() As Short
    '   機       能 :  描画テーブルファイルオープン
    '   備       考 :
    '========================================================================================
    Function OpenTekkinHyoDrwPrm() As Short
        ' TempPrim is replaced by an empty list here. ReplaceTekkinHyo later reads TempPrim as its
        ' set of new primitives, so this call must come before those records are collected.
        TempPrim = New List(Of FileInc.T_PrmDrwTbl3)
        ' Returns the number from FreeFile. The file stays open in binary write mode under
        ' TmpPath, and nothing here closes it, so the caller must do that.
        OpenTekkinHyoDrwPrm = FreeFile()
        FileOpen(OpenTekkinHyoDrwPrm, TmpPath & "DRWPRMTH.WOK", OpenMode.Binary, OpenAccess.Write)
    End Function

    '========================================================================================
    '   関       数 :  Public Sub DrawFont(ByVal Prev As PrevParam, ByVal Pos As CadVector, ByVal  _
    '                   MjSize As Single, ByVal MjAng As Double,ByVal DrwColor As System.Drawing.Color  _
    '                   ,ByVal Moji As String,ByVal SCF As Integer, ByRef PreView As System.Drawing.Graphics)
    '   機       能 :文字の描画
    '   備       考 :
    '========================================================================================
    Public Sub DrawFont(ByVal Prev As PrevParam, ByVal Pos As CadVector, _
                     ByVal MjSize As Single, ByVal MjAng As Double, _
                     ByVal DrwColor As System.Drawing.Color, ByVal Moji As String, _
                     ByVal SCF As Integer, ByRef PreView As System.Drawing.Graphics)

        Dim Pbrush As System.Drawing.Brush
        Dim Pfont As System.Drawing.Font
        Dim DrwMoji As String
        Dim DrwSize As Single
        Dim FontPos As CadVector
        Dim PrevX As Long
        Dim PrevY As Long

        '文字サイズ0の場合は表示しない
        If MjSize = 0.0 Then Exit Sub

        'フォントのセット
        DrwMoji = StrConv(Moji, VbStrConv.Wide)
        ' This default font is replaced in cases 1 and 4. For SCF 3, or any other value, nothing
        ' is drawn and the font goes unused.
        Pfont = New System.Drawing.Font("MS UI Gothic", 14.25)
        Pbrush = System.Drawing.Brushes.Black

        ' Shifts the anchor by MjSize at right angles to the text direction (MjAng plus pi/2),
        ' because DrawString treats its point as the top-left of the text. Example: Pos (10, 5),
        ' MjSize 2 and MjAng 0 give FontPos (10, 7).
        FontPos.x = Pos.x + MjSize * Math.Cos(MjAng + 3.14159265358979 / 2.0)
        FontPos.y = Pos.y + MjSize * Math.Sin(MjAng + 3.14159265358979 / 2.0)
        PrevX = PrevPosX(Prev, FontPos.x)
        PrevY = PrevPosY(Prev, FontPos.y)

        '-----< SCFによる分岐 >-----
        Select Case SCF

            ' Cases 1 and 4 draw the same way. The font size is MjSize times the preview scale PSC
            ' times 0.75, so MjSize 4 and PSC 2 give 6.
            Case 1
                If MjAng = 0.0 Then
                    DrwSize = MjSize * Prev.PSC * 0.75
                    Pfont = New System.Drawing.Font("MS UI Gothic", DrwSize)
                    PreView.DrawString(DrwMoji, Pfont, Pbrush, PrevX, PrevY)
                Else
                    DrwSize = MjSize * Prev.PSC * 0.75

                    Pfont = New System.Drawing.Font("MS UI Gothic", DrwSize)
                    ' For angled text, the origin is moved to the anchor and rotated, and the
                    ' string is then drawn at (0, 0). GDI+ rotates clockwise, in degrees, on a
                    ' y-down surface, so 2*pi minus MjAng, converted to degrees, turns the text
                    ' counterclockwise by MjAng.
                    PreView.TranslateTransform(PrevX, PrevY)
                    PreView.RotateTransform((6.28318530717958 - MjAng) * 180.0 / 3.14159265358979)
                    PreView.DrawString(DrwMoji, Pfont, Pbrush, 0.0F, 0.0F)
                    ' This rotation by MjAng and the first one add up to a full 360 degrees. The
                    ' translate below undoes the shift, so PreView is back in its earlier state
                    ' for later calls.
                    PreView.RotateTransform(MjAng * 180.0 / 3.14159265358979)
                    PreView.TranslateTransform(-PrevX, -PrevY)

                End If
            Case 4
                If MjAng = 0.0 Then
                    DrwSize = MjSize * Prev.PSC * 0.75
                    Pfont = New System.Drawing.Font("MS UI Gothic", DrwSize)
                    PreView.DrawString(DrwMoji, Pfont, Pbrush, PrevX, PrevY)
                Else
                    DrwSize = MjSize * Prev.PSC * 0.75
                    Pfont = New System.Drawing.Font("MS UI Gothic", DrwSize)
                    PreView.TranslateTransform(PrevX, PrevY)
                    PreView.RotateTransform((6.28318530717958 - MjAng) * 180.0 / 3.14159265358979)
                    PreView.DrawString(DrwMoji, Pfont, Pbrush, 0.0F, 0.0F)
                    PreView.RotateTransform(MjAng * 180.0 / 3.14159265358979)
                    PreView.TranslateTransform(-PrevX, -PrevY)

                End If
            ' SCF 3 has both branches empty, so text with that setting is not shown.
            Case 3

                If MjAng = 0.0 Then
                Else

                End If
        End Select
    End Sub

    ''' <summary>
    ''' 鉄筋優先度表の複写を行います.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReplaceTekkinHyo()

        Dim TmpPrim As FileInc.T_PrmDrwTbl3
        Dim PrmTbl As List(Of FileInc.T_PrmDrwTbl3)
        Dim PrmTblCnt As Object
        Dim NewPrmCnt As Integer
        Dim NewPrmTbl As List(Of FileInc.T_PrmDrwTbl3)
        Dim TekkinTbl As List(Of FileInc.T_TekkinTbl)
        Dim OffsetBlock As MinMax
        Dim FlagMinMax As Boolean
        Dim PrmTblVol As Integer
        Dim FileFlg As Integer
        Dim OffsetCodeVol As Integer
        Dim OffsetCodes(10) As Integer
        Dim TekkinTblVol As Integer
        Dim i As Integer
        Dim ReplacePrim As FileInc.T_PrmDrwTbl3

        ' PrmTbl first refers to the existing primitive table and later to TempPrim. NewPrmCnt is
        ' the management record count, and ObjName values are compared with 1-based positions in
        ' that table.
        PrmTbl = m_FileInc.PrmDrwTbl
        NewPrmCnt = m_FileInc.RecVol.KanriTblVol
        OffsetCodeVol = 0
        ' Collects, in ascending order, the 1-based positions of management records whose
        ' HenkTekinNo is -1. At most 10 go into OffsetCodes(1..10), and index 0 is never used.
        ' Example: with 5 records where the 3rd and 5th are -1, OffsetCodes(1)=3, OffsetCodes(2)=5
        ' and OffsetCodeVol=2.
        For i = 0 To NewPrmCnt - 1
            If m_FileInc.KanriTbl(i).HenkTekinNo = -1 Then
                OffsetCodeVol = OffsetCodeVol + 1
                OffsetCodes(OffsetCodeVol) = i + 1
                If OffsetCodeVol = 10 Then
                    Exit For
                End If
            End If
        Next i
        ' If no record matches, one slot past the end (NewPrmCnt + 1) is used, so the new table
        ' still gets an ObjName.
        If OffsetCodeVol = 0 Then
            OffsetCodeVol = 1
            OffsetCodes(OffsetCodeVol) = NewPrmCnt + 1
        End If

        TekkinTbl = New List(Of FileInc.T_TekkinTbl)

        'ワークテーブルに格納して複写元を初期化する
        CopySheetToWkTbl()

        ' Copies each WkTekTbl row into TekkinTbl, growing the list as needed. The count of
        ' WkTekTbl therefore becomes TekkinTblVol.
        For i = 0 To WkTekTbl.Count - 1
            If TekkinTbl.Count <= i Then
                TekkinTbl.Add(New FileInc.T_TekkinTbl)
            End If
            CopyTekkinTbl(WkTekTbl(i), TekkinTbl(i))
        Next i
        TekkinTblVol = TekkinTbl.Count
        FileFlg = 0

        PrmTblVol = 0
        NewPrmTbl = New List(Of FileInc.T_PrmDrwTbl3)
        PrmTblCnt = 0
        ' First pass: keeps each primitive whose ObjName is not among OffsetCodes and drops the
        ' rest, which form the old table block.
        Do While PrmTbl.Count > PrmTblCnt
            TmpPrim = PrmTbl(PrmTblCnt)
            FlagMinMax = False

            ' The range test is a quick filter that relies on OffsetCodes being ascending. The
            ' inner loop then checks for an exact match, because codes between the first and last
            ' need not all be listed.
            If TmpPrim.ObjName >= OffsetCodes(1) And TmpPrim.ObjName <= OffsetCodes(OffsetCodeVol) Then
                For j = 1 To OffsetCodeVol
                    If TmpPrim.ObjName = OffsetCodes(j) Then
                        FlagMinMax = True
                        Exit For
                    End If
                Next j
            End If

            If FlagMinMax = False Then

                PrmTblVol = PrmTblVol + 1
                NewPrmTbl.Add(TmpPrim)
            Else

                ' Only dropped records with DataElm 11 shape the bounding box, and each adds both
                ' (Prm1, Prm2) and (Prm3, Prm4). FileFlg records that the first such record has
                ' set the starting box.
                If TmpPrim.DataElm = 11 Then
                    If FileFlg = 0 Then
                        OffsetBlock.Xmax = TmpPrim.Prm1
                        OffsetBlock.Ymax = TmpPrim.Prm2
                        OffsetBlock.Xmin = TmpPrim.Prm1
                        OffsetBlock.Ymin = TmpPrim.Prm2
                        FileFlg = -1
                    Else
                        OffsetBlock.Xmax = fnMax(OffsetBlock.Xmax, TmpPrim.Prm1)
                        OffsetBlock.Ymax = fnMax(OffsetBlock.Ymax, TmpPrim.Prm2)
                        OffsetBlock.Xmin = fnMin(OffsetBlock.Xmin, TmpPrim.Prm1)
                        OffsetBlock.Ymin = fnMin(OffsetBlock.Ymin, TmpPrim.Prm2)
                    End If
                    OffsetBlock.Xmax = fnMax(OffsetBlock.Xmax, TmpPrim.Prm3)
                    OffsetBlock.Ymax = fnMax(OffsetBlock.Ymax, TmpPrim.Prm4)
                    OffsetBlock.Xmin = fnMin(OffsetBlock.Xmin, TmpPrim.Prm3)
                    OffsetBlock.Ymin = fnMin(OffsetBlock.Ymin, TmpPrim.Prm4)
                End If

            End If

            PrmTblCnt = PrmTblCnt + 1
        Loop

        ' Second pass: appends each TempPrim record with DataElm above 0, renumbered into the
        ' freed slots and placed relative to the old block.
        PrmTblCnt = 0
        PrmTbl = TempPrim
        Do While PrmTbl.Count > PrmTblCnt
            TmpPrim = PrmTbl(PrmTblCnt)

            If TmpPrim.DataElm > 0 Then
                ' The record itself is moved, so element, layer, pen, text and size stay with it.
                ReplacePrim = TmpPrim
                PrmTblVol = PrmTblVol + 1
                ' ObjName k up to OffsetCodeVol maps to OffsetCodes(k), and higher ones go past
                ' the end. With NewPrmCnt 5 and codes 3 and 5, ObjName 1 goes to 3, 2 goes to 5,
                ' and 3 goes to 5 + 1 = 6.
                If TmpPrim.ObjName <= OffsetCodeVol Then
                    ReplacePrim.ObjName = OffsetCodes(TmpPrim.ObjName)
                Else
                    ReplacePrim.ObjName = NewPrmCnt + (TmpPrim.ObjName - OffsetCodeVol)
                End If
                ' Coordinates are offset by the old block's left edge Xmin and top Ymax. Only
                ' DataElm 11 also moves its second point (Prm3, Prm4).
                ReplacePrim.Prm1 = TmpPrim.Prm1 + OffsetBlock.Xmin
                ReplacePrim.Prm2 = TmpPrim.Prm2 + OffsetBlock.Ymax
                If TmpPrim.DataElm = 11 Then
                    ReplacePrim.Prm3 = TmpPrim.Prm3 + OffsetBlock.Xmin
                    ReplacePrim.Prm4 = TmpPrim.Prm4 + OffsetBlock.Ymax
                End If
                NewPrmTbl.Add(ReplacePrim)
            End If

            PrmTblCnt = PrmTblCnt + 1
        Loop

        'Tekkin hyo.  output
        m_FileInc.TekkinTbl = TekkinTbl
        m_FileInc.PrmDrwTbl = NewPrmTbl
        m_FileInc.RecVol.PrmDrwTblVol = PrmTblVol
        m_FileInc.RecVol.TekkinTblVol = TekkinTblVol

    End Sub

    ''' <summary>
    ''' Refreshes summary entries for each grid row whose work file exists, replacing all entries
    ''' with that row's code by the figure data just loaded. Rows without a file keep their old
    ''' entries. TekiyouTbls refers to the same list object as m_FileInc.TekiyouTbl, so the changes
    ''' land there directly.
    ''' </summary>
    Public Sub ReplaceTekiyouTbl()

        Dim TmpTeki As FileInc.T_TekiyouTbl = Nothing
        Dim TekiyouTbls As List(Of FileInc.T_TekiyouTbl)
        Dim Num As Integer
        Dim Keisu As Short
        Dim TekiyouVol As Integer
        Dim SheetVol As Short
        Dim FilePath As String

        TekiyouTbls = m_FileInc.TekiyouTbl
        TekiyouVol = 0
        SheetVol = TekkinGridSheet.RowCount
        For RCnt = 0 To SheetVol - 1
            Num = CInt(TekkinGridSheet.GetValue(RCnt, 0))
            ' Column 0 holds the code, zero-padded to four digits: code 7 gives SMRY0007.WOK in
            ' TmpPath.
            FilePath = TmpPath & "SMRY" & Strings.Right("0000" & Trim(Str(Num)), 4) & ".WOK"
            If Not Dir(FilePath, FileAttribute.Normal) = "" Then
                ReadTekFigData(Num)
                ' Removal walks backward so that deleting an item does not shift items that are
                ' still to be checked.
                For Keisu = TekiyouTbls.Count - 1 To 0 Step -1
                    If TekiyouTbls(Keisu).TekiyouCODE = Num Then
                        TekiyouTbls.Remove(TekiyouTbls(Keisu))
                    End If
                Next Keisu
                ' After the load, DPT entries 1 through DPN are added as new entries tagged with
                ' this code.
                For i = 1 To DPN
                    TmpTeki = New FileInc.T_TekiyouTbl
                    TmpTeki.TekiyouCODE = Num
                    TmpTeki.FDT = DPT(i).FDT
                    TmpTeki.FX1 = DPT(i).FX1
                    TmpTeki.FY1 = DPT(i).FY1
                    TmpTeki.FP1 = DPT(i).FP1
                    TmpTeki.FP2 = DPT(i).FP2
                    TmpTeki.FP3 = DPT(i).FP3
                    TekiyouTbls.Add(TmpTeki)
                Next i
            End If
        Next RCnt
        ' The stored count is the final list size, including entries whose codes are not in the
        ' grid.
        TekiyouVol = TekiyouTbls.Count
        m_FileInc.RecVol.TekiyouTblVol = TekiyouVol
    End Sub

    ''' <summary>
    ''' Updates the text of DataElm 2 primitives tied to rebar rows flagged in ChgFlg. ChgFlg is
    ''' 1-based: ChgFlg(i + 1) belongs to TekkinTbl row i, for i below cnt, and each bit selects one
    ''' field.
    ''' </summary>
    Public Sub ReplaceTekPrm(ByVal cnt As Integer, ByVal ChgFlg() As Byte)

        Dim TmpPrim As FileInc.T_PrmDrwTbl3
        Dim oPromDrwTbl As List(Of FileInc.T_PrmDrwTbl3)

        oPromDrwTbl = m_FileInc.PrmDrwTbl
        Dim j As Object
        Dim oTekkinTbl As List(Of FileInc.T_TekkinTbl) = m_FileInc.TekkinTbl
        j = 0
        Do While oPromDrwTbl.Count - 1 >= j
            TmpPrim = oPromDrwTbl(j)
            If TmpPrim.DataElm = 2 And TmpPrim.TekkinBango > 0 Then
                For i = 0 To cnt - 1
                    ' Because of the Exit For, only the first flagged row with the same
                    ' TekkinBango is applied.
                    If ChgFlg(i + 1) > 0 And TmpPrim.TekkinBango = oTekkinTbl(i).TekkinBango Then
                        ' Each bit maps to a field and a set of SyuseiNo values: 1 to TekkinKigou
                        ' for 16/25/40, 2 to TekkinNo for 17/26/41, 4 to TekkinKei for 18/27/43, 8
                        ' to TekkinHonsu for 19/28/45, and 16 to TekkinTyou for 29/44. Numbers are
                        ' formatted with no decimals. ChgFlg 5 updates the TekkinKigou and
                        ' TekkinKei texts.
                        If (ChgFlg(i + 1) And 1) = 1 And (TmpPrim.SyuseiNo = 16 Or TmpPrim.SyuseiNo = 25 Or TmpPrim.SyuseiNo = 40) Then TmpPrim.MojiRETU = Trim(oTekkinTbl(i).TekkinKigou)
                        If (ChgFlg(i + 1) And 2) = 2 And (TmpPrim.SyuseiNo = 17 Or TmpPrim.SyuseiNo = 26 Or TmpPrim.SyuseiNo = 41) Then TmpPrim.MojiRETU = Format(oTekkinTbl(i).TekkinNo, "0")
                        If (ChgFlg(i + 1) And 4) = 4 And (TmpPrim.SyuseiNo = 18 Or TmpPrim.SyuseiNo = 27 Or TmpPrim.SyuseiNo = 43) Then TmpPrim.MojiRETU = Format(oTekkinTbl(i).TekkinKei, "0")
                        If (ChgFlg(i + 1) And 8) = 8 And (TmpPrim.SyuseiNo = 19 Or TmpPrim.SyuseiNo = 28 Or TmpPrim.SyuseiNo = 45) Then TmpPrim.MojiRETU = Format(oTekkinTbl(i).TekkinHonsu, "0")
                        If (ChgFlg(i + 1) And 16) = 16 And (TmpPrim.SyuseiNo = 29 Or TmpPrim.SyuseiNo = 44) Then TmpPrim.MojiRETU = Format(oTekkinTbl(i).TekkinTyou, "0")
                        Exit For
                    End If
                Next i
            End If

            j = j + 1
        Loop

    End Sub

    ''' <summary>
    ''' Copies each Tbls entry with code TekNum into DPT, starting at index 0 and in list order, and
    ''' leaves DPN as the count. DPT must have room for every match, and with no match DPN stays 0.
    ''' </summary>
    Public Sub ReadTekFigData(ByVal TekNum As Integer, ByRef Tbls As List(Of FileInc.T_TekiyouTbl))

        DPN = 0
        For j = 0 To Tbls.Count - 1
            If Tbls(j).TekiyouCODE = TekNum Then
                DPT(DPN).FDT = Tbls(j).FDT
                DPT(DPN).FX1 = Tbls(j).FX1
                DPT(DPN).FY1 = Tbls(j).FY1
                DPT(DPN).FP1 = Tbls(j).FP1
                DPT(DPN).FP2 = Tbls(j).FP2
                DPT(DPN).FP3 = Tbls(j).FP3
                DPN = DPN + 1
            End If
        Next j

    End Sub

#End Region

#Region "イベント関数"

    Private Sub TekkinGrid_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles TekkinGrid.CellClick

    End Sub

    '========================================================================================
    '   関       数 :  Private Sub SelectRowButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectRowButton.Click
    '   機       能 :  行選択ボタンクリック
    '   備       考 :  　
    '========================================================================================
    Private Sub SelectRowButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectRowButton.Click
        ' When checked, multi-row selection is allowed. When unchecked, the sheet returns to
        ' normal mode and the row buttons are disabled; this handler does not enable them again.
        If SelectRowButton.Checked Then
            TekkinGridSheet.OperationMode = FarPoint.Win.Spread.OperationMode.ExtendedSelect
        Else
            TekkinGridSheet.OperationMode = FarPoint.Win.Spread.OperationMode.Normal
            DeleteRowButton.Enabled = False
            InsertRowButton.Enabled = False
            ClearRowButton.Enabled = False
            CopyRowButton.Enabled = False
            PasteRowButton.Enabled = False
        End If
    End Sub

    'タイトル列、単位列を繰り返し列に設定する
    Private Sub SetHeader()
        Dim WkStr As String
        Dim Sect As String
        Dim ini As IniProfile = New IniProfile
        Dim strs() As String

        ' Each setting in DRAFTMAN.INI under UtlPath has the form "label,unit,width". Label and
        ' unit become a two-line header in row 0 of columns 1 to 7, and the width field is not
        ' used here. Example: the default "長さ,(mm),25" gives 長さ over (mm). A value with no comma
        ' leaves strs with one element, so strs(1) raises an exception.
        ini.FileLoad(UtlPath & "\DRAFTMAN.INI", ini)
        Sect = "鉄筋質量表"
        WkStr = ini.getValue(Sect, "種別", "種別,,15")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 1, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "径", "径,,15")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 2, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "長さ", "長さ,(mm),25")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 3, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "本数", "本数,,15")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 4, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "単位質量", "単位質量,(kgf/m),25")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 5, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "１本当り質量", "１本当り質量,(kgf),30")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 6, strs(0) & ControlChars.NewLine & strs(1))
        WkStr = ini.getValue(Sect, "質量", "質　量,(kgf),30")
        strs = WkStr.Split(","c)
        TekkinGridSheet.SetColumnLabel(0, 7, strs(0) & ControlChars.NewLine & strs(1))
    End Sub


#End Region

#Region "ロードイベント"

    '========================================================================================
    '   関       数 :  Private Sub Tekkin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    '   機       能 :  ロードイベント
    '   備       考 :  　
    '========================================================================================
    Private Sub Tekkin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When ReqClose is set, the form is closed with exit code 1. SetHeader still runs
        ' afterwards in this handler.
        If ReqClose = True Then
            Me.Close()
            Environment.ExitCode = 1
        End If
        SetHeader()
    End Sub
#End Region

#Region "ボタンイベント"

    '========================================================================================
    '   関       数 :  Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
    '   機       能 :  ヘルプボタンクリック
    '   備       考 :  　
    '========================================================================================
    Private Sub HelpButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
        Call UTLSUB.HelpSub(Me)
    End Sub
    '========================================================================================
    '   関       数 :  Private Sub TekkinGrid_EnterCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles TekkinGrid.EnterCell
    '   機       能 :　セルに入った時
    '   備       考 :  図面の更新
    '========================================================================================
    Private Sub TekkinGrid_EnterCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles TekkinGrid.EnterCell
        '図面
        UpdateTekFigData()
    End Sub

    ''' <summary>
    ''' ReadWeightData runs before SetWeightGrid, and both receive the selected item text.
    ''' </summary>
    Private Sub WeightCombo_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeightCombo.SelectionChangeCommitted
        Dim WeightNum As String = WeightCombo.SelectedItem
        ReadWeightData(WeightNum)
        SetWeightGrid(WeightNum)
    End Sub

    Private Sub FigPicture_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FigPicture.Paint

    End Sub


#End Region

    ''' <summary>
    ''' Orders codes made of letters, a number and an optional "-number" branch. Letter parts sort
    ''' in descending order, then number and branch sort ascending. Example: "B3" sorts before "A5",
    ''' and "D13" before "D13-2". A string without this pattern compares as equal to anything.
    ''' </summary>
    Public Class MyCompare
        Implements System.Collections.IComparer

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim xstr As String = System.Convert.ToString(x)
            Dim ystr As String = System.Convert.ToString(y)
            Dim xmatch As System.Text.RegularExpressions.Match
            Dim ymatch As System.Text.RegularExpressions.Match
            Dim regex As System.Text.RegularExpressions.Regex

            Dim xkigo As String
            Dim ykigo As String
            Dim xno As Integer
            Dim yno As Integer
            Dim xeda As Integer
            Dim yeda As Integer

            ' Match finds the first such pattern anywhere in the string. The unnamed group around
            ' the branch is group 1, so the named groups kigo, no and eda are numbered 2, 3 and 4,
            ' as used below.
            regex = New System.Text.RegularExpressions.Regex("(?<kigo>[a-zA-Z]+)(?<no>\d+)(-(?<eda>\d+))?")
            xmatch = regex.Match(xstr)
            If xmatch.Success Then
                xkigo = xmatch.Groups(2).Value
                ' Group values are strings that are converted to Integer on assignment. A missing
                ' branch counts as 0.
                xno = xmatch.Groups(3).Value
                If xmatch.Groups(4).Success Then
                    xeda = xmatch.Groups(4).Value
                Else
                    xeda = 0
                End If
            Else
                Return 0
            End If

            ymatch = regex.Match(ystr)
            If ymatch.Success Then
                ykigo = ymatch.Groups(2).Value
                yno = ymatch.Groups(3).Value
                If ymatch.Groups(4).Success Then
                    yeda = ymatch.Groups(4).Value
                Else
                    yeda = 0
                End If
            Else
                Return 0
            End If

            ' The letter test is inverted, so larger prefixes come first.
            If xkigo > ykigo Then
                Return -1
            ElseIf xkigo < ykigo Then
                Return 1
            End If

            If xno > yno Then
                Return 1
            ElseIf xno < yno Then
                Return -1
            End If

            If xeda > yeda Then
                Return 1
            ElseIf xeda < yeda Then
                Return -1
            End If

            Return 0
        End Function
    End Class
End Class
