' Draws a table read from the work file HENKADAT.WOK, either as scaled lines and text on a preview
' Graphics or as line and text records written through HSetPrmLine and HSetPrmText to the
' parameter file opened by OpenHenkaHyoDrwPrm. The grid sheet HenkaGridSheet decides which file
' columns are shown. Shown columns set the table width, and rows that do not fit in the first
' block continue in blocks placed side by side. The work file is read twice: once to size the
' table, then sequentially for the header record, each row's values and a final averages record,
' so the reads must follow the file's layout exactly.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DrmInterface
Partial Public Class Henka
    ''' <summary>
    ''' Pos is the table's top-left corner in drawing units, with Y decreasing downward. SCF 1 draws
    ''' to PreView scaled to fit it, SCF 3 draws no lines and passes SCF 3 through to DrawFont, and
    ''' any other value writes parameter records; SCF 2 also opens the parameter file.
    ''' </summary>
    Public Sub DrawHenkaHyo(ByRef Pos As CadVector, ByRef SCF As Short, ByRef PreView As Graphics, _
                     ByVal bkcolor As System.Drawing.Color)
        Dim BuzulSeq As Short, MT As Short, MD1 As Short, MD2 As Short, j As Short, HtrFg As Short
        Dim MSu As Short, MDia As Short, MCnt As Short, MAve As Integer
        Dim AveLng As Integer, AveVol As Short
        Dim FP1, FP2, FP3, FP4, Wp As CadVector, MMx As MinMax, FMx As MinMax
        Dim PrtZmX As Double, PrtZmY As Double
        Dim PV As PrevParam, SHH As Single, BufPos As CadVector, PrintFlg As Integer
        Dim FNo As Short, w_FNo3 As Short, W_FNoSet As Short
        Dim TmpMax As Single, i As Short, jhi As Short, FTA As Short, FTAV As Short
        Dim FWK As KakoVolume
        Dim Minyou As Single
        Dim BM As Object
        Dim Mat, wks, zzz, wt, wo, s As String, SD1 As Integer
        Dim MS As Short, MV As Short
        Dim FileName As String
        Dim hdblk As Double '出力図寸法／基本寸
        Dim Pen1 As Pen

        Dim FT1, FT21, FT22, FT3, FT3a As Single
        Dim FST1, FST2, FST3, FSTL As Single
        Dim SL1, SL2, SL3, SL4 As Single

        Dim wdata As String = ""
        Dim GtyMat As String = ""
        ' Read for every mode, so PreView must not be Nothing even when only parameter records are
        ' written.
        Dim hsx As Integer = CInt(PreView.VisibleClipBounds.Width)
        Dim hsy As Integer = CInt(PreView.VisibleClipBounds.Height)
        ' Column MT of the work file maps to element MT - 1, so only file columns 1 to 10 can be
        ' set as shown; element 10 stays False.
        Dim F_LTaisyoFlg(10) As Boolean

        Try
            ' A column is shown when any grid row holds a value other than "0" or empty; a column
            ' holding only zeros and blanks is left out of the width, headers and values.
            For MS = 0 To 9
                F_LTaisyoFlg(MS) = False
                For MV = 0 To HenkaGridSheet.RowCount - 1
                    zzz = HenkaGridSheet.GetValue(MV, MS)
                    ' In VB string comparison a Nothing cell equals "", so empty cells are skipped
                    ' here as well.
                    If zzz = "0" Then Continue For
                    If zzz = "" Then Continue For
                    F_LTaisyoFlg(MS) = True : Exit For
                Next MV
            Next MS

            hdblk = m_FileInc.RecVol.Scl

            '　　寸法線文字
            FT1 = LSFntH(2, 1) / 10 * hdblk : FT21 = LSFntH(2, 2) / 10 * hdblk : FT22 = LSFntH(2, 3) / 10 * hdblk
            ' Font heights are stored in tenths, so dividing by 10 and multiplying by the scale
            ' gives drawing units; for example, 35 at scale 2 gives 7. FT3a is the half-unit gap
            ' kept between right-aligned text and a column line.
            FT3 = LSFntH(2, 4) / 10 * hdblk : FT3a = 0.5 * hdblk
            '  内径・長さ・溶接長
            FST1 = LSFntH(2, 1) / 10 : FST2 = LSFntH(2, 2) / 10 : FST3 = LSFntH(2, 3) / 10
            ' Unscaled heights, passed as text sizes in the parameter records, while the FT values
            ' place text in drawing coordinates.
            FSTL = LSFntH(2, 4) / 10

            '  列幅
            SL1 = ListH(2, 1) / 10 : SL2 = ListH(2, 2) / 10 : SL3 = ListH(2, 3) / 10
            ' From their use below: SL1 is the height available for a block, SL4 is the band at
            ' the top of the first block, SL2 is the header row and SL3 is each data row, all in
            ' unscaled units.
            SL4 = ListH(2, 4) / 10

            'ファイルから設定値を読込み
            FileName = TmpPath & "HENKADAT.WOK"
            ' Minyou sums the widths of shown columns only, giving one block's width before
            ' scaling.
            Minyou = 0
            FNo = FreeFile() ' 空いているファイル番号を返す
            FileOpen(FNo, FileName, OpenMode.Input) '入力モードでファイルを開く
            ' The file starts with the column count and the number of data rows, followed by four
            ' fields per column.
            Input(FNo, LSCols) : Input(FNo, BuzulSeq)
            For MT = 1 To LSCols
                Input(FNo, ListD(2, MT).HST1) : Input(FNo, ListD(2, MT).HST2) : Input(FNo, ListD(2, MT).HWIT) : Input(FNo, ListD(2, MT).HITM)
                If F_LTaisyoFlg(MT - 1) = True Then Minyou = Minyou + ListD(2, MT).HWIT
            Next MT
            ' Closed so the file can be reopened and read again from the start for drawing.
            FileClose(FNo) ' ファイルクローズ

            BM = SL4 + SL2 + SL3 * (BuzulSeq + 1)
            ' Number of data rows that fit below the band and header in the first block, and in a
            ' later block, which has no band; e.g. SL1 60, SL4 10, SL2 5, SL3 2 gives jhi 22 and
            ' FTAV 27.
            jhi = Fix((SL1 - SL4 - SL2) / SL3)
            FTAV = Fix((SL1 - SL2) / SL3)

            ' BuzulSeq + 1 rows are drawn: the bars plus the averages row. If they don't fit in
            ' the first block, they spill into continuation blocks placed side by side. For
            ' example, 41 rows with jhi 15 and FTAV 17 gives Fix((26 + 16) / 17) + 1 = 3 blocks.
            If jhi < BuzulSeq + 1 Then
                ' Adding FTAV - 1 before Fix rounds the continuation count up, so a partly filled
                ' block still counts; i is the first block's row count.
                FTA = Fix((BuzulSeq + 1 - jhi + FTAV - 1) / FTAV) + 1
                i = jhi
            Else
                FTA = 1
                i = BuzulSeq + 1
            End If
            ' Height of the first block, which is the tallest block, in unscaled units.
            TmpMax = SL4 + SL2 + i * SL3


            TmpMax = TmpMax * hdblk
            Minyou = Minyou * hdblk

            If SCF = 1 Then
                ' The preview box covers all blocks plus the 5-unit gaps between them; e.g. 3
                ' blocks of width 40 at scale 1 give 40 * 3 + 5 * 2 = 130.
                MMx.Xmin = Pos.X : MMx.Xmax = Pos.X + Minyou * FTA + 5.0 * hdblk * (FTA - 1)
                MMx.Ymin = Pos.Y - (TmpMax + FT1) : MMx.Ymax = Pos.Y
                ' The box is fitted into 90 percent of the visible area.
                PrtZmX = hsx * 0.9 : PrtZmY = (hsy - SHH) * 0.9
                PV.PSC = CalcViewScale(MMx, PrtZmX, PrtZmY)
                ' A zero scale means nothing can be fitted, so the method leaves before drawing
                ' anything.
                If PV.PSC = 0.0 Then Exit Sub
                ' The box centre is mapped to the centre of the preview.
                PV.PDX = (MMx.Xmin + MMx.Xmax) / 2 : PV.PDY = (MMx.Ymin + MMx.Ymax) / 2 : PV.PVX = hsx / 2 : PV.PVY = hsy / 2
                PreView.Clear(bkcolor)

            ElseIf SCF = 3 Then

            End If

            ' The second pass leaves this handle open, first for the outline loop and then for the
            ' row loop, which continues reading where the header record ends.
            FNo = FreeFile()
            FileOpen(FNo, FileName, OpenMode.Input)
            Input(FNo, LSCols) : Input(FNo, BuzulSeq)

            For MT = 1 To LSCols
                Input(FNo, ListD(2, MT).HST1) : Input(FNo, ListD(2, MT).HST2)
                Input(FNo, ListD(2, MT).HWIT) : Input(FNo, ListD(2, MT).HITM)
            Next MT
            ' Header record that follows the column definitions. Its values are kept for the work
            ' volume filled at the end.
            Input(FNo, TkRSNO) : Input(FNo, GtyMat) : Input(FNo, MSu) : Input(FNo, MDia)
            Input(FNo, MCnt) : Input(FNo, MAve)

            W_FNoSet = 0
            ' Only SCF 2 opens a parameter file; other modes keep 0 so the Finally block closes
            ' only what was opened.
            If SCF = 2 Then w_FNo3 = OpenHenkaHyoDrwPrm() Else w_FNo3 = 0

            ' One pen is reused for all preview lines, and its width and colour are reset for each
            ' block.
            BufPos.X = Pos.X : Pen1 = New Pen(color0)
            For MT = 1 To FTA
                BufPos.Y = Pos.Y
                ' The first block uses the full first-block height. Each later block holds a full
                ' FTAV rows or, for the last block, its remaining rows.
                If MT = 1 Then
                    Wp.X = BufPos.X : Wp.Y = BufPos.Y
                    ' Corners: Wp top-left, FP1 bottom-left, FP2 bottom-right, FP3 top-right.
                    FP1.X = Wp.X : FP1.Y = Wp.Y - TmpMax
                    FP2.X = FP1.X + Minyou : FP2.Y = FP1.Y
                    FP3.X = FP2.X : FP3.Y = Wp.Y
                Else
                    ' With 41 rows, jhi 15 and FTAV 17, block 2 gets 17 rows and block 3 gets 40 -
                    ' 15 - 17 + 1 = 9.
                    If BuzulSeq + 1 > (jhi + FTAV * (MT - 1)) Then
                        i = FTAV
                    Else
                        i = BuzulSeq - jhi - FTAV * (MT - 2) + 1
                    End If
                    Wp.X = BufPos.X : Wp.Y = BufPos.Y
                    ' Continuation blocks have no top band, so only the header and their own rows
                    ' count toward their height.
                    FP1.X = Wp.X : FP1.Y = Wp.Y - (SL2 + i * SL3) * hdblk
                    FP2.X = FP1.X + Minyou : FP2.Y = FP1.Y
                    FP3.X = FP2.X : FP3.Y = Wp.Y
                End If


                Select Case SCF
                    Case 1

                        Pen1.Width = 2.0
                        Pen1.Color = color1
                        ' Outline of the block at width 2; inner lines use width 1.
                        PreView.DrawLine(Pen1, PrevPosX(PV, Wp.X), PrevPosY(PV, Wp.Y), PrevPosX(PV, FP1.X), PrevPosY(PV, FP1.Y))
                        PreView.DrawLine(Pen1, PrevPosX(PV, FP1.X), PrevPosY(PV, FP1.Y), PrevPosX(PV, FP2.X), PrevPosY(PV, FP2.Y))
                        PreView.DrawLine(Pen1, PrevPosX(PV, FP2.X), PrevPosY(PV, FP2.Y), PrevPosX(PV, FP3.X), PrevPosY(PV, FP3.Y))
                        PreView.DrawLine(Pen1, PrevPosX(PV, FP3.X), PrevPosY(PV, FP3.Y), PrevPosX(PV, Wp.X), PrevPosY(PV, Wp.Y))

                        Pen1.Width = 1.0
                        ' The preview and the parameter file both take ListTitle(2).
                        If MT = 1 And RTrim(ListTitle(2)) <> "" Then
                            ' The title is placed one unit above the top of the first block only.
                            Wp.X = BufPos.X : Wp.Y = BufPos.Y + 1.0 * hdblk
                            Tekkin.DrawFont(PV, Wp, FT1, 0.0, color2, ListTitle(2), SCF, PreView)
                        End If
                    Case 3
                    Case Else
                        ' The same four sides as parameter lines in colour LSCol(2, 4); inner
                        ' lines use LSCol(2, 5), headers LSCol(2, 1) and (2, 2), the title
                        ' LSCol(2, 7) and cell text LSCol(2, 3).
                        HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 4), 0, Wp.X, Wp.Y, FP1.X, FP1.Y)
                        HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 4), 0, FP1.X, FP1.Y, FP2.X, FP2.Y)
                        HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 4), 0, FP2.X, FP2.Y, FP3.X, FP3.Y)
                        HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 4), 0, FP3.X, FP3.Y, Wp.X, Wp.Y)
                        If MT = 1 And RTrim(ListTitle(2)) <> "" Then
                            Wp.X = BufPos.X : Wp.Y = BufPos.Y + 1.0 * hdblk
                            HSetPrmText(w_FNo3, W_FNoSet, 13, 3, 0, 0, _
                                 LSCol(2, 7), Wp.X, Wp.Y, FST1, FST1, 0.0, ListTitle(2))
                        End If
                End Select

                ' Horizontal lines span the block's full width.
                Wp.X = BufPos.X : FP1.X = Wp.X + Minyou

                If MT = 1 Then
                    ' In the first block, this line closes off the band that is later handed to
                    ' DrawHenkaHyoFig.
                    Wp.Y = BufPos.Y - SL4 * hdblk : FP1.Y = Wp.Y
                    Select Case SCF
                        Case 1
                            PreView.DrawLine(Pen1, PrevPosX(PV, Wp.X), PrevPosY(PV, Wp.Y), PrevPosX(PV, FP1.X), PrevPosY(PV, FP1.Y))
                        Case 3
                        Case Else
                            HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 5), 0, Wp.X, Wp.Y, FP1.X, FP1.Y)
                    End Select
                End If

                Wp.Y = Wp.Y - SL2 * hdblk : FP1.Y = Wp.Y

                ' Draws the line under the header and the lines under rows 1 to i - 1. The bottom
                ' of the last row is the outline's bottom side.
                For MD1 = 1 To i
                    Select Case SCF
                        Case 1
                            PreView.DrawLine(Pen1, PrevPosX(PV, Wp.X), PrevPosY(PV, Wp.Y), PrevPosX(PV, FP1.X), PrevPosY(PV, FP1.Y))
                        Case 3
                        Case Else
                            HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 5), 0, Wp.X, Wp.Y, FP1.X, FP1.Y)
                    End Select

                    Wp.Y = Wp.Y - SL3 * hdblk : FP1.Y = Wp.Y
                Next MD1

                Wp.X = BufPos.X

                ' Header text starts below the band in the first block and at the top of later
                ' blocks.
                If MT = 1 Then Wp.Y = BufPos.Y - SL4 * hdblk Else Wp.Y = BufPos.Y

                For MD1 = 1 To LSCols

                    If F_LTaisyoFlg(MD1 - 1) = False Then Continue For

                    ' Centres the text by treating each character as one font height wide; e.g. a
                    ' 20-unit column at scale 1 with 3 characters and FT21 2 starts at 10 - 3 = 7
                    ' from the column's left edge.
                    FP1.X = Wp.X + ListD(2, MD1).HWIT / 2 * hdblk - Len(ListD(2, MD1).HST1) / 2 * FT21
                    ' A single header line is centred vertically; with a second line, the first
                    ' sits half a unit above the middle.
                    If ListD(2, MD1).HST2 = "" Then
                        FP1.Y = Wp.Y - SL2 / 2 * hdblk - FT21 / 2
                    Else : FP1.Y = Wp.Y - SL2 / 2 * hdblk + 0.5 * hdblk
                    End If

                    If SCF = 1 Or SCF = 3 Then
                        Tekkin.DrawFont(PV, FP1, FT21, 0.0, color2, ListD(2, MD1).HST1, SCF, PreView)
                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 3, 0, 0, _
                             LSCol(2, 1), FP1.X, FP1.Y, FST2, FST2, 0.0, ListD(2, MD1).HST1)
                    End If

                    ' The second header line is placed below the middle, centred in the same way.
                    If ListD(2, MD1).HST2 <> "" Then
                        FP1.Y = Wp.Y - SL2 / 2 * hdblk - FT22 - 0.5 * hdblk
                        FP1.X = Wp.X + ListD(2, MD1).HWIT / 2 * hdblk - Len(ListD(2, MD1).HST2) / 2 * FT22
                        If SCF = 1 Or SCF = 3 Then
                            Tekkin.DrawFont(PV, FP1, FT22, 0.0, color2, ListD(2, MD1).HST2, SCF, PreView)
                        Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 3, 0, 0, _
                                 LSCol(2, 2), FP1.X, FP1.Y, FST3, FST3, 0.0, ListD(2, MD1).HST2)
                        End If
                    End If

                    ' Moves to the next shown column's left edge; hidden columns take no space.
                    Wp.X = Wp.X + ListD(2, MD1).HWIT * hdblk
                Next MD1

                BufPos.Y = Pos.Y

                Wp.X = BufPos.X
                If MT = 1 Then Wp.Y = BufPos.Y - SL4 * hdblk Else Wp.Y = BufPos.Y
                ' Column lines run from the header top down to the bottom of this block's i rows.
                FP1.Y = Wp.Y - SL2 * hdblk - SL3 * hdblk * i

                For MD1 = 1 To LSCols
                    If F_LTaisyoFlg(MD1 - 1) = False Then Continue For
                    ' One line at the right edge of each shown column; the last one coincides with
                    ' the outline's right side.
                    Wp.X = Wp.X + ListD(2, MD1).HWIT * hdblk

                    FP1.X = Wp.X
                    Select Case SCF
                        Case 1
                            PreView.DrawLine(Pen1, PrevPosX(PV, Wp.X), PrevPosY(PV, Wp.Y), PrevPosX(PV, FP1.X), PrevPosY(PV, FP1.Y))
                        Case 3
                        Case Else
                            HSetPrmLine(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 5), 0, Wp.X, Wp.Y, FP1.X, FP1.Y)
                    End Select

                Next MD1

                ' The 5-unit gap matches the gap counted in the preview box.
                BufPos.X = BufPos.X + Minyou + 5.0 * hdblk
                BufPos.Y = Pos.Y
            Next MT

            '刻印の表示

            BufPos.X = Pos.X : BufPos.Y = Pos.Y

            ' The band of the first block is the area handed to DrawHenkaHyoFig.
            FMx.Xmin = BufPos.X : FMx.Xmax = BufPos.X + Minyou

            FMx.Ymin = BufPos.Y - SL4 * hdblk
            FMx.Ymax = BufPos.Y
            Call HenkaLogic.DrawHenkaHyoFig(WkTekTbl(TekBango).TekkinBango, FMx, PV, SCF, PreView, bkcolor) '２０２０／０２／２０追加


            ' Recomputed because the outline loop overwrote i with each block's row count.
            If jhi < BuzulSeq + 1 Then
                FTA = Fix((BuzulSeq + 1 - jhi + FTAV - 1) / FTAV) + 1
                i = jhi
            Else
                FTA = 1
                i = BuzulSeq + 1
            End If

            BufPos.X = Pos.X : BufPos.Y = Pos.Y

            For MT = 1 To FTA
                If MT = 1 Then
                    ' Wp.Y starts at the bottom of the block's first data row, and text sits half
                    ' a unit above each row's bottom.
                    Wp.Y = BufPos.Y - (SL4 + SL2 + SL3) * hdblk
                Else : Wp.Y = BufPos.Y - (SL2 + SL3) * hdblk
                End If
                For HtrFg = 1 To i
                    Wp.X = BufPos.X : FP1.Y = Wp.Y + 0.5 * hdblk

                    ' The last row of the last block is the averages row, whose file record has a
                    ' different layout from the data rows.
                    If MT = FTA And HtrFg = i Then

                        Input(FNo, wdata) : Input(FNo, AveLng) : Input(FNo, AveVol)

                        ' Str puts a leading space before a non-negative number, and Mid drops it;
                        ' e.g. Str(125) is " 125", which becomes "125".
                        wks = Mid(Str(AveLng), 2) : Mat = Mid(Str(AveVol), 2)

                        ' The label starts one font height left of the centre of column 1, using
                        ' that column's width even when it is hidden.
                        FP1.X = BufPos.X + ListD(2, 1).HWIT / 2 * hdblk - FT3

                        If SCF = 1 Or SCF = 3 Then
                            Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, "平均", SCF, PreView)
                        Else : HSetPrmText(w_FNo3, W_FNoSet, 14, 3, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, "平均")
                        End If

                        FP1.X = BufPos.X
                        ' Finds the right edge of the first shown column with item type 3, where
                        ' the average volume is right-aligned; with no such column, it ends at the
                        ' table's right edge.
                        For MD2 = 1 To LSCols
                            If F_LTaisyoFlg(MD2 - 1) = False Then Continue For
                            FP1.X = FP1.X + ListD(2, MD2).HWIT * hdblk : If ListD(2, MD2).HITM = 3 Then Exit For
                        Next MD2

                        ' Right-aligns with the FT3a gap; e.g. 3 characters at FT3 2 start 6.5
                        ' units left of the column line.
                        FP1.X = FP1.X - Len(Mat) * FT3 - FT3a

                        If SCF = 1 Or SCF = 3 Then
                            Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, Mat, SCF, PreView)
                        Else : HSetPrmText(w_FNo3, W_FNoSet, 14, 35, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, Mat)
                        End If

                        FP1.X = BufPos.X
                        For MD2 = 1 To LSCols
                            If F_LTaisyoFlg(MD2 - 1) = False Then Continue For
                            ' Same scan for the item type 4 column, where the average length is
                            ' placed.
                            FP1.X = FP1.X + ListD(2, MD2).HWIT * hdblk : If ListD(2, MD2).HITM = 4 Then Exit For
                        Next MD2

                        FP1.X = FP1.X - Len(wks) * FT3 - FT3a

                        If SCF = 1 Or SCF = 3 Then
                            Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wks, SCF, PreView)
                        Else : HSetPrmText(w_FNo3, W_FNoSet, 14, 34, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wks)
                        End If
                        ' Leaves the row loop after the averages row.
                        Exit For
                    Else
                        ' Every column's value is read, hidden or not, so the file position stays
                        ' in step with the record layout.
                        For MD2 = 1 To LSCols
                            ' Item types below 3 are read as text, and others as integers
                            ' converted without the leading space.
                            If ListD(2, MD2).HITM < 3 Then
                                Input(FNo, wdata)
                            Else : Input(FNo, SD1) : wdata = Mid(Str(SD1), 2)
                            End If

                            If F_LTaisyoFlg(MD2 - 1) = False Then Continue For

                            ' Wp.X is now the column's right edge, and each case positions its
                            ' text from there.
                            Wp.X = Wp.X + ListD(2, MD2).HWIT * hdblk

                            Select Case ListD(2, MD2).HITM
                                Case 1
                                    wt = wdata : wo = ""
                                    ' Splits the text into a leading non-digit part, a digit run
                                    ' and a suffix after the first non-digit that follows the
                                    ' digits; e.g. "AB12x5" gives "AB", "12" and "5", drawn as
                                    ' "AB", "12", "-5". The separating character is replaced by
                                    ' "-". With no digits, the whole text stays in wt.
                                    For j = 1 To Len(wt)
                                        If Mid(wt, j, 1) >= "0" And Mid(wt, j, 1) <= "9" Then
                                            wo = Mid(wt, j) : wt = Tekkin.Left(wt, j - 1) : Exit For
                                        End If
                                    Next j

                                    s = ""
                                    For j = 1 To Len(wo)
                                        If Mid(wo, j, 1) < "0" Or Mid(wo, j, 1) > "9" Then
                                            s = Mid(wo, j + 1) : wo = Tekkin.Left(wo, j - 1) : Exit For
                                        End If
                                    Next j

                                    ' The parts are centred in the column using the length of the
                                    ' whole value, then laid out left to right at one font height
                                    ' per character.
                                    FP1.X = Wp.X - ListD(2, MD2).HWIT / 2 * hdblk - Len(wdata) / 2 * FT3 - FT3a
                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wt, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 30, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wt)
                                    End If

                                    FP1.X = Wp.X - ListD(2, MD2).HWIT / 2 * hdblk - Len(wdata) / 2 * FT3 - FT3a + Len(wt) * FT3
                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wo, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 31, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wo)
                                    End If

                                    If s <> "" Then
                                        FP1.X = FP1.X + Len(wo) * FT3
                                        If SCF = 1 Or SCF = 3 Then
                                            Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, "-" & s, SCF, PreView)
                                        Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 32, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, "-" & s)
                                        End If
                                    End If
                                Case 2
                                    ' Drops one leading non-digit, then draws "D" before the
                                    ' number, which is right-aligned to the column line with no
                                    ' FT3a gap; e.g. "X13" becomes "13", with the "D" 3.5 font
                                    ' heights left of the line.
                                    If Tekkin.Left(wdata, 1) < "0" Or Tekkin.Left(wdata, 1) > "9" Then wdata = Mid(wdata, 2)

                                    FP1.X = Wp.X - (Len(wdata) + 1.5) * FT3

                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, "D", SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 3, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, "D")
                                    End If

                                    FP1.X = Wp.X - Len(wdata) * FT3

                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wdata, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 33, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wdata)
                                    End If
                                Case 3
                                    ' Item type 3 is right-aligned with the FT3a gap, like types 4
                                    ' and any other type, each under its own record code.
                                    FP1.X = Wp.X - Len(wdata) * FT3 - FT3a
                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wdata, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 35, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wdata)
                                    End If
                                Case 4
                                    PrintFlg = 0

                                    FP1.X = Wp.X - Len(wdata) * FT3 - FT3a

                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wdata, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 34, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wdata)
                                    End If

                                    FP4.X = Wp.X
                                Case Else
                                    FP1.X = Wp.X - Len(wdata) * FT3 - FT3a
                                    If SCF = 1 Or SCF = 3 Then
                                        Tekkin.DrawFont(PV, FP1, FT3, 0.0, color3, wdata, SCF, PreView)
                                    Else : HSetPrmText(w_FNo3, W_FNoSet, 13, 39, 0, 0, LSCol(2, 3), FP1.X, FP1.Y, FSTL, FSTL, 0.0, wdata)
                                    End If
                            End Select
                        Next MD2
                    End If
                    ' Next row down; X returns to the block's left edge.
                    Wp.X = BufPos.X : Wp.Y = Wp.Y - SL3 * hdblk
                Next HtrFg
                If FTA > 1 Then
                    ' Row count for the next block. MT is the block just finished, so this uses MT
                    ' where the outline loop used MT - 1; with 41 rows, jhi 15 and FTAV 17, after
                    ' block 2 it gives 9.
                    If BuzulSeq + 1 > (jhi + FTAV * MT) Then
                        i = FTAV
                    Else : i = BuzulSeq - jhi - FTAV * (MT - 1) + 1
                    End If
                    BufPos.X = BufPos.X + Minyou + 5.0 * hdblk
                End If
            Next MT
            FileClose(FNo)
            FWK.KX = Pos.X + Minyou / 2 : FWK.KY = Pos.Y - SL4 * hdblk + 1.0 * hdblk
            FWK.KANG = 0.0 : FWK.KRNO = TkRSNO '図面番号
            FWK.KTKG = GtyMat : FWK.KNUM = Mid(Str(MSu), 2) '数量
            FWK.KTRE = "" : FWK.KVLM = AveVol : FWK.KDKG = "D"
            FWK.KDIA = MDia : FWK.KLNG = AveLng : FWK.KSCL = 0.0 : FWK.KAVE = -1
        Finally
            ' Also runs when an exception or an early exit leaves the work or parameter file open
            ' or the pen undisposed.
            If FNo > 0 Then FileClose(FNo)
            If w_FNo3 > 0 Then FileClose(w_FNo3)
            If Pen1 IsNot Nothing Then Pen1.Dispose()
        End Try

    End Sub

End Class
