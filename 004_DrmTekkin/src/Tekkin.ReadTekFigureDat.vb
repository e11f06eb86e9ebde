' Loads the outline figure for one numbered entry from the TEKIYO.DAT text file into the shared
' segment table DPT, then shifts it so it sits around the origin. ReadTekFigureDat scans the file
' for the record whose first field matches the entry's id. It reads that record's code/value pairs
' according to the record's shape type and appends straight lines (FDT 1), circles (FDT 2) and
' arcs (FDT 3) to DPT, with DPN holding the count of filled entries. TekFigureArea then reads
' DPT(1) through DPT(DPN) to find the min/max extents, which ReadTekFigureDat uses for the final
' shift. Both methods work on DPT, DPN and UtlPath from the rest of the class, and ConvTekFig is
' called before the file is read.
Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Record layout is id, shape type, starting angle in degrees, then alternating code and value
    ''' fields. Lengths and radii are multiplied by 20 and degrees converted to radians before
    ''' storing. Lines keep start in FX1/FY1 and end in FP1/FP2; circles keep center in FX1/FY1 and
    ''' radius in FP1; arcs keep center, radius FP1, start angle FP2 and end angle FP3, running
    ''' counterclockwise from FP2 to FP3 as TekFigureArea reads them.
    ''' </summary>
    Private Sub ReadTekFigureDat(ByVal TekNum As Integer)

        Dim ObjArea As New GlobalModule.MinMax

        ' TEKIYO.DATからの輪郭形状の読み込み()
        ' ファイルから読み込む

        ConvTekFig()

        Dim Path As String = UtlPath & "\TEKIYO.DAT"
        ' Str puts a leading space before a non-negative number, which LTrim removes, so entry 12
        ' gives "TEK_12".
        Dim DataId As String = "TEK_" & LTrim(Str(TekNum))
        ' Cnt becomes -1 only when a terminator field is met inside the matching record; the outer
        ' loop ends only then, so a matching record without a terminator lets scanning carry on
        ' through later lines.
        Dim Cnt As Integer = 0
        ' Counts the pairs read for shape type 4, picking which rectangle piece each value builds.
        Dim LNo As Integer = 0
        ' DPN restarts at zero so the table is refilled from DPT(1); entries above the new count
        ' are left as they were.
        DPN = 0

        Dim i As Integer
        Dim buf, ObjData As String
        Dim ctyp As Integer
        Dim SepStr() As String        ' 文字分離
        Dim CutData As Double
        Dim cd As String
        ' xP/yP is the pen point for type 1, slan the current heading in radians, pL the radius
        ' from the last "R" code and pLen a length; xP1/yP1 hold the next line start for type 6.
        Dim slan, xP, yP, pL, pLen As Double
        Dim xP1, yP1, sA1 As Double

        Dim FNo As Integer = FreeFile()

        FileOpen(FNo, Path, OpenMode.Input)

        Do Until EOF(FNo)
            buf = LineInput(FNo)

            ' Fields are separated by commas only; quotes are stripped from the id and code
            ' fields, while numeric fields go straight to CInt/CDbl.
            SepStr = buf.Split(",")

            ObjData = SepStr(0).Replace("""", "")

            If ObjData = DataId Then
                ctyp = CInt(SepStr(1))
                CutData = CDbl(SepStr(2))
                ' Pairs start at field 3: field i is the code and field i+1 its value, so i
                ' advances by two per pass.
                i = 3
                ' 仮部の傾きの旋回
                slan = CutData / 180 * Math.PI

                Do While SepStr.Count > i

                    cd = SepStr(i).Replace("""", "")

                    '-----判定 2013.04.02-----
                    i = i + 1

                    ' A field starting with ";" or with another "TEK_" id ends the record; the
                    ' check comes before the value is read, so a terminator needs no number after
                    ' it.
                    If Strings.Left(cd, 1) = ";" Or Strings.Left(cd, 4) = "TEK_" Then
                        Cnt = -1
                        Exit Do
                    End If
                    CutData = CDbl(SepStr(i))
                    i = i + 1

                    ' Each shape type reads the same codes differently; a code not listed for a
                    ' type is read and ignored.
                    Select Case ctyp
                        Case 1 '仮線種別:直線
                            Select Case cd

                                ' Example: with slan 0 and the pen at the origin, "L",5 appends a
                                ' line from (0,0) to (100,0) and moves the pen to (100,0).
                                Case "L"
                                    CutData = CutData * 20

                                    DPN = DPN + 1
                                    DPT(DPN).FDT = 1
                                    ' The first line starts at the origin; later lines start at
                                    ' the pen, which "s" or "P" codes may have moved.
                                    If DPN = 1 Then
                                        DPT(DPN).FX1 = 0
                                        DPT(DPN).FY1 = 0
                                    Else
                                        DPT(DPN).FX1 = xP
                                        DPT(DPN).FY1 = yP
                                    End If

                                    DPT(DPN).FP1 = DPT(DPN).FX1 + CutData * Math.Cos(slan)
                                    DPT(DPN).FP2 = DPT(DPN).FY1 + CutData * Math.Sin(slan)

                                    xP = DPT(DPN).FP1
                                    yP = DPT(DPN).FP2
                                ' Sets a new heading without adding an entry.
                                Case "S"
                                    slan = CutData / 180 * Math.PI
                                Case "s"                'Ｒ部の角度
                                    sA1 = CutData / 180 * Math.PI

                                    DPN = DPN + 1
                                    DPT(DPN).FDT = 3

                                    ' A positive angle turns left, so the center lies pL to the
                                    ' left and the pen sits at angle slan-π/2 on the circle. A
                                    ' negative angle turns right, with the center on the right and
                                    ' the pen at slan+π/2, which becomes the end angle FP3 because
                                    ' the arc is stored counterclockwise.
                                    If CutData > 0 Then
                                        DPT(DPN).FX1 = xP + pL * Math.Cos(slan + Math.PI / 2)
                                        DPT(DPN).FY1 = yP + pL * Math.Sin(slan + Math.PI / 2)
                                        DPT(DPN).FP1 = pL
                                        DPT(DPN).FP2 = slan - Math.PI / 2
                                        ' FP3 is computed from FP2 before FP2 is wrapped below.
                                        DPT(DPN).FP3 = DPT(DPN).FP2 + sA1
                                    Else
                                        DPT(DPN).FX1 = xP + pL * Math.Cos(slan - Math.PI / 2)
                                        DPT(DPN).FY1 = yP + pL * Math.Sin(slan - Math.PI / 2)
                                        DPT(DPN).FP1 = pL
                                        DPT(DPN).FP3 = slan + Math.PI / 2
                                        DPT(DPN).FP2 = DPT(DPN).FP3 + sA1
                                    End If
                                    ' One wrap keeps each angle within 0 to 2π for turns of up to
                                    ' a full circle.
                                    If DPT(DPN).FP2 < 0 Then
                                        DPT(DPN).FP2 = DPT(DPN).FP2 + Math.PI * 2
                                    ElseIf DPT(DPN).FP2 > Math.PI * 2 Then
                                        DPT(DPN).FP2 = DPT(DPN).FP2 - Math.PI * 2
                                    End If

                                    If DPT(DPN).FP3 < 0 Then
                                        DPT(DPN).FP3 = DPT(DPN).FP3 + Math.PI * 2
                                    ElseIf DPT(DPN).FP3 > Math.PI * 2 Then
                                        DPT(DPN).FP3 = DPT(DPN).FP3 - Math.PI * 2
                                    End If

                                    ' Worked example: pen (0,0), slan 0, "R",5 then "s",90 gives
                                    ' center (0,100), radius 100, FP2 -π/2 wrapped to 3π/2, FP3 0,
                                    ' new heading π/2 and the pen at (100,100).
                                    slan = slan + sA1

                                    ' The pen moves to where travel ends: the counterclockwise end
                                    ' FP3 for a left turn, FP2 for a right turn.
                                    If CutData > 0 Then
                                        xP = DPT(DPN).FX1 + DPT(DPN).FP1 * Math.Cos(DPT(DPN).FP3)
                                        yP = DPT(DPN).FY1 + DPT(DPN).FP1 * Math.Sin(DPT(DPN).FP3)
                                    Else
                                        xP = DPT(DPN).FX1 + DPT(DPN).FP1 * Math.Cos(DPT(DPN).FP2)
                                        yP = DPT(DPN).FY1 + DPT(DPN).FP1 * Math.Sin(DPT(DPN).FP2)
                                    End If

                                ' Only stores the radius for a following "s"; without an earlier
                                ' "R", pL is still the local's starting value 0.
                                Case "R"
                                    pL = CutData * 20
                                ' Moves the pen back by value*20 along the heading and 10 units to
                                ' its left, without adding an entry.
                                Case "P"
                                    xP = xP - CutData * 20 * Math.Cos(slan) + 10 * Math.Cos(slan + Math.PI / 2)
                                    yP = yP - CutData * 20 * Math.Sin(slan) + 10 * Math.Sin(slan + Math.PI / 2)
                            End Select
                        Case 2 '仮線種別:円
                            Select Case cd
                                ' Full circle centered on the origin.
                                Case "R"
                                    DPN = DPN + 1
                                    DPT(DPN).FDT = 2
                                    DPT(DPN).FX1 = 0
                                    DPT(DPN).FY1 = 0
                                    DPT(DPN).FP1 = CutData * 20
                                Case "s"
                                    sA1 = CutData / 180 * Math.PI
                                ' Adds an arc concentric with the previous entry and 10 units
                                ' larger in radius, so an "R" must come first. Its sweep is the
                                ' given length's share of the previous circumference. Example:
                                ' "R",5 gives radius 100 (circumference about 628.3); "s",0 then
                                ' "L",10 gives length 200 and a sweep of 2 radians from angle 0.
                                Case "L"
                                    DPN = DPN + 1
                                    pLen = DPT(DPN - 1).FP1 * 2 * Math.PI
                                    DPT(DPN).FDT = 3
                                    DPT(DPN).FX1 = DPT(DPN - 1).FX1
                                    DPT(DPN).FY1 = DPT(DPN - 1).FY1
                                    DPT(DPN).FP1 = DPT(DPN - 1).FP1 + 10
                                    DPT(DPN).FP2 = sA1
                                    DPT(DPN).FP3 = DPT(DPN).FP2 + Math.PI * 2 * (CutData * 20 / pLen)
                                    ' Only the upper bound is wrapped, since FP2 comes straight
                                    ' from the file angle.
                                    If DPT(DPN).FP3 > Math.PI * 2 Then
                                        DPT(DPN).FP3 = DPT(DPN).FP3 - Math.PI * 2
                                    End If
                            End Select

                        Case 3 '仮線種別:Ｒ部
                            Select Case cd
                                ' The first "L" only stores pLen. Once an entry exists, it adds a
                                ' radial line about the origin from radius pL inward to pL-pLen,
                                ' along the previous entry's end angle FP3.
                                Case "L"
                                    pLen = CutData * 20
                                    If DPN > 0 Then
                                        DPN = DPN + 1
                                        DPT(DPN).FX1 = pL * Math.Cos(DPT(DPN - 1).FP3)
                                        DPT(DPN).FY1 = pL * Math.Sin(DPT(DPN - 1).FP3)
                                        DPT(DPN).FP1 = (pL - pLen) * Math.Cos(DPT(DPN - 1).FP3)
                                        DPT(DPN).FP2 = (pL - pLen) * Math.Sin(DPT(DPN - 1).FP3)
                                        DPT(DPN).FDT = 1
                                    End If
                                Case "R"
                                    pL = CutData * 20
                                Case "s"
                                    ' The first "s" adds the radial line from radius pL-pLen out
                                    ' to pL at the given angle and keeps that angle in sA1. A
                                    ' later "s" adds the arc of radius pL from sA1 to the new
                                    ' angle, unwrapped, so a record R, L, s, s, L yields line,
                                    ' arc, line.
                                    If DPN = 0 Then
                                        sA1 = CutData / 180 * Math.PI
                                        DPN = DPN + 1
                                        DPT(DPN).FDT = 1
                                        DPT(DPN).FX1 = (pL - pLen) * Math.Cos(sA1)
                                        DPT(DPN).FY1 = (pL - pLen) * Math.Sin(sA1)
                                        DPT(DPN).FP1 = pL * Math.Cos(sA1)
                                        DPT(DPN).FP2 = pL * Math.Sin(sA1)

                                    Else
                                        DPN = DPN + 1
                                        DPT(DPN).FDT = 3
                                        DPT(DPN).FX1 = 0
                                        DPT(DPN).FY1 = 0
                                        DPT(DPN).FP1 = pL
                                        DPT(DPN).FP2 = sA1
                                        DPT(DPN).FP3 = CutData / 180 * Math.PI

                                    End If
                            End Select
                        ' Every pair is used as a length whatever its code. The first two are the
                        ' width and height of a rectangle with a corner at the origin, and the
                        ' next two build lines offset 10 units above and to the left.
                        Case 4
                            LNo = LNo + 1
                            pLen = CutData * 20
                            Select Case LNo
                                ' Bottom edge from (0,0) to (width,0).
                                Case 1
                                    DPT(1).FDT = 1
                                    DPT(1).FX1 = 0
                                    DPT(1).FY1 = 0
                                    DPT(1).FP1 = pLen
                                    DPT(1).FP2 = 0
                                ' The second value fills the other three edges: right side up to
                                ' (width,height), top back to (0,height), left side down to (0,0).
                                Case 2
                                    DPT(2).FDT = 1
                                    DPT(2).FX1 = DPT(1).FP1
                                    DPT(2).FY1 = DPT(1).FP2
                                    DPT(2).FP1 = DPT(2).FX1
                                    DPT(2).FP2 = pLen
                                    DPT(3).FDT = 1
                                    DPT(3).FX1 = DPT(2).FP1
                                    DPT(3).FY1 = DPT(2).FP2
                                    DPT(3).FP1 = DPT(1).FX1
                                    DPT(3).FP2 = DPT(3).FY1
                                    DPT(4).FDT = 1
                                    DPT(4).FX1 = DPT(3).FP1
                                    DPT(4).FY1 = DPT(3).FP2
                                    DPT(4).FP1 = DPT(4).FX1
                                    DPT(4).FP2 = DPT(1).FY1
                                Case 3
                                    DPT(5).FDT = 1
                                    DPT(5).FX1 = DPT(4).FX1
                                    DPT(5).FY1 = DPT(4).FY1 + 10
                                    DPT(5).FP1 = DPT(5).FX1 + pLen
                                    DPT(5).FP2 = DPT(5).FY1
                                Case 4
                                    DPT(6).FDT = 1
                                    DPT(6).FX1 = DPT(4).FX1 - 10
                                    DPT(6).FY1 = DPT(4).FY1
                                    DPT(6).FP1 = DPT(6).FX1
                                    DPT(6).FP2 = DPT(6).FY1 - pLen
                                    DPN = 6
                            End Select
                        Case 6 '仮線種別:特異な線
                            Select Case cd
                                ' The first "L" starts at the origin along slan; later ones start
                                ' at xP1/yP1 as set by the arc step.
                                Case "L"
                                    pLen = CutData * 20
                                    If DPN = 0 Then
                                        DPN = DPN + 1
                                        DPT(DPN).FDT = 1
                                        DPT(DPN).FX1 = 0
                                        DPT(DPN).FY1 = 0
                                        DPT(DPN).FP1 = DPT(DPN).FX1 + pLen * Math.Cos(slan)
                                        DPT(DPN).FP2 = DPT(DPN).FY1 + pLen * Math.Sin(slan)
                                    Else
                                        DPN = DPN + 1
                                        DPT(DPN).FDT = 1
                                        DPT(DPN).FX1 = xP1
                                        DPT(DPN).FY1 = yP1
                                        DPT(DPN).FP1 = DPT(DPN).FX1 + pLen * Math.Cos(slan)
                                        DPT(DPN).FP2 = DPT(DPN).FY1 + pLen * Math.Sin(slan)
                                    End If
                                Case "R"
                                    pL = CutData * 20
                                Case "s"      'Ｒ部の角度
                                    sA1 = CutData / 180 * Math.PI

                                    ' An arc is added only right after the first line; at any
                                    ' other count the angle is stored and nothing is drawn. Its
                                    ' center lies pL beyond the line's end along slan.
                                    If DPN = 1 Then
                                        DPN = DPN + 1
                                        DPT(DPN).FDT = 3
                                        DPT(DPN).FX1 = DPT(DPN - 1).FP1 + pL * Math.Cos(slan)
                                        DPT(DPN).FY1 = DPT(DPN - 1).FP2 + pL * Math.Sin(slan)
                                        DPT(DPN).FP1 = pL

                                        ' Positive: FP3 = slan+π points from the center back to
                                        ' the line's end, and the heading becomes that reversed
                                        ' direction. Negative: the arc starts at slan and the
                                        ' heading is unchanged. Both take slan before the wrapping
                                        ' below.
                                        If CutData > 0 Then
                                            DPT(DPN).FP3 = slan + Math.PI
                                            DPT(DPN).FP2 = DPT(DPN).FP3 + sA1
                                            slan = DPT(DPN).FP3
                                        Else
                                            DPT(DPN).FP2 = slan
                                            DPT(DPN).FP3 = DPT(DPN).FP2 - sA1
                                            slan = DPT(DPN).FP2
                                        End If

                                        If DPT(DPN).FP2 < 0 Then
                                            DPT(DPN).FP2 = DPT(DPN).FP2 + Math.PI * 2
                                        ElseIf DPT(DPN).FP2 > Math.PI * 2 Then
                                            DPT(DPN).FP2 = DPT(DPN).FP2 - Math.PI * 2
                                        End If

                                        If DPT(DPN).FP3 < 0 Then
                                            DPT(DPN).FP3 = DPT(DPN).FP3 + Math.PI * 2
                                        ElseIf DPT(DPN).FP3 > Math.PI * 2 Then
                                            DPT(DPN).FP3 = DPT(DPN).FP3 - Math.PI * 2
                                        End If

                                        ' The next "L" starts here: at the first line's end for a
                                        ' positive angle, or 2pL beyond it along the heading for a
                                        ' negative one.
                                        xP1 = DPT(DPN).FX1 + DPT(DPN).FP1 * Math.Cos(slan)
                                        yP1 = DPT(DPN).FY1 + DPT(DPN).FP1 * Math.Sin(slan)

                                    End If

                            End Select

                    End Select

                Loop
            End If

            ' Stops scanning once a terminator was met inside the matching record.
            If Cnt = -1 Then
                Exit Do
            End If

        Loop

        FileClose(FNo)

        '始点を画面中央に合わせる

        Call TekFigureArea(ObjArea)

        ' The box center is truncated toward zero to a multiple of 10. Example: X from -10 to 215
        ' gives midpoint 102.5, 10.25 after dividing, Fix gives 10, so the shift is 100.
        xP = Fix((ObjArea.Xmax + ObjArea.Xmin) / 2 / 10) * 10
        yP = Fix((ObjArea.Ymax + ObjArea.Ymin) / 2 / 10) * 10

        For i = 1 To DPN

            DPT(i).FX1 = DPT(i).FX1 - xP
            DPT(i).FY1 = DPT(i).FY1 - yP
            ' Only lines store a second point in FP1/FP2; circles and arcs keep radius and angles
            ' there, which must not be shifted.
            If DPT(i).FDT = 1 Then
                DPT(i).FP1 = DPT(i).FP1 - xP
                DPT(i).FP2 = DPT(i).FP2 - yP
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the box by seeding Max and Min with one point from DPT(1), so later Math.Max/Math.Min
    ''' comparisons start from a real coordinate rather than zero. Circles add all four extreme
    ''' points. Arcs add their two endpoints plus each axis extreme (0, π/2, π, 3π/2) that lies
    ''' within the counterclockwise sweep.
    ''' </summary>
    Public Sub TekFigureArea(ByRef ObjArea As GlobalModule.MinMax)
        '-----☆☆-----------------------------------------------------------------------------------☆☆
        '   機能 : 図形の座標の最大最小を求める
        '   定数 : DPT             ;図形データ
        '   返送 : ObjArea        最大最小値
        '   備考 :
        '          
        '　一番最初の図形の座標を設定
        '-----☆☆-----------------------------------------------------------------------------------☆☆
        Dim xO, yO As Double

        ' For a circle the seed is (cx+r, cy+r), which are its true Xmax and Ymax, so the box
        ' stays exact. The seed reads DPT(1) even when DPN is zero.
        Select Case DPT(1).FDT
            Case 1          '直線
                ObjArea.Xmax = DPT(1).FX1
                ObjArea.Ymax = DPT(1).FY1
            Case 2          '円
                ObjArea.Xmax = DPT(1).FX1 + DPT(1).FP1
                ObjArea.Ymax = DPT(1).FY1 + DPT(1).FP1
            Case 3          '円弧
                ObjArea.Xmax = DPT(1).FX1 + DPT(1).FP1 * Math.Cos(DPT(1).FP2)
                ObjArea.Ymax = DPT(1).FY1 + DPT(1).FP1 * Math.Sin(DPT(1).FP2)
        End Select
        ObjArea.Xmin = ObjArea.Xmax
        ObjArea.Ymin = ObjArea.Ymax
        '全図形の座標で最大最小を更新

        For i As Short = 1 To DPN

            Select Case DPT(i).FDT
                Case 1          '直線
                    ObjArea.Xmax = Math.Max(ObjArea.Xmax, Math.Max(DPT(i).FX1, DPT(i).FP1))
                    ObjArea.Xmin = Math.Min(ObjArea.Xmin, Math.Min(DPT(i).FX1, DPT(i).FP1))
                    ObjArea.Ymax = Math.Max(ObjArea.Ymax, Math.Max(DPT(i).FY1, DPT(i).FP2))
                    ObjArea.Ymin = Math.Min(ObjArea.Ymin, Math.Min(DPT(i).FY1, DPT(i).FP2))
                Case 2          '円
                    ObjArea.Xmax = Math.Max(ObjArea.Xmax, DPT(i).FX1 + DPT(i).FP1)
                    ObjArea.Xmin = Math.Min(ObjArea.Xmin, DPT(i).FX1 - DPT(i).FP1)
                    ObjArea.Ymax = Math.Max(ObjArea.Ymax, DPT(i).FY1 + DPT(i).FP1)
                    ObjArea.Ymin = Math.Min(ObjArea.Ymin, DPT(i).FY1 - DPT(i).FP1)
                Case 3          '円弧
                    '-----------起点と終点が０度を越える角度にある場合------ 2014.03.04
                    If DPT(i).FP2 > DPT(i).FP3 Then
                        ' FP2 greater than FP3 means the sweep passes angle 0, so the rightmost
                        ' point cx+r is on the arc; FP2 = 3π/2 with FP3 = π/2 qualifies.
                        ObjArea.Xmax = Math.Max(ObjArea.Xmax, DPT(i).FX1 + DPT(i).FP1)
                    End If
                    ' The same test is applied at π, π/2 and 3π/2 for the left, top and bottom
                    ' extremes: the arc counts when it starts below that angle and either ends
                    ' past it or wraps past 0, or when it wraps past 0 and ends past that angle.
                    If (DPT(i).FP2 < Math.PI And (DPT(i).FP3 > Math.PI Or DPT(i).FP3 < DPT(i).FP2)) Or (DPT(i).FP3 < DPT(i).FP2 And DPT(i).FP3 > Math.PI) Then
                        ObjArea.Xmin = Math.Min(ObjArea.Xmin, DPT(i).FX1 - DPT(i).FP1)
                    End If
                    If (DPT(i).FP2 < Math.PI / 2 And (DPT(i).FP3 > Math.PI / 2 Or DPT(i).FP3 < DPT(i).FP2)) Or (DPT(i).FP3 < DPT(i).FP2 And DPT(i).FP3 > Math.PI / 2) Then
                        ObjArea.Ymax = Math.Max(ObjArea.Ymax, DPT(i).FY1 + DPT(i).FP1)
                    End If
                    If (DPT(i).FP2 < Math.PI * 3 / 2 And (DPT(i).FP3 > Math.PI * 3 / 2 Or DPT(i).FP3 < DPT(i).FP2)) Or (DPT(i).FP3 < DPT(i).FP2 And DPT(i).FP3 > Math.PI * 3 / 2) Then  '--2014.03.04
                        ObjArea.Ymin = Math.Min(ObjArea.Ymin, DPT(i).FY1 - DPT(i).FP1)
                    End If

                    '弧の端点の最大最小
                    xO = DPT(i).FX1 + DPT(i).FP1 * Math.Cos(DPT(i).FP2)
                    yO = DPT(i).FY1 + DPT(i).FP1 * Math.Sin(DPT(i).FP2)
                    ObjArea.Xmax = Math.Max(ObjArea.Xmax, xO)
                    ObjArea.Xmin = Math.Min(ObjArea.Xmin, xO)
                    ObjArea.Ymax = Math.Max(ObjArea.Ymax, yO)
                    ObjArea.Ymin = Math.Min(ObjArea.Ymin, yO)

                    ' The FP3 end is added the same way. Endpoints alone decide the box when no
                    ' axis extreme is reached, as for an arc from 0.2 to 0.5 radians.
                    xO = DPT(i).FX1 + DPT(i).FP1 * Math.Cos(DPT(i).FP3)
                    yO = DPT(i).FY1 + DPT(i).FP1 * Math.Sin(DPT(i).FP3)
                    ObjArea.Xmax = Math.Max(ObjArea.Xmax, xO)
                    ObjArea.Xmin = Math.Min(ObjArea.Xmin, xO)
                    ObjArea.Ymax = Math.Max(ObjArea.Ymax, yO)
                    ObjArea.Ymin = Math.Min(ObjArea.Ymin, yO)

            End Select
        Next
    End Sub
End Class
