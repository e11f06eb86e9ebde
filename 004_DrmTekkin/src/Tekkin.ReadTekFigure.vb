' Builds the drawing of one bar shape, chosen by number, from the records in TEKIYO.xml. Every
' record whose key is "TEK_" plus the number is turned into drawing elements in the shared
' GlobalModule.DPT array, and GlobalModule.DPN holds the count of elements used. The record's type
' decides how its named items are read, and item order matters: each item reads running state that
' earlier items set, such as the direction DA, the pen point ppx/ppy, the radius BP, the angle AY
' and the start point AP/CP. Element kind FDT 1 is a line (start FX1,FY1, end FP1,FP2), 2 a circle
' (centre, radius FP1) and 3 an arc (centre, radius FP1, angles FP2 and FP3 in radians). When all
' records are read, the figure is shifted so that the rounded midpoint of its extents lies on the
' origin.
Imports System.Xml.Serialization

Partial Public Class Tekkin
    Inherits Form

    ''' <summary>
    ''' Results go only into GlobalModule.DPT and DPN; nothing is returned. DPN is reset once,
    ''' before the record loop, so several records with the same key append to one figure, except
    ''' type 4, which writes fixed slots 1 to 6.
    ''' </summary>
    Private Sub ReadTekFigure(ByVal TekNum As Integer)
        Dim tw As New Tekiyo
        Dim FileNm, ky, it As String
        Dim yuki, Hen, DOB, RB As Integer
        Dim Ang, ppx, ppy, wk2 As Double
        Dim AP, BP, CP, AX, AY, DA As Double
        Dim uI, uJ As Integer
        Dim mnmx As GlobalModule.MinMax

        '鉄筋データの読込み

        FileNm = GlobalModule.UtlPath & "\TEKIYO.xml"
        ' tw is filled by Tekiyo.FileLoad from the file under GlobalModule.UtlPath, and its whole
        ' Tek list is scanned below.
        Tekiyo.FileLoad(FileNm, tw)

        ' Str puts a leading space before a non-negative number, which LTrim removes, so TekNum 5
        ' gives "TEK_5"; a negative number keeps its minus sign, as in "TEK_-5".
        ky = "TEK_" & LTrim(Str(TekNum))     '検索キーの設定
        RB = 0                               '各種カウンタを初期化
        ' DOB counts type 4 values across all matching records and is not reset for each record.
        DOB = 0

        GlobalModule.DPN = 0                                 '配筋点数の初期化
        For yuki = 0 To tw.Tek.Count - 1
            If tw.Tek(yuki).key = ky Then       'キーのチェック
                ' Types 1, 2, 3, 4 and 6 are handled; a record of any other type adds no elements.
                Hen = CType(tw.Tek(yuki).type, Integer)         '形状での分岐
                Ang = tw.Tek(yuki).ang                          '勾配による補正
                ' The record's gradient in degrees becomes the starting direction DA in radians;
                ' later items can replace it or rotate it.
                DA = Ang / 180 * Math.PI
                For uI = 0 To tw.Tek(yuki).items.Count - 1      'keyに対応する内容それぞれに対して
                    it = tw.Tek(yuki).items(uI).wk1             '項目名
                    ' Every value is read as a Double. Lengths and radii are multiplied by 20
                    ' before use, while the fixed offsets of 10 below are added unscaled.
                    wk2 = CType(tw.Tek(yuki).items(uI).wk2, Double)  '項目の値
                    Select Case Hen                                  '各形状の入力としての項目と値に対してDPTを生成
                        Case 1                                          '共通矩形
                            Select Case it
                                Case "L"                     '長さ
                                    wk2 = wk2 * 20
                                    GlobalModule.DPN = GlobalModule.DPN + 1
                                    GlobalModule.DPT(GlobalModule.DPN).FDT = 1
                                    ' The first element of the figure starts at the origin, so a
                                    ' "P" offset given before the first "L" does not move that
                                    ' line; later lines start at the pen point left by the
                                    ' previous line or arc.
                                    If GlobalModule.DPN = 1 Then
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = 0
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = 0
                                    Else
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = ppx
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = ppy
                                    End If
                                    ' The end point is the start plus the length along DA. For
                                    ' example, a start of (0,0), L=5 and DA=0 give an end of
                                    ' (100,0), and the pen moves there for the next element.
                                    GlobalModule.DPT(GlobalModule.DPN).FP1 = GlobalModule.DPT(GlobalModule.DPN).FX1 + wk2 * Math.Cos(DA)
                                    GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FY1 + wk2 * Math.Sin(DA)
                                    ppx = GlobalModule.DPT(GlobalModule.DPN).FP1
                                    ppy = GlobalModule.DPT(GlobalModule.DPN).FP2
                                Case "S"                     '角度
                                    ' "S" sets the direction to an absolute angle, discarding both
                                    ' the gradient and any turning from earlier arcs.
                                    DA = wk2 / 180 * Math.PI    '設計上必要な角度　　勾配補正後の角度
                                Case "s"                     '中心から10ずらすための角度
                                    ' "s" is a bend: an arc of radius BP, taken from an earlier
                                    ' "R" and 0 if there was none. Its sweep is the value in
                                    ' degrees; a positive value turns left, any other turns right.
                                    AY = wk2 / 180 * Math.PI
                                    GlobalModule.DPN = GlobalModule.DPN + 1
                                    GlobalModule.DPT(GlobalModule.DPN).FDT = 3
                                    If wk2 > 0 Then
                                        ' For a left turn the centre lies BP to the left of the
                                        ' pen (DA+π/2). The arc starts at DA−π/2, which points
                                        ' from the centre back to the pen, and ends after sweeping
                                        ' AY.
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = ppx + BP * Math.Cos(DA + Math.PI / 2)
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = ppy + BP * Math.Sin(DA + Math.PI / 2)
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = BP
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = DA - Math.PI / 2
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP2 + AY
                                    Else
                                        ' For a right turn the centre lies to the right and FP3
                                        ' points back to the pen. FP2 = FP3 + AY with AY negative,
                                        ' so FP2 is the smaller angle.
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = ppx + BP * Math.Cos(DA - Math.PI / 2)
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = ppy + BP * Math.Sin(DA - Math.PI / 2)
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = BP
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = DA + Math.PI / 2
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP3 + AY
                                    End If
                                    ' A single ±2π correction brings each angle into the range 0
                                    ' to 2π, which works for any value between −2π and 4π.
                                    If GlobalModule.DPT(GlobalModule.DPN).FP2 < 0 Then
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP2 + 2 * Math.PI
                                    ElseIf GlobalModule.DPT(GlobalModule.DPN).FP2 > 2 * Math.PI Then
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP2 - 2 * Math.PI
                                    End If
                                    If GlobalModule.DPT(GlobalModule.DPN).FP3 < 0 Then
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP3 + 2 * Math.PI
                                    ElseIf GlobalModule.DPT(GlobalModule.DPN).FP3 > 2 * Math.PI Then
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP3 - 2 * Math.PI
                                    End If
                                    ' The direction turns by the sweep, and the pen moves to the
                                    ' arc's far end: FP3 for a left turn, FP2 for a right turn.
                                    ' For example, pen (0,0), DA=0, BP=100 and s=90 give centre
                                    ' (0,100), angles 3π/2 and 0, a new pen of (100,100) and
                                    ' DA=π/2.
                                    DA = DA + AY
                                    If wk2 > 0 Then
                                        ppx = GlobalModule.DPT(GlobalModule.DPN).FX1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Cos(GlobalModule.DPT(GlobalModule.DPN).FP3)
                                        ppy = GlobalModule.DPT(GlobalModule.DPN).FY1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Sin(GlobalModule.DPT(GlobalModule.DPN).FP3)
                                    Else
                                        ppx = GlobalModule.DPT(GlobalModule.DPN).FX1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Cos(GlobalModule.DPT(GlobalModule.DPN).FP2)
                                        ppy = GlobalModule.DPT(GlobalModule.DPN).FY1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Sin(GlobalModule.DPT(GlobalModule.DPN).FP2)
                                    End If
                                Case "R"                     '外半径
                                    ' "R" only stores the radius for the "s" items that follow; it
                                    ' draws nothing.
                                    BP = wk2 * 20
                                Case "P"                     '起点をずらすための長さ
                                    ' Moves the pen back along DA by the scaled value and 10 to
                                    ' the left of DA, so the next line starts offset from the
                                    ' previous end.
                                    ppx = ppx - wk2 * 20 * Math.Cos(DA) + 10 * Math.Cos(DA + Math.PI / 2)
                                    ppy = ppy - wk2 * 20 * Math.Sin(DA) + 10 * Math.Sin(DA + Math.PI / 2)
                            End Select
                        Case 2                                          '矩形コンクリート
                            Select Case it
                                Case "R"                     '半径
                                    ' For type 2, "R" adds a circle centred on the origin.
                                    GlobalModule.DPN = GlobalModule.DPN + 1
                                    GlobalModule.DPT(GlobalModule.DPN).FDT = 2
                                    GlobalModule.DPT(GlobalModule.DPN).FX1 = 0
                                    GlobalModule.DPT(GlobalModule.DPN).FY1 = 0
                                    GlobalModule.DPT(GlobalModule.DPN).FP1 = wk2 * 20
                                Case "s"                     '開始角度
                                    ' AY holds the start angle used by the next "L".
                                    AY = wk2 / 180 * Math.PI
                                Case "L"                     '厚さ
                                    GlobalModule.DPN = GlobalModule.DPN + 1
                                    ' AX is the circumference of the previous element, which must
                                    ' be the circle from "R" for its FP1 to be a radius.
                                    AX = GlobalModule.DPT(GlobalModule.DPN - 1).FP1 * 2 * Math.PI           '円の円周
                                    GlobalModule.DPT(GlobalModule.DPN).FDT = 3
                                    GlobalModule.DPT(GlobalModule.DPN).FX1 = GlobalModule.DPT(GlobalModule.DPN - 1).FX1
                                    GlobalModule.DPT(GlobalModule.DPN).FY1 = GlobalModule.DPT(GlobalModule.DPN - 1).FY1
                                    ' The arc shares that circle's centre, with a radius 10
                                    ' larger, and starts at AY. Its sweep is the share of the
                                    ' circle's circumference that the scaled "L" covers, so R=50
                                    ' (circumference about 6283) and L=157.08 (3141.6) give a
                                    ' sweep of π.
                                    GlobalModule.DPT(GlobalModule.DPN).FP1 = GlobalModule.DPT(GlobalModule.DPN - 1).FP1 + 10
                                    GlobalModule.DPT(GlobalModule.DPN).FP2 = AY
                                    GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP2 + 2 * Math.PI * (wk2 * 20 / AX)
                                    ' Only the end angle is wrapped; FP2 keeps the value from "s".
                                    If GlobalModule.DPT(GlobalModule.DPN).FP3 > 2 * Math.PI Then
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP3 - 2 * Math.PI
                                    End If
                            End Select
                        Case 3                                          '外半径の中央値から外側か内側の円弧
                            Select Case it
                                Case "L"
                                    ' Type 3 draws a ring sector centred on the origin. An "L"
                                    ' before any element only records the radial depth AX; the
                                    ' same item after the arc adds the closing edge. The order R,
                                    ' L, s, s, L therefore gives a start edge, the arc and an end
                                    ' edge.
                                    AX = wk2 * 20                               '半径の増加値
                                    ' Radial line at the end angle of the previous arc, from
                                    ' radius BP inward to BP-AX.
                                    If GlobalModule.DPN > 0 Then
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        ' The previous element's FP3 is read as an angle, so this
                                        ' edge lines up with the sector only when that element is
                                        ' the arc added by the second "s".
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = BP * Math.Cos(GlobalModule.DPT(GlobalModule.DPN - 1).FP3)
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = BP * Math.Sin(GlobalModule.DPT(GlobalModule.DPN - 1).FP3)
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = (BP - AX) * Math.Cos(GlobalModule.DPT(GlobalModule.DPN - 1).FP3)
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = (BP - AX) * Math.Sin(GlobalModule.DPT(GlobalModule.DPN - 1).FP3)
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 1
                                    End If
                                Case "R"                '半径の中央値
                                    BP = wk2 * 20
                                Case "s"                '開始の角度
                                    ' The first "s" fixes the start angle and draws the radial
                                    ' edge from radius BP−AX out to BP at that angle. If no "L"
                                    ' came first, AX is 0 and the edge has zero length.
                                    If GlobalModule.DPN = 0 Then
                                        AY = wk2 / 180 * Math.PI
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 1
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = (BP - AX) * Math.Cos(AY)
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = (BP - AX) * Math.Sin(AY)
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = BP * Math.Cos(AY)
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = BP * Math.Sin(AY)
                                    Else
                                        ' A later "s" adds the arc of radius BP from the start
                                        ' angle AY to this value, which is not wrapped.
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 3
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = 0
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = 0
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = BP
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = AY
                                        GlobalModule.DPT(GlobalModule.DPN).FP3 = wk2 / 180 * Math.PI
                                    End If
                            End Select
                        Case 4
                            ' Type 4 ignores item names. Values are taken by position, counted by
                            ' DOB across matching records, and each goes to a fixed slot.
                            DOB = DOB + 1                       '開口拡大用
                            AX = wk2 * 20
                            Select Case DOB
                                ' The first value W gives the bottom edge, from (0,0) to (W,0).
                                Case 1
                                    GlobalModule.DPT(1).FDT = 1
                                    GlobalModule.DPT(1).FX1 = 0
                                    GlobalModule.DPT(1).FY1 = 0
                                    GlobalModule.DPT(1).FP1 = AX
                                    GlobalModule.DPT(1).FP2 = 0
                                Case 2
                                    ' The second value H completes the rectangle
                                    ' counter-clockwise: (W,0)→(W,H)→(0,H)→(0,0).
                                    GlobalModule.DPT(2).FDT = 1
                                    GlobalModule.DPT(2).FX1 = GlobalModule.DPT(1).FP1
                                    GlobalModule.DPT(2).FY1 = GlobalModule.DPT(1).FP2
                                    GlobalModule.DPT(2).FP1 = GlobalModule.DPT(2).FX1
                                    GlobalModule.DPT(2).FP2 = AX
                                    GlobalModule.DPT(3).FDT = 1
                                    GlobalModule.DPT(3).FX1 = GlobalModule.DPT(2).FP1
                                    GlobalModule.DPT(3).FY1 = GlobalModule.DPT(2).FP2
                                    GlobalModule.DPT(3).FP1 = GlobalModule.DPT(1).FX1
                                    GlobalModule.DPT(3).FP2 = GlobalModule.DPT(3).FY1
                                    GlobalModule.DPT(4).FDT = 1
                                    GlobalModule.DPT(4).FX1 = GlobalModule.DPT(3).FP1
                                    GlobalModule.DPT(4).FY1 = GlobalModule.DPT(3).FP2
                                    GlobalModule.DPT(4).FP1 = GlobalModule.DPT(4).FX1
                                    GlobalModule.DPT(4).FP2 = GlobalModule.DPT(1).FY1
                                Case 3
                                    GlobalModule.DPT(5).FDT = 1
                                    GlobalModule.DPT(5).FX1 = GlobalModule.DPT(4).FX1
                                    GlobalModule.DPT(5).FY1 = GlobalModule.DPT(4).FY1 + 10
                                    GlobalModule.DPT(5).FP1 = GlobalModule.DPT(5).FX1 + AX
                                    GlobalModule.DPT(5).FP2 = GlobalModule.DPT(5).FY1
                                Case 4
                                    GlobalModule.DPT(6).FDT = 1
                                    GlobalModule.DPT(6).FX1 = GlobalModule.DPT(4).FX1 - 10
                                    GlobalModule.DPT(6).FY1 = GlobalModule.DPT(4).FY1
                                    GlobalModule.DPT(6).FP1 = GlobalModule.DPT(6).FX1
                                    GlobalModule.DPT(6).FP2 = GlobalModule.DPT(6).FY1 - AX
                                    GlobalModule.DPN = 6
                            End Select
                        Case 6                                              '直線
                            Select Case it
                                Case "L"
                                    ' For type 6, the first "L" runs from the origin along DA. Any
                                    ' later "L" starts at AP, CP, which are 0 until an "s" sets
                                    ' them.
                                    AX = wk2 * 20
                                    If GlobalModule.DPN = 0 Then
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 1
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = 0
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = 0
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = GlobalModule.DPT(GlobalModule.DPN).FX1 + AX * Math.Cos(DA)
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FY1 + AX * Math.Sin(DA)
                                    Else
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 1
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = AP
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = CP
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = GlobalModule.DPT(GlobalModule.DPN).FX1 + AX * Math.Cos(DA)
                                        GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FY1 + AX * Math.Sin(DA)
                                    End If
                                Case "R"                '半径、間隔、ピッチ　　始めの外半径
                                    BP = wk2 * 20
                                Case "s"                '開始角度
                                    AY = wk2 / 180 * Math.PI             '角度を設定
                                    ' A bend is added only directly after the first line (DPN =
                                    ' 1); an "s" at any other time only overwrites AY.
                                    If GlobalModule.DPN = 1 Then
                                        GlobalModule.DPN = GlobalModule.DPN + 1
                                        GlobalModule.DPT(GlobalModule.DPN).FDT = 3                                          '要素区分(1) ('直線の場合)
                                        ' The arc's centre lies BP beyond the first line's end,
                                        ' continuing in direction DA, and its radius is BP.
                                        GlobalModule.DPT(GlobalModule.DPN).FX1 = GlobalModule.DPT(GlobalModule.DPN - 1).FP1 + BP * Math.Cos(DA)                                  'X,Y座標(1)
                                        GlobalModule.DPT(GlobalModule.DPN).FY1 = GlobalModule.DPT(GlobalModule.DPN - 1).FP2 + BP * Math.Sin(DA)
                                        GlobalModule.DPT(GlobalModule.DPN).FP1 = BP
                                        ' For a positive value, FP3 points from the centre back to
                                        ' the line end, FP2 is AY further on, and DA reverses.
                                        ' Otherwise FP2 keeps DA, FP3 is DA−AY, and DA is
                                        ' unchanged. DA is taken before wrapping, which does not
                                        ' change its sine or cosine.
                                        If wk2 > 0 Then
                                            GlobalModule.DPT(GlobalModule.DPN).FP3 = DA + Math.PI
                                            GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP3 + AY
                                            DA = GlobalModule.DPT(GlobalModule.DPN).FP3
                                        Else
                                            GlobalModule.DPT(GlobalModule.DPN).FP2 = DA
                                            GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP2 - AY
                                            DA = GlobalModule.DPT(GlobalModule.DPN).FP2
                                        End If
                                        '起点角度及び終了
                                        If GlobalModule.DPT(GlobalModule.DPN).FP2 < 0 Then
                                            GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP2 + 2 * Math.PI
                                        ElseIf GlobalModule.DPT(GlobalModule.DPN).FP2 > 2 * Math.PI Then
                                            GlobalModule.DPT(GlobalModule.DPN).FP2 = GlobalModule.DPT(GlobalModule.DPN).FP2 - 2 * Math.PI
                                        End If
                                        '終了角度が
                                        If GlobalModule.DPT(GlobalModule.DPN).FP3 < 0 Then
                                            GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP3 + 2 * Math.PI
                                        ElseIf GlobalModule.DPT(GlobalModule.DPN).FP3 > 2 * Math.PI Then
                                            GlobalModule.DPT(GlobalModule.DPN).FP3 = GlobalModule.DPT(GlobalModule.DPN).FP3 - 2 * Math.PI
                                        End If
                                        ' AP, CP is the point at angle DA on the arc's circle. For
                                        ' a positive value it is the end of the first line, so the
                                        ' next line runs back from it; otherwise it is the point
                                        ' 2·BP beyond that end. For example, line end (100,0),
                                        ' DA=0 and BP=40 give centre (140,0), and AP, CP is
                                        ' (100,0) or (180,0).
                                        AP = GlobalModule.DPT(GlobalModule.DPN).FX1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Cos(DA)
                                        CP = GlobalModule.DPT(GlobalModule.DPN).FY1 + GlobalModule.DPT(GlobalModule.DPN).FP1 * Math.Sin(DA)
                                    End If
                            End Select
                    End Select
                Next uI
            End If
            If RB = -1 Then Exit For
        Next yuki

        '座標系を重心位置にする
        TekFigureArea(mnmx)                                 '図形の重心を求める
        ' The midpoint of the extents is truncated toward zero to a multiple of 10: Xmin 0 and
        ' Xmax 2055 give 1027.5, which becomes 1020, and −27 becomes −20. AP and CP are reused
        ' here, replacing the type 6 values.
        AP = Fix((mnmx.Xmax + mnmx.Xmin) / 2 / 10) * 10     'X座標の重心（概略正確にする)
        CP = Fix((mnmx.Ymax + mnmx.Ymin) / 2 / 10) * 10     'Y座標の重心（概略正確にする)
        ' Every element's start point or centre is shifted. Only lines (FDT 1) also shift FP1 and
        ' FP2, because for circles and arcs those fields hold a radius and angles, which a
        ' translation must not change.
        For uJ = 1 To GlobalModule.DPN                      '図形重心が原点になるようデータを変換(現状)
            GlobalModule.DPT(uJ).FX1 = GlobalModule.DPT(uJ).FX1 - AP
            GlobalModule.DPT(uJ).FY1 = GlobalModule.DPT(uJ).FY1 - CP
            If GlobalModule.DPT(uJ).FDT = 1 Then
                GlobalModule.DPT(uJ).FP1 = GlobalModule.DPT(uJ).FP1 - AP
                GlobalModule.DPT(uJ).FP2 = GlobalModule.DPT(uJ).FP2 - CP
            End If
        Next uJ

    End Sub
End Class
