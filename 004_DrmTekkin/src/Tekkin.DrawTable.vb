' Builds a rebar schedule table from the work file TEKINDAT.WOK and, depending on SCF, draws it on
' the preview Graphics (1), writes it as line and text records through NSetPrmLine and NSetPrmText
' to the handle from OpenTekkinHyoDrwPrm (2), or skips lines and passes only text to DrawFont (3).
' The work file is read twice. The first pass counts marks and diameters to size the table and
' split it into RPC blocks of at most MAV1 rows. The frame, title, row rules and eight-column
' header of every block are then drawn, and a second pass fills the rows in file order. Both block
' loops recompute MPos, SW, MAV1 and MH the same way, so they must stay in step or the text will
' not land inside its frames.
Option Strict Off
Option Explicit On

Imports DrmInterface.FileInc

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the rebar schedule table.
    ''' </summary>
    Public Sub DrawTekkinHyo(ByRef Pos As CadVector, ByRef SCF As Short, ByRef PreView As System.Drawing.Graphics, bkcolor As Color)

        Dim LW As Single
        Dim PL As Object

        Dim EPos As CadVector
        Dim SPos As CadVector
        Dim MPos As CadVector
        Dim LPos As CadVector

        Dim MM As MinMax
        Dim CM As MinMax

        Dim BB As Short
        Dim key As Short

        ' Index 0 of iIc, XA, XAC and XV1 is never used: iIc(1) counts the distinct marks stored
        ' in XA and iIc(2) the distinct diameter values stored in XAC, each limited to 50.
        Dim iIc(2) As Short
        Dim XA(50) As String
        Dim XAC(50) As Short
        ' Row 1 holds line counts for marks and row 2 for diameters; only the total of row 1 is
        ' read later.
        Dim XV1(2, 50) As Short

        Dim Lng As Short

        Dim RPC As Short
        Dim MAV1 As Short
        Dim LB As Short
        Dim CalcLd As Short
        Dim RT As Integer
        Dim RL As Integer
        Dim VW As Double
        Dim VH As Double
        Dim TLine As Single
        Dim GazuH As Single
        Dim GazuL As Single
        Dim ListHakiW As Single
        Dim ListLineH As Single

        Dim Haba As Single
        Dim SW As Short
        Dim CH As Single
        Dim NumH As Single
        Dim DataH As Single
        Dim ListTitleW As Single

        Dim OP As CadVector
        Dim MP As CadVector
        Dim LP As CadVector

        Dim dp As PrevParam

        Dim AU As Single
        Dim RV As T_RecVol
        Dim KT As List(Of T_KanriTbl)
        Dim KVol As Short
        Dim I As Short
        Dim J As Short
        Dim K As Short
        Dim CV As Short
        Dim SS As Single
        Dim VSC As Double

        Dim WStr As Object
        Dim W6 As String

        Dim TmpFileName As String

        Dim Lng2 As Short

        Dim MH As Single
        Dim TH As Single
        Dim sTH As Single
        Dim hTH As Single
        Dim CH1 As Single
        Dim CL As Single

        Dim HST1 As String
        Dim HST2 As String
        Dim CD As Single
        Dim rev_pcg_file As Short

        Dim sBuf As String
        Dim W1 As Short
        Dim ID(51) As Double

        ' The pixel size of the visible clip area is used only to fit the preview in SCF mode 1.
        RL = CInt(PreView.VisibleClipBounds.Width)
        RT = CInt(PreView.VisibleClipBounds.Height)

        RV = m_FileInc.RecVol
        KT = m_FileInc.KanriTbl
        KVol = RV.KanriTblVol
        ' BB counts the management-table entries whose HenkTekinNo is -1, stopping at 10, and 0 is
        ' raised to 1. BB caps the SW value passed to every NSetPrm call, and in file mode it sets
        ' how many leading blocks share the start position.
        BB = 0
        For I = 0 To KVol - 1
            If KT(I).HenkTekinNo = -1 Then
                BB = BB + 1
                If BB = 10 Then
                    Exit For
                End If
            End If
        Next I
        If BB = 0 Then
            BB = 1
        End If

        SS = 32
        LW = 4
        VSC = RV.Scl

        ' These sizes are in drawing units: the setting in tenths times RV.Scl. For example,
        ' LSFntH(1,1)=35 with Scl 50 gives TH=175. GazuH, GazuL, NumH and DataH below stay
        ' unscaled and are passed as text sizes to NSetPrmText.
        TH = LSFntH(1, 1) / 10 * VSC
        sTH = LSFntH(1, 2) / 10 * VSC
        hTH = LSFntH(1, 3) / 10 * VSC
        CH1 = LSFntH(1, 4) / 10 * VSC
        CL = 2 * VSC
        CD = 0.5 * VSC

        GazuH = LSFntH(1, 1) / 10
        GazuL = LSFntH(1, 2) / 10
        NumH = LSFntH(1, 3) / 10
        DataH = LSFntH(1, 4) / 10
        CH = 2

        ' ListH is also held in tenths: ListHakiW is the header band height and ListLineH one row
        ' height, both before scaling.
        ListTitleW = ListH(1, 1) / 10
        ListHakiW = ListH(1, 2) / 10
        ListLineH = ListH(1, 3) / 10

        TmpFileName = TmpPath & "TEKINDAT.WOK"

        For I = 0 To 51
            ID(I) = 0
        Next I

        iIc(1) = 0
        iIc(2) = 0

        ' First pass: only lines whose columns 6-7 are not blank are counted, both for the mark
        ' list and for the diameter list.
        Lng = FreeFile()
        FileOpen(Lng, TmpFileName, OpenMode.Input)

        Do While EOF(Lng) = False
            sBuf = LineInput(Lng)
            W6 = Mid(sBuf, 6, 2)
            If W6 <> Space(2) Then
                If iIc(1) = 0 Then
                    iIc(1) = iIc(1) + 1
                    XA(iIc(1)) = W6
                    XV1(1, iIc(1)) = 1
                Else
                    ' A repeated mark increments slot iIc(1). The row total, which is all Lng2
                    ' uses, therefore still equals the number of counted lines.
                    CV = 0
                    For J = 1 To iIc(1)
                        If XA(J) = W6 Then
                            XV1(1, iIc(1)) = XV1(1, iIc(1)) + 1
                            CV = -1
                            Exit For
                        End If
                    Next J
                    ' Once 50 distinct marks are stored, a new mark is neither stored nor counted.
                    If CV = 0 And iIc(1) < 50 Then
                        iIc(1) = iIc(1) + 1
                        XA(iIc(1)) = W6
                        XV1(1, iIc(1)) = 1
                    End If
                End If
                ' Val of a blank or non-numeric field gives 0, which is then counted like any
                ' other diameter value.
                W1 = Val(Mid(sBuf, 17, 2))
                If iIc(2) = 0 Then
                    iIc(2) = iIc(2) + 1
                    XAC(iIc(2)) = W1
                    XV1(2, iIc(2)) = 1
                Else
                    CV = 0
                    For J = 1 To iIc(2)
                        If XAC(J) = W1 Then
                            XV1(2, iIc(2)) = XV1(2, iIc(2)) + 1
                            CV = -1
                            Exit For
                        End If
                    Next J
                    If CV = 0 And iIc(2) < 50 Then
                        iIc(2) = iIc(2) + 1
                        XAC(iIc(2)) = W1
                        XV1(2, iIc(2)) = 1
                    End If
                End If
            End If
        Loop
        FileClose(Lng)

        ' MAV1 is the number of rows that fit below the header in one block. For example,
        ' ListH(1,1)=2000, ListH(1,2)=150 and ListH(1,3)=70 give Fix(1850/70)=26.
        MAV1 = Fix((ListH(1, 1) - ListH(1, 2)) / ListH(1, 3))

        TLine = ListHakiW
        Lng2 = 0

        ' Lng2 is the total row count: one per counted line, ListN2 extra rows per distinct mark,
        ' one per distinct diameter, plus ListN1.
        For I = 1 To iIc(1)
            TLine = TLine + XV1(1, I) * ListLineH
            Lng2 = Lng2 + XV1(1, I)
        Next I
        TLine = TLine + iIc(1) * ListLineH * ListN2
        Lng2 = Lng2 + iIc(1) * ListN2
        TLine = TLine + (iIc(2) + 1) * ListLineH
        TLine = TLine + (ListN1 + 1) * ListLineH

        Lng2 = Lng2 + iIc(2) + ListN1

        ' RPC is the number of blocks. For example, Lng2=60 and MAV1=26 give Fix(3.31)=3, and the
        ' last block keeps 60-52=8 rows unless that is fewer than ListN1, which drops RPC to 2. A
        ' table that fits in one block is cut to exactly Lng2 rows.
        If Lng2 > MAV1 Then
            RPC = Fix(Lng2 / MAV1 + 1)
            If Lng2 - (RPC - 1) * MAV1 < ListN1 Then
                RPC = RPC - 1
            End If
        Else
            RPC = 1
            MAV1 = Lng2
        End If

        ' The first block loop shrinks MAV1 for the last block, so the full-block row count is
        ' kept here and restored before the second loop.
        LB = MAV1

        ' MH is the block height (header plus MAV1 rows) and Haba the block width (sum of the
        ' eight column widths); both are scaled by VSC below.
        MH = ListHakiW + (MAV1 * ListLineH)
        Haba = 0
        For I = 1 To 8
            Haba = Haba + ListD(1, I).HWIT
        Next I

        MH = MH * VSC
        Haba = Haba * VSC
        ' For the preview, the bounding box covers RPC blocks side by side with 5*VSC gaps. It is
        ' fitted into 90% of the view and centered.
        If SCF = 1 Then
            MM.Xmin = Pos.x
            MM.Xmax = Pos.x + Haba * RPC + 5 * VSC * (RPC - 1)
            MM.Ymin = Pos.y - (MH + TH)
            MM.Ymax = Pos.y
            VW = RL * 0.9
            VH = RT * 0.9
            dp.PSC = CalcViewScale(MM, VW, VH)
            ' A zero scale ends the call before the view is cleared, any file is opened or
            ' anything is drawn.
            If dp.PSC = 0 Then
                Exit Sub
            End If
            dp.PDX = (MM.Xmax + MM.Xmin) / 2 : dp.PDY = (MM.Ymax + MM.Ymin) / 2
            dp.PVX = RL / 2 : dp.PVY = RT / 2
            PreView.Clear(bkcolor)
        ElseIf SCF = 3 Then
        End If

        ' HST1 is the text inside the parentheses of column 7's second header line, used as the
        ' unit suffix on subtotal and total rows. For example, "質量(kg)" gives "kg", and text
        ' without parentheses is kept whole.
        HST1 = ListD(1, 7).HST2
        If InStr(HST1, "(") > 0 Then HST1 = Mid$(HST1, InStr(HST1, "(") + 1)
        If InStr(HST1, ")") > 0 Then HST1 = Strings.Left(HST1, InStr(HST1, ")") - 1)

        ' Only mode 2 opens an output handle; 0 otherwise, and it is closed at the end only when
        ' positive.
        If (SCF = 2) Then
            rev_pcg_file = OpenTekkinHyoDrwPrm()
        Else
            rev_pcg_file = 0
        End If

        WStr = ""

        ' The work file is reopened so the second pass starts again at its first line. The handle
        ' stays open across all blocks, so rows continue from one block into the next.
        Lng = FreeFile()
        FileOpen(Lng, TmpFileName, OpenMode.Input)

        ' MM5 (width 1) draws rules and separators; MM10 (width 2) draws the block frame.
        Dim MM5 As New Pen(Brushes.Black, 1)
        Dim MM10 As New Pen(Brushes.Black, 2)
        MM5.Color = color1
        MM10.Color = color1

        MPos.x = Pos.x
        MPos.y = Pos.y

        ' First block loop: draws the frame, title, row rules and header of each block.
        For I = 1 To RPC
            ' SW runs 1, 2, … up to BB and then stays at BB for the remaining blocks; the second
            ' loop repeats this exactly.
            If I < BB Then
                SW = I
            Else
                SW = BB
            End If

            ' The last of several blocks is cut to the leftover rows. For example, Lng2=60,
            ' MAV1=26 and RPC=3 give 8 rows and a matching shorter MH.
            If I > 1 And I = RPC Then
                If Lng2 > MAV1 * (RPC - 1) Then
                    MAV1 = Lng2 - MAV1 * (RPC - 1)
                    MH = (ListHakiW + (MAV1 * ListLineH)) * VSC
                End If
            End If

            LPos.x = MPos.x
            LPos.y = MPos.y

            ' LPos is the top-left corner, OP bottom-left, MP bottom-right and LP top-right; the
            ' four segments close the rectangle in that order.
            OP.x = LPos.x
            OP.y = LPos.y - MH

            MP.x = OP.x + Haba
            MP.y = OP.y

            LP.x = MP.x
            LP.y = LPos.y

            Select Case SCF
                Case 1
                    MM10.Color = color1
                    PreView.DrawLine(MM10, PrevPosX(dp, LPos.x), PrevPosY(dp, LPos.y), PrevPosX(dp, OP.x), PrevPosY(dp, OP.y))
                    PreView.DrawLine(MM10, PrevPosX(dp, OP.x), PrevPosY(dp, OP.y), PrevPosX(dp, MP.x), PrevPosY(dp, MP.y))
                    PreView.DrawLine(MM10, PrevPosX(dp, MP.x), PrevPosY(dp, MP.y), PrevPosX(dp, LP.x), PrevPosY(dp, LP.y))
                    PreView.DrawLine(MM10, PrevPosX(dp, LP.x), PrevPosY(dp, LP.y), PrevPosX(dp, LPos.x), PrevPosY(dp, LPos.y))
                    ' The title is drawn only on the first block, 1*VSC above its top edge.
                    If I = 1 And RTrim(ListTitle(1)) <> "" Then
                        LPos.x = MPos.x
                        LPos.y = MPos.y + 1 * VSC
                        Call DrawFont(dp, LPos, TH, 0, color2, ListTitle(1), SCF, PreView)
                    End If
                Case 3
                Case Else
                    ' Case Else covers mode 2 and any other SCF value that reaches here.
                    Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 4), 0, LPos.x, LPos.y, OP.x, OP.y)
                    Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 4), 0, OP.x, OP.y, MP.x, MP.y)
                    Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 4), 0, MP.x, MP.y, LP.x, LP.y)
                    Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 4), 0, LP.x, LP.y, LPos.x, LPos.y)
                    If I = 1 And RTrim(ListTitle(1)) <> "" Then
                        LPos.x = MPos.x
                        LPos.y = MPos.y + 1 * VSC
                        Call NSetPrmText(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 7), LPos.x, LPos.y, GazuH, GazuH, 0, ListTitle(1))
                    End If
            End Select

            ' Row rules start at the header's bottom edge and step down one row height each. MAV1
            ' rules therefore include the header separator, and the frame supplies the bottom
            ' edge.
            LPos.x = MPos.x
            LPos.y = MPos.y - ListHakiW * VSC
            OP.x = LPos.x + Haba
            OP.y = LPos.y

            For J = 1 To MAV1
                Select Case SCF
                    Case 1
                        PreView.DrawLine(MM5, PrevPosX(dp, LPos.x), PrevPosY(dp, LPos.y), PrevPosX(dp, OP.x), PrevPosY(dp, OP.y))
                    Case 3
                    Case Else
                        Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 5), 0, LPos.x, LPos.y, OP.x, OP.y)
                End Select
                LPos.y = LPos.y - ListH(1, 3) / 10 * VSC
                OP.y = LPos.y
            Next J

            LPos.x = MPos.x
            LPos.y = MPos.y
            ' Header labels are laid out across the eight columns. LPos.x walks along the left
            ' edge of each column in turn.
            For J = 1 To 8
                ' A single-line label is lowered by half a text height so it sits centered in the
                ' header band; a two-line label keeps its first line higher.
                If ListD(1, J).HST2 = "" Then
                    OP.y = LPos.y - ListHakiW / 2 * VSC - sTH / 2
                Else
                    OP.y = LPos.y - ListHakiW / 2 * VSC
                End If
                ' Centering treats sTH as one character's width. For example, HWIT=20, VSC=1,
                ' sTH=3 and a four-character label start 10-6=4 units into the column.
                OP.x = LPos.x + ListD(1, J).HWIT / 2 * VSC - Len(ListD(1, J).HST1) / 2 * sTH
                If SCF = 1 Or SCF = 3 Then
                    Call DrawFont(dp, OP, sTH, 0, color4, ListD(1, J).HST1, SCF, PreView)
                ElseIf SCF = 2 Then
                    Call NSetPrmText(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 1), OP.x, OP.y, GazuL, GazuL, 0, ListD(1, J).HST1)
                End If
                If ListD(1, J).HST2 <> "" Then
                    ' The second header line sits below the band's midpoint by one hTH plus
                    ' 0.5*VSC.
                    OP.y = LPos.y - ListH(1, 2) / 10 / 2 * VSC - hTH - 0.5 * VSC
                    OP.x = LPos.x + ListD(1, J).HWIT / 2 * VSC - Len(ListD(1, J).HST2) / 2 * sTH
                    If SCF = 1 Or SCF = 3 Then
                        Call DrawFont(dp, OP, sTH, 0, color4, ListD(1, J).HST2, SCF, PreView)
                    ElseIf SCF = 2 Then
                        Call NSetPrmText(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 2), OP.x, OP.y, NumH, NumH, 0, ListD(1, J).HST2)
                    End If
                End If
                LPos.x = LPos.x + ListD(1, J).HWIT * VSC
            Next J

            ' Preview and mode 3 always place the next block to the right after a 5*VSC gap. In
            ' file mode, blocks before BB stay at Pos.x. For example, with BB=3, blocks 1 to 3
            ' share the start with SW 1 to 3, and block 4 moves right.
            If SCF = 1 Or SCF = 3 Then
                MPos.x = MPos.x + Haba + 5 * VSC
            Else
                If I < BB Then
                    MPos.x = Pos.x
                Else
                    MPos.x = MPos.x + Haba + 5 * VSC
                End If
            End If
            MPos.y = Pos.y

        Next I

        ' The full-block row count and height are restored before the rows are filled.
        MAV1 = LB

        MH = (ListHakiW + (MAV1 * ListLineH)) * VSC

        If SCF = 1 Then

        End If

        MPos.x = Pos.x
        MPos.y = Pos.y

        ' Second block loop: fills rows from the work file into the frames drawn above, using the
        ' same SW and positions.
        For I = 1 To RPC
            If I < BB Then
                SW = I
            Else
                SW = BB
            End If

            If I > 1 And I = RPC Then
                If Lng2 > MAV1 * (RPC - 1) Then
                    MAV1 = Lng2 - MAV1 * (RPC - 1)
                    MH = (ListHakiW + (MAV1 * ListLineH)) * VSC
                End If
            End If

            ' LPos.y is the bottom edge of the current row; text is written 0.5*VSC above it.
            LPos.y = MPos.y - (ListHakiW + ListLineH) * VSC

            ' EPos.y is the top of the column separators. It starts at the table top, and a
            ' blank work-file line moves it down to the current row. SPos.y starts at the header's
            ' bottom, for a subtotal that comes before any data row of this table.
            EPos.y = MPos.y
            SPos.y = MPos.y - ListHakiW * VSC

            ' Reaching end of file ends this block early, and later blocks then read nothing.
            For J = 1 To MAV1
                If EOF(Lng) Then
                    Exit For
                End If
                sBuf = LineInput(Lng)
                ' A blank line leaves the row empty and moves the separator top down to this row's
                ' bottom edge.
                If RTrim(sBuf) = "" Then
                    EPos.y = LPos.y
                Else
                    ' Column separators are drawn at the right edges of columns 1 to 7, from
                    ' EPos.y down to the bottom of the last data row (SPos.y). The subtotal row
                    ' itself therefore has no separators.
                    If Mid(sBuf, 9, 2) = "小計" Then
                        EPos.x = MPos.x
                        For K = 1 To 7
                            EPos.x = EPos.x + ListD(1, K).HWIT * VSC
                            SPos.x = EPos.x
                            Select Case SCF
                                Case 1
                                    PreView.DrawLine(MM5, PrevPosX(dp, EPos.x), PrevPosY(dp, EPos.y), PrevPosX(dp, SPos.x), PrevPosY(dp, SPos.y))
                                Case 3
                                Case Else
                                    Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 5), 0, EPos.x, EPos.y, SPos.x, SPos.y)
                            End Select
                        Next K

                        ' The label starts at the horizontal center of column 6.
                        LPos.x = MPos.x
                        For K = 1 To 6
                            LPos.x = LPos.x + ListD(1, K).HWIT * VSC
                        Next K
                        OP.x = LPos.x - ListD(1, 6).HWIT * VSC / 2
                        OP.y = LPos.y + 0.5 * VSC
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, "小計", SCF, PreView)
                        ElseIf SCF = 2 Then
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, "小計")
                        End If

                        ' Numbers are right-aligned by padding to nine characters, for example
                        ' "1234.5" becomes "   1234.5", and then starting nine character widths
                        ' plus CD left of the column's right edge.
                        W6 = Strings.Right(Space(9) + Mid(sBuf, 12, 9), 9)
                        LPos.x = LPos.x + ListD(1, 7).HWIT * VSC
                        OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                        ElseIf SCF = 2 Then
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                        End If
                        ' The unit suffix starts one character width past the right edge of the
                        ' value's column.
                        If RTrim(HST1) <> "" Then
                            OP.x = LPos.x + 1 * CH1
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, HST1, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, HST1)
                            End If
                        End If
                    ElseIf Mid(sBuf, 9, 6) = "鉄筋質量小計" Then
                        LPos.x = MPos.x
                        For K = 1 To 5
                            LPos.x = LPos.x + ListD(1, K).HWIT * VSC
                        Next K
                        OP.x = LPos.x - ListD(1, 5).HWIT * VSC / 2
                        OP.y = LPos.y + 0.5 * VSC
                        ' Str gives a leading space for positive numbers, which LTrim removes; for
                        ' example, "16" in columns 17-18 becomes "D16".
                        W6 = "D" & LTrim(Str(Val(Mid(sBuf, 17, 2))))
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                        ElseIf SCF = 2 Then
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                        End If

                        W6 = Strings.Right(Space(9) + Mid(sBuf, 20, 9), 9)
                        LPos.x = LPos.x + ListD(1, 6).HWIT * VSC
                        OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                        Else
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                        End If
                        If RTrim(HST1) <> "" Then
                            OP.x = LPos.x + 1 * CH1
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, HST1, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, HST1)
                            End If
                        End If
                    ElseIf Mid(sBuf, 9, 6) = "鉄筋質量合計" Then
                        LPos.x = MPos.x
                        For K = 1 To 6
                            LPos.x = LPos.x + ListD(1, K).HWIT * VSC
                        Next K
                        OP.x = LPos.x - ListD(1, 6).HWIT * VSC / 2
                        OP.y = LPos.y + 0.5 * VSC
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, "合計", SCF, PreView)
                        ElseIf SCF = 2 Then
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, "合計")
                        End If

                        W6 = Strings.Right(Space(9) + Mid(sBuf, 16, 9), 9)
                        LPos.x = LPos.x + ListD(1, 7).HWIT * VSC
                        OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                        If SCF = 1 Or SCF = 3 Then
                            Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                        ElseIf SCF = 2 Then
                            Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                        End If
                        If RTrim(HST1) <> "" Then
                            OP.x = LPos.x + 1 * CH1
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, HST1, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 3, 0, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, HST1)
                            End If
                        End If
                    Else
                        ' A data row becomes the current lower end of the column separators.
                        OP.y = LPos.y + 0.5 * VSC
                        SPos.y = LPos.y

                        key = Val(Strings.Left(sBuf, 4))
                        ' Lines keyed 9000 or above print nothing but still take up a row and move
                        ' SPos.y. Data fields go to mode 2 with the key and codes 30 to 38, one
                        ' code per field.
                        If key < 9000 Then
                            ' Column 1 is centered on the combined width of mark, number and
                            ' "-"suffix. For example, "A", "12" and "3" give "A12-3" (5
                            ' characters), so the start is center-2.75*CH1. The number follows
                            ' 1.5*CH1 later and the suffix 2*CH1 after that.
                            HST2 = RTrim(Mid(sBuf, 6, 2))
                            W6 = HST2 + RTrim(Mid(sBuf, 9, 3))
                            If RTrim(Mid(sBuf, 13, 3)) <> "" Then
                                W6 = W6 & "-" & RTrim(Mid(sBuf, 13, 3))
                            End If
                            LPos.x = MPos.x
                            LPos.x = LPos.x + ListD(1, 1).HWIT * VSC

                            OP.x = LPos.x - ListD(1, 1).HWIT / 2 * VSC - (Len(W6) / 2 + 0.25) * CH1
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, HST2, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 30, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, HST2)
                            End If

                            OP.x = LPos.x - ListD(1, 1).HWIT / 2 * VSC - (Len(W6) / 2 + 0.25) * CH1 + (Len(HST2) + 0.5) * CH1
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, RTrim(Mid(sBuf, 9, 3)), SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 31, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, RTrim(Mid(sBuf, 9, 3)))
                            End If

                            If RTrim(Mid(sBuf, 13, 3)) <> "" Then
                                OP.x = OP.x + Len(RTrim(Mid(sBuf, 9, 3))) * CH1
                                If SCF = 1 Or SCF = 3 Then
                                    Call DrawFont(dp, OP, CH1, 0, color3, RTrim(Mid(sBuf, 13, 3)), SCF, PreView)
                                ElseIf SCF = 2 Then
                                    Call NSetPrmText(rev_pcg_file, SW, 14, 32, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, RTrim(Mid(sBuf, 13, 3)))
                                End If
                            End If

                            ' The diameter digits are right-aligned in column 2, and "D" is drawn
                            ' one character width to their left.
                            W6 = RTrim(Mid(sBuf, 17, 2))

                            LPos.x = MPos.x
                            LPos.x = LPos.x + ListD(1, 1).HWIT * VSC + ListD(1, 2).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) + 1) * CH1 + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, "D", SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 3, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, "D")
                            End If
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 33, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If

                            ' The fields for columns 3 and 4 come from columns 20-25 and 27-30,
                            ' trimmed and right-aligned with CD padding.
                            W6 = RTrim(Mid(sBuf, 20, 6))

                            LPos.x = LPos.x + ListD(1, 3).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 34, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If
                            W6 = RTrim(Mid(sBuf, 27, 4))

                            LPos.x = LPos.x + ListD(1, 4).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 35, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If
                            ' Column 5 shows the numeric value with three decimals, padded to six
                            ' characters; for example, "1.5" becomes " 1.500".
                            W6 = Strings.Right(Space(6) + Format(Val(Mid(sBuf, 32, 6)), "0.000"), 6)

                            LPos.x = LPos.x + ListD(1, 5).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 36, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If

                            ' Columns 6 and 7 take nine-character fields at positions 39 and 49,
                            ' right-aligned as with the subtotals.
                            W6 = Strings.Right(Space(9) + Mid(sBuf, 39, 9), 9)

                            LPos.x = LPos.x + ListD(1, 6).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 37, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If
                            W6 = Strings.Right(Space(9) + Mid(sBuf, 49, 9), 9)

                            LPos.x = LPos.x + ListD(1, 7).HWIT * VSC
                            OP.x = LPos.x - ((Len(W6) * CH1) + CD)
                            If SCF = 1 Or SCF = 3 Then
                                Call DrawFont(dp, OP, CH1, 0, color3, W6, SCF, PreView)
                            ElseIf SCF = 2 Then
                                Call NSetPrmText(rev_pcg_file, SW, 14, 38, key, 0, LSCol(1, 3), OP.x, OP.y, DataH, DataH, 0, W6)
                            End If
                            AU = CSng(Val(Mid(sBuf, 59, 6)))
                            ' A nonzero flag in column 66 narrows the box in column 8 to its left
                            ' half and writes "(平均長)" 1*VSC to the right of it. A zero flag leaves
                            ' the box at 10% to 80% of the column width.
                            CalcLd = Val(Mid(sBuf, 66, 1))

                            ' LPos.x is now the left edge of column 8. The box spans 10% to 80% of
                            ' the row height above the row's bottom edge.
                            CM.Xmin = LPos.x + ListD(1, 8).HWIT * 0.1 * VSC
                            If CalcLd <> 0 Then
                                CM.Xmax = LPos.x + ListD(1, 8).HWIT / 2 * VSC
                            Else
                                CM.Xmax = LPos.x + ListD(1, 8).HWIT * 0.8 * VSC
                            End If
                            CM.Ymin = LPos.y + ListLineH * 0.1 * VSC
                            CM.Ymax = LPos.y + ListLineH * 0.8 * VSC

                            If CalcLd <> 0 Then
                                OP.x = CM.Xmax + 1 * VSC
                                If SCF = 1 Or SCF = 3 Then
                                    ' Preview text uses CL (2*VSC), while mode 2 passes the
                                    ' unscaled height CH=2.
                                    Call DrawFont(dp, OP, CL, 0, color3, "(平均長)", SCF, PreView)
                                ElseIf SCF = 2 Then
                                    Call NSetPrmText(rev_pcg_file, SW, 14, 3, key, 0, LSCol(1, 3), OP.x, OP.y, CH, CH, 0, "(平均長)")
                                End If
                            End If
                        End If

                        ' Separators are closed at the end of a block only when its last row is a
                        ' data row; they then reach this row's bottom edge.
                        If J = MAV1 Then
                            EPos.x = MPos.x
                            For K = 1 To 7
                                EPos.x = EPos.x + ListD(1, K).HWIT * VSC
                                SPos.x = EPos.x
                                Select Case SCF
                                    Case 1
                                        PreView.DrawLine(MM5, PrevPosX(dp, EPos.x), PrevPosY(dp, EPos.y), PrevPosX(dp, SPos.x), PrevPosY(dp, SPos.y))
                                    Case 3
                                    Case Else
                                        Call NSetPrmLine(rev_pcg_file, SW, 13, 3, 0, 0, LSCol(1, 5), 0, EPos.x, EPos.y, SPos.x, SPos.y)
                                End Select
                            Next K
                        End If

                    End If
                End If
                ' Each row read, including blank and total rows, moves one row height down.
                LPos.x = MPos.x
                LPos.y = LPos.y - ListLineH * VSC
            Next J
            ' The block advance repeats the first loop's rule so that rows land in the frame drawn
            ' for the same block.
            If SCF = 1 Or SCF = 3 Then
                MPos.x = MPos.x + Haba + 5 * VSC
            Else
                If I < BB Then
                    MPos.x = Pos.x
                Else
                    MPos.x = MPos.x + Haba + 5 * VSC
                End If
            End If
            MPos.y = Pos.y
        Next I

        If rev_pcg_file > 0 Then
            FileClose(rev_pcg_file)
        End If

        FileClose(Lng)
        MM5.Dispose()
        MM10.Dispose()

    End Sub

End Class
