' Collects shared helpers for building drawing records, rounding numbers, mapping coordinates onto
' a preview, splitting the command line and doing plane geometry. The record builders fill one
' T_PrmDrwTbl3 entry for a line, circle, arc or text, and either hand it back through a ByRef
' argument or append a fresh entry to TempPrim or TempHenka. The geometry routines are layered.
' ArcTan turns a direction into an angle from 0 up to 2*PAI, LineToLine intersects two segments or
' infinite lines, and LineToAngle uses LineToLine to intersect a line with a ray. Perpendicular
' and ArcCorner are built on those three. The module declares no fields; the only outside state it
' touches is TempPrim, TempHenka and GlobalModule.UtlPath.
Option Explicit On

Imports DrmInterface
Imports DrmInterface.FileInc

''' <summary>
''' Stateless helpers that callers use as free functions; their results depend only on their
''' arguments, apart from the list appends and the help-file path.
''' </summary>
Module UTLSUB

    '*********************************
    '*  引数で渡された２つの値のうち *
    '*  大きい方の値を返す。         *
    '*********************************
    Public Function fnMax(ByVal a As Double, ByVal b As Double) As Double
        ' Ties go to b, and so does any comparison involving NaN, because the greater-than test is
        ' then false.
        If a > b Then
            fnMax = a
        Else
            fnMax = b
        End If
    End Function


    '*********************************
    '*  引数で渡された２つの値のうち *
    '*  小さい方の値を返す。         *
    '*********************************
    Public Function fnMin(ByVal a As Double, ByVal b As Double) As Double
        ' As in fnMax, equal inputs or a NaN make the test false, so b is returned.
        If a < b Then
            fnMin = a
        Else
            fnMin = b
        End If
    End Function


    '************************************
    '*      線分を編集要求テーブル格納  *
    '*  to     外形用変数                *
    '*  ObjNum   オブジェクト名          *
    '*  LY       墨ｲｰｻﾞ用レイヤー        *
    '*  SyNo     修正No                  *
    '*  TekBan  摘要番号                 *
    '*  TekNo     摘要内連番             *
    '*  PNo     ペンＮｏ                 *
    '*  LT      ラインタイプ             *
    '*  SX,SY   始点座標                 *
    '*  EX,EY   終点座標                 *
    '************************************
    Public Sub SetPrmLine( _
                            ByRef OutPrmDrwTbl As T_PrmDrwTbl3, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByRef LT As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal EX As Double, _
                            ByVal EY As Double)

        ' CByte throws OverflowException for values outside 0 to 255, so ObjNum, LY, SyNo, PNo and
        ' LT must fit in a byte, while the two Tekkin numbers are stored as Short without
        ' narrowing.
        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        ' Element code 11 marks a line segment; Prm1–Prm4 then carry the start and end points, and
        ' Prm5 and the string are cleared so nothing left over from earlier use of the record
        ' survives.
        OutPrmDrwTbl.DataElm = 11     '外形：線分
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = CByte(LT)
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = EX
        OutPrmDrwTbl.Prm4 = EY
        OutPrmDrwTbl.Prm5 = 0
        OutPrmDrwTbl.MojiRETU = ""
    End Sub
    ''' <summary>
    ''' Same field layout as SetPrmLine, but it builds its own record and appends it to the shared
    ''' TempPrim list instead of returning it to the caller.
    ''' </summary>
    Public Sub NSetPrmLine( _
                            ByRef fh As Short, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByRef LT As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal EX As Double, _
                            ByVal EY As Double)
        ' A fresh record per call, so each list entry is a separate object rather than one reused
        ' record overwritten on the next call.
        Dim OutPrmDrwTbl As New T_PrmDrwTbl3

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        OutPrmDrwTbl.DataElm = 11     '外形：線分
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = CByte(LT)
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = EX
        OutPrmDrwTbl.Prm4 = EY
        OutPrmDrwTbl.Prm5 = 0
        OutPrmDrwTbl.MojiRETU = ""
        TempPrim.Add(OutPrmDrwTbl)
    End Sub

    ''' <summary>
    ''' Identical to NSetPrmLine except that the finished record goes into TempHenka, so the list a
    ''' caller picks decides which collection the segment joins.
    ''' </summary>
    Public Sub HSetPrmLine( _
                            ByRef fh As Short, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByRef LT As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal EX As Double, _
                            ByVal EY As Double)
        Dim OutPrmDrwTbl As New T_PrmDrwTbl3

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        OutPrmDrwTbl.DataElm = 11     '外形：線分
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = CByte(LT)
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = EX
        OutPrmDrwTbl.Prm4 = EY
        OutPrmDrwTbl.Prm5 = 0
        OutPrmDrwTbl.MojiRETU = ""
        ' Appending means that calling order fixes the order of entries in TempHenka.
        TempHenka.Add(OutPrmDrwTbl)
    End Sub

    '************************************
    '*      円を編集要求テーブル格納    *
    '*  to      外形用変数              *
    '*  ObjNum   オブジェクト名          *
    '*  LY       墨ｲｰｻﾞ用レイヤー        *
    '*  SyNo     修正No                  *
    '*  TekBan  摘要番号                 *
    '*  TekNo     摘要内連番             *
    '*  PNo     ペンＮｏ                 *
    '*  LT      ラインタイプ             *
    '*  SX,SY   中心座標                 *
    '*  CircR   半径                     *
    '************************************
    Public Sub SetPrmCircle(ByRef OutPrmDrwTbl As T_PrmDrwTbl3, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByRef LT As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal CircR As Double)

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        ' Element code 3 marks a circle: Prm1 and Prm2 hold the centre, Prm3 the radius, and Prm4
        ' and Prm5 are zeroed.
        OutPrmDrwTbl.DataElm = 3      '外形：円
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = CByte(LT)
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = CircR
        OutPrmDrwTbl.Prm4 = 0
        OutPrmDrwTbl.Prm5 = 0
        OutPrmDrwTbl.MojiRETU = ""

    End Sub

    '************************************
    '*      円弧を編集要求テーブル格納  *
    '*  to     外形用変数                *
    '*  ObjNum  オブジェクト名           *
    '*  LY       墨ｲｰｻﾞ用レイヤー        *
    '*  SyNo     修正No                  *
    '*  TekBan   摘要番号                *
    '*  TekNo     摘要内連番             *
    '*  PNo     ペンＮｏ                 *
    '*  LT      ラインタイプ             *
    '*  SX,SY   中心座標                 *
    '*  ArcR    半径                     *
    '*  AngS    開始角度                 *
    '*  AngR    回転角度                 *
    '************************************
    Public Sub SetPrmArc(ByRef OutPrmDrwTbl As T_PrmDrwTbl3, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByRef LT As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal ArcR As Double, _
                            ByVal AngS As Double, _
                            ByVal AngR As Double)

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        ' Element code 13 marks an arc, and it is the only shape that uses all five numeric slots:
        ' the centre in Prm1–Prm2, the radius in Prm3, and the start and rotation angles in
        ' Prm4–Prm5.
        OutPrmDrwTbl.DataElm = 13     '外形：円弧
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = CByte(LT)
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = ArcR
        OutPrmDrwTbl.Prm4 = AngS
        OutPrmDrwTbl.Prm5 = AngR
        OutPrmDrwTbl.MojiRETU = ""
    End Sub


    '************************************
    '*      文字を編集要求テーブル格納  *
    '*  to      外形用変数              *
    '*  ObjNum   オブジェクト名          *
    '*  LY       墨ｲｰｻﾞ用レイヤー        *
    '*  SyNo     修正No                  *
    '*  TekBan  摘要番号                 *
    '*  TekNo     摘要内連番             *
    '*  PNo     ペンＮｏ                 *
    '*  SX,SY   基点座標                 *
    '*  MjH     文字高さ                 *
    '*  MjS     文字幅率                 *
    '*  MjA       文字角度               *
    '*  MjStr   文字列                   *
    '************************************
    Public Sub SetPrmText(ByRef OutPrmDrwTbl As T_PrmDrwTbl3, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal MjH As Double, _
                            ByVal MjS As Double, _
                            ByVal MjA As Double, _
                            ByRef MjStr As String)

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        ' Element code 2 marks text. The line type is forced to 0 because text takes no line-type
        ' argument.
        OutPrmDrwTbl.DataElm = 2    '外形・文字
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = 0
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        ' The slot order is not the argument order: the angle MjA goes to Prm3, the height MjH to
        ' Prm4 and the width ratio MjS to Prm5, so readers of the record must use this layout.
        OutPrmDrwTbl.Prm3 = MjA
        OutPrmDrwTbl.Prm4 = MjH
        OutPrmDrwTbl.Prm5 = MjS
        OutPrmDrwTbl.MojiRETU = MjStr
    End Sub

    ''' <summary>
    ''' Builds the same text record as SetPrmText in a new object and appends it to TempPrim.
    ''' </summary>
    Public Sub NSetPrmText(ByRef FH As Short, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal MjH As Double, _
                            ByVal MjS As Double, _
                            ByVal MjA As Double, _
                            ByRef MjStr As String)
        Dim OutPrmDrwTbl As New T_PrmDrwTbl3

        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        OutPrmDrwTbl.DataElm = 2    '外形・文字
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = 0
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = MjA
        OutPrmDrwTbl.Prm4 = MjH
        OutPrmDrwTbl.Prm5 = MjS
        OutPrmDrwTbl.MojiRETU = MjStr
        TempPrim.Add(OutPrmDrwTbl)
    End Sub

    ''' <summary>
    ''' Builds the same text record as SetPrmText in a new object and appends it to TempHenka.
    ''' </summary>
    Public Sub HSetPrmText(ByRef FH As Short, _
                            ByRef ObjNum As Short, _
                            ByRef LY As Short, _
                            ByRef SyNo As Short, _
                            ByRef TekBan As Short, _
                            ByRef TekNo As Short, _
                            ByRef PNo As Short, _
                            ByVal SX As Double, _
                            ByVal SY As Double, _
                            ByVal MjH As Double, _
                            ByVal MjS As Double, _
                            ByVal MjA As Double, _
                            ByRef MjStr As String)
        Dim OutPrmDrwTbl As New T_PrmDrwTbl3
        OutPrmDrwTbl.ObjName = CByte(ObjNum)
        OutPrmDrwTbl.DataElm = 2    '外形・文字
        OutPrmDrwTbl.Layer = CByte(LY)
        OutPrmDrwTbl.SyuseiNo = CByte(SyNo)
        OutPrmDrwTbl.TekkinBango = TekBan
        OutPrmDrwTbl.TekkinNo = TekNo
        OutPrmDrwTbl.PenNo = CByte(PNo)
        OutPrmDrwTbl.LineType = 0
        OutPrmDrwTbl.Prm1 = SX
        OutPrmDrwTbl.Prm2 = SY
        OutPrmDrwTbl.Prm3 = MjA
        OutPrmDrwTbl.Prm4 = MjH
        OutPrmDrwTbl.Prm5 = MjS
        OutPrmDrwTbl.MojiRETU = MjStr
        TempHenka.Add(OutPrmDrwTbl)
    End Sub

    '*********************************************************
    '*  文字列にNullキャラクタが含まれる場合は、Nullより前の *
    '*  文字列を返す。                                       *
    '*********************************************************
    Public Function GetToNull(ByRef ExtString As String, _
                                ByRef Ln As Short) As String
        Dim n As Short
        Dim TmpString As String
        ' InStr with binary compare returns the 1-based position of the first Chr(0), or 0 when
        ' there is none, which selects the branch below.
        n = CShort(InStr(1, ExtString, Chr(0), CompareMethod.Binary))
        '文字列にNullキャラクタが含まれていたらNull前の文字列を返す
        If n > 0 Then
            ' Everything from the first null on is dropped. Trailing spaces before the null are
            ' kept, unlike the no-null branch, which trims them.
            TmpString = Left(ExtString, n - 1)
            If Ln > 0 Then
                ' With a positive Ln the text is padded with spaces and then cut to exactly Ln
                ' characters. For example, "AB" followed by a null and "xx", with Ln = 4, gives
                ' "AB" plus two spaces.
                GetToNull = Left(TmpString + Space(CInt(Ln)), CInt(Ln))
            Else
                GetToNull = TmpString
            End If
            '文字列の右側のスペースを消した文字列を返す
        ElseIf RTrim(ExtString) <> "" Then
            ' Without a null, only trailing blanks go. For example, "ABC  " with Ln = 2 becomes
            ' "AB" after trimming and cutting.
            TmpString = RTrim(ExtString)
            If Ln > 0 Then
                GetToNull = Left(TmpString + Space(CInt(Ln)), CInt(Ln))
            Else
                GetToNull = TmpString
            End If
            '文字列が空文字列だったら空の文字列を返す
        Else
            ' A string of only spaces returns an empty result, even when Ln asks for a fixed
            ' width.
            GetToNull = ""
        End If
    End Function

    '***********************************************************
    '*  プレビュー画像の円座標から表示Ｘ座標を求める           *
    '***********************************************************
    Public Function PrevPosX( _
                        ByRef Prev As PrevParam, _
                        ByVal PosX As Double) As Single

        ' Shifts the drawing X by the origin PDX, scales it by PSC and adds the display offset
        ' PVX. For example, PVX = 10, PDX = 100, PSC = 2 and PosX = 150 give 110.
        PrevPosX = CSng((Prev.PVX + (PosX - Prev.PDX) * Prev.PSC))
    End Function

    '***********************************************************
    '*  プレビュー画像の円座標から表示Ｙ座標を求める           *
    '***********************************************************
    Public Function PrevPosY( _
                        ByRef Prev As PrevParam, _
                        ByVal PosY As Double) As Single

        ' The scaled offset is subtracted, so a larger drawing Y gives a smaller display Y. For
        ' example, PVY = 300, PDY = 0, PSC = 2 and PosY = 50 give 200.
        PrevPosY = CSng(Prev.PVY - ((PosY - Prev.PDY) * Prev.PSC))
    End Function
    '************************************************
    '* 作画位置に対する表示スケールを設定する
    '* 入力　表示スケールを求める作画位置範囲(ViewArea)
    '*       表示面積(DrawWidth, DrawHeight)
    '* 戻り  表示スケール(CalcViewScale)
    '************************************************
    Public Function CalcViewScale( _
                        ByRef ViewArea As MinMax, _
                        ByRef DrawWidth As Double, _
                        ByRef DrawHeight As Double) As Double
        'X,Y方向共通のスケールを取得
        If ViewArea.Xmax = ViewArea.Xmin And _
            ViewArea.Ymax = ViewArea.Ymin Then
            ' A zero-size area has no meaningful scale, so 0 is returned and every division by a
            ' zero span is avoided.
            CalcViewScale = 0.0#
        ElseIf ViewArea.Xmax <> ViewArea.Xmin And _
                ViewArea.Ymax = ViewArea.Ymin Then
            ' Only the X span is non-zero, so the width alone sets the scale; the Y span is never
            ' used as a divisor here.
            CalcViewScale = DrawWidth / (ViewArea.Xmax - ViewArea.Xmin)
        ElseIf ViewArea.Xmax = ViewArea.Xmin And _
                ViewArea.Ymax <> ViewArea.Ymin Then
            ' Only the Y span is non-zero, so the height alone sets the scale.
            CalcViewScale = DrawHeight / (ViewArea.Ymax - ViewArea.Ymin)
        Else
            ' The smaller of the two ratios is kept so the whole area fits both ways. For example,
            ' a 200 by 100 area on a 400 by 300 surface gives 2 and 3, and the scale is 2.
            If (DrawWidth / (ViewArea.Xmax - ViewArea.Xmin)) < _
                (DrawHeight / (ViewArea.Ymax - ViewArea.Ymin)) Then
                CalcViewScale = DrawWidth / (ViewArea.Xmax - ViewArea.Xmin)
            Else
                CalcViewScale = DrawHeight / (ViewArea.Ymax - ViewArea.Ymin)
            End If
        End If
    End Function

    '*****************************************************
    '*      親フォームを前面に表示する。                 *
    '*****************************************************
    Public Sub SetTopFormPos(ByRef WhWnd As Int32)

    End Sub

    '*****************************************************
    '*      ヘルププロシジャ                             *
    '*****************************************************
    Public Sub HelpContext(ByRef DrhWnd As Int32, ByRef dwData As Int32)

        Dim HelpFile As String = GlobalModule.UtlPath & "\WDRAUTL.HLP"

    End Sub

    ''' <summary>
    ''' Maru picks the rounding mode and Keta the number of decimals; Keta = 4 is a special request
    ''' that works out the decimal count from the size of the integer part.
    ''' </summary>
    Public Function Round(ByVal Tmp As Double, ByRef Maru As Short, ByRef Keta As Short) As Double
        Dim DRound As Double
        Dim RKeta As Short

        RKeta = Keta

        If RKeta = 4 Then
            Dim Stmp, MaruSu As Double
            Dim koumoku As Short
            ' Splits Tmp into its fraction, Stmp, and its integer part, MaruSu, so that Log10 can
            ' count the integer digits.
            Stmp = Tmp - Fix(Tmp)
            MaruSu = Tmp - Stmp
            If MaruSu > 0 Then
                ' Fix(Log10) is one less than the number of integer digits, so 123.456 gives 2,
                ' and RKeta = 2 - 2 = 0 decimals, while 5.678 gives 0 and keeps 2 decimals.
                koumoku = CShort(Fix(Math.Log10(MaruSu)))
            Else
                ' An integer part of zero, or a negative Tmp, skips Log10 and falls through to a
                ' fixed 3 decimals.
                koumoku = -1
            End If
            If koumoku >= 0 Then
                '整数部が１桁以上の場合，小数点以下３桁とする。
                RKeta = CShort(2 - koumoku)
            Else
                '整数部が０の場合は，小数点以下４桁とする。
                RKeta = 3
            End If
        End If

        Select Case Maru

            Case 0
                ' Rounds half away from zero: the magnitude is scaled, 0.50001 is added and the
                ' result is truncated, then the sign is restored. For example, 2.345 with RKeta =
                ' 2 gives 234.5 + 0.50001, which truncates to 235, so the result is 2.35; zero
                ' stays zero because Sign(0) is 0.
                DRound = Math.Sign(Tmp) * Fix(System.Math.Abs(Tmp) * (10 ^ RKeta) + 0.50001) / (10 ^ RKeta)

            Case 1
                ' Rounds up any remainder of at least about 0.05 of the last unit. For example,
                ' 2.341 with RKeta = 2 gives 234.1 + 0.95001, which truncates to 235, so the
                ' result is 2.35, while smaller remainders are dropped.
                DRound = Math.Sign(Tmp) * Fix(System.Math.Abs(Tmp) * (10 ^ RKeta) + 0.95001) / (10 ^ RKeta)
            Case 2
                ' Plain truncation toward zero at RKeta decimals.
                DRound = Math.Sign(Tmp) * Fix(System.Math.Abs(Tmp) * (10 ^ RKeta)) / (10 ^ RKeta)
            Case 3
                Dim OPtmp, Jtmp As Double
                ' Keeps exactly one extra digit as the fraction of OPtmp, so Jtmp shows whether
                ' that digit is a 5. The 0.45 to 0.55 window allows for floating-point noise.
                OPtmp = Fix(System.Math.Abs(Tmp) * (10 ^ (RKeta + 1))) / 10
                Jtmp = OPtmp - Fix(OPtmp)
                If Jtmp >= 0.45 And Jtmp < 0.55 Then
                    ' Round half to even: on an exact 5 the value is bumped only when the kept
                    ' integer is odd. For example, 2.25 with RKeta = 1 gives 22.5, which stays 22
                    ' and returns 2.2, while 2.75 gives 27.5, is bumped to 28.5 and returns 2.8.
                    If Fix(OPtmp) Mod 2 Then
                        OPtmp = OPtmp + 1
                    End If
                Else
                    OPtmp = OPtmp + 0.50001
                End If
                DRound = Math.Sign(Tmp) * Fix(OPtmp) / (10 ^ RKeta)
            Case 4
                Dim OPtmp, Jtmp As Double
                OPtmp = Fix(System.Math.Abs(Tmp) * (10 ^ (RKeta + 1))) / 10
                Jtmp = OPtmp - Fix(OPtmp)
                ' Rounds normally except when the extra digit is 5, in which case nothing is added
                ' and the value is truncated. For example, 2.75 with RKeta = 1 gives 27.5, which
                ' returns 2.7.
                If Jtmp < 0.45 Or Jtmp >= 0.55 Then
                    OPtmp = OPtmp + 0.50001
                End If
                DRound = Math.Sign(Tmp) * Fix(OPtmp) / (10 ^ RKeta)
        End Select
        ' A Maru outside 0 to 4 matches no case, so DRound keeps its default and 0 is returned.
        Round = DRound
    End Function

    '*********************************************************
    '*  Double型丸め計算（切上げ）
    '*  入力：double型実数
    '*        丸め単位
    '*      0:0.1単位
    '*      1:5単位
    '*      2:10単位
    '*      3:50単位
    '*      4:100単位
    '*  戻り:丸めた値
    '*********************************************************
    Public Function TekRound(ByVal Tmp As Double, ByRef Maru As Short) As Double
        Dim DRound As Double

        ' Every case rounds up to the next multiple of its unit, but remainders at or below
        ' roughly half the smallest step are dropped, so a value just over a multiple stays on it.
        Select Case Maru
            Case 0
                ' Works in tenths. For example, 12.34 gives 123.4 + 0.95, which truncates to 124,
                ' so the result is 12.4, while 12.30 stays 12.3.
                DRound = Fix(Tmp * 10 + 0.9500001) / 10

            Case 1
                ' Works in steps of 5. For example, 12 gives 16.5 / 5 = 3.3, so the result is 15,
                ' while 10.4 gives 2.98, which stays at 10.
                DRound = Fix((Tmp + 4.5000001) / 5) * 5
            Case 2
                ' Works in steps of 10. For example, 23 gives 32.5 / 10, which truncates to 3, so
                ' the result is 30.
                DRound = Fix((Tmp + 9.5000001) / 10) * 10

            Case 3
                ' Works in steps of 50. For example, 51 gives 100.5 / 50, which truncates to 2, so
                ' the result is 100.
                DRound = Fix((Tmp + 49.5000001) / 50) * 50

            Case 4
                ' Works in steps of 100. Any Maru outside 0 to 4 leaves DRound at 0.
                DRound = Fix((Tmp + 99.5000001) / 100) * 100
        End Select

        TekRound = DRound
    End Function

    '*********************************************************
    '*  GetCommandLine　コマンドラインを全て設定する
    '*  入力：コマンドライン最大値 (省略可能）（初期10)
    '*********************************************************
    Public Function GetCommandLine(Optional ByRef MaxArgs As Object = Nothing) As Object

        Dim ArgArray() As Object
        ' Command() returns the argument text after the program name as one string; it is split
        ' here by hand.
        Dim CmdLine As Object = Command()
        Dim Length, Index, CurrentChar, ArgCount As Object
        Dim InArg As Object
        If IsNothing(MaxArgs) Then
            ' With no limit given, at most 10 arguments are collected; a given MaxArgs is also
            ' written back through the ByRef parameter.
            MaxArgs = 10
        End If

        ' Slot 0 is never filled, so arguments are stored from index 1 to ArgCount.
        ReDim ArgArray(CInt(MaxArgs))


        ArgCount = 0
        InArg = False
        Length = Len(CmdLine)
        For Index = 1 To Length Step 1
            CurrentChar = CStr(Mid(CStr(CmdLine), CInt(Index), 1))
            ' Only spaces and tabs separate arguments, and runs of them count as one gap. Quotes
            ' get no special handling, so a quoted path containing spaces splits apart.
            If CurrentChar <> " " And CurrentChar <> vbTab Then
                If Not InArg Then
                    ' Reaching the limit at the start of a new argument stops the scan, and the
                    ' rest of the line is ignored.
                    If ArgCount = MaxArgs Then
                        Exit For
                    End If
                    ArgCount = ArgCount + 1
                    InArg = True
                End If
                ' Characters are appended one at a time to the current slot until a separator
                ' clears InArg.
                ArgArray(CInt(ArgCount)) = ArgArray(CInt(ArgCount)) + CurrentChar
            Else
                InArg = False
            End If
        Next
        ' Shrinks the array to index ArgCount, so with n arguments the result has n + 1 elements
        ' and element 0 stays unset.
        ReDim Preserve ArgArray(CInt(ArgCount))
        GetCommandLine = ArgArray
    End Function

    '*****************************************************
    '*  Ｘ，Ｙから角度を求める関数
    '*  Ｘ,Ｙ座標入力（からのラジアン角度を戻す）
    '*  X=East+(North), Y=North+(East)
    '*****************************************************
    Public Function ArcTan(ByVal x As Double, ByVal y As Double) As Double

        ' A vertical direction is handled first so the division y / x below never meets a zero x;
        ' a zero vector returns 0.
        If x = 0 Then
            If y > 0 Then
                ArcTan = PAI / 2
            ElseIf y < 0 Then
                ArcTan = 3 * PAI / 2
            Else
                ArcTan = 0
            End If
        ElseIf x > 0 And y >= 0 Then
            ' In the first quadrant Atan already lies in 0 to PAI/2.
            ArcTan = Math.Atan(y / x)
        ElseIf x > 0 And y < 0 Then
            ' In the fourth quadrant Atan is negative, so 2*PAI is added. For example, x = 1 and y
            ' = -1 give 2*PAI - PAI/4.
            ArcTan = (PAI * 2) + Math.Atan(y / x)
        Else
            ' Covers both quadrants with x < 0. For example, x = -1 and y = -1 give PAI + PAI/4.
            ArcTan = PAI + Math.Atan(y / x)
        End If
        ' A result within 1e-14 of 2*PAI, as from a tiny negative y, is snapped to 0 so the range
        ' stays from 0 up to, but not including, 2*PAI.
        If Math.Abs(ArcTan - PAI * 2) < 0.00000000000001 Then
            ArcTan = 0
        End If
    End Function
    '*****************************************************
    '*  ２直線間の交点を求める
    '*
    '*　引数 (Double)
    '*      x1s, y1s     -> 入力データ(線分1の始点X, Y座標）
    '*      x1e, y1e     -> 入力データ(線分1の終点X, Y座標）
    '*      x2s, y2s     -> 入力データ(線分2の始点X, Y座標）
    '*      x2e, y2e     -> 入力データ(線分2の終点X, Y座標）
    '*      Xp, Yp    <-  交点座標
    '*　引数 (Short)
    '*      sw        -> 0以外=無限長として扱う
    '*                   0=二つの線分とも有限長
    '*  functionの戻り値 (Short)
    '*                <- 0：交点なし
    '*                  -1：交点有り
    '*                   (Xp,Ypは、交点あり(-1)のとき有効）
    '*****************************************************
    Public Function LineToLine( _
        ByVal x1s As Double, ByVal y1s As Double, _
        ByVal x1e As Double, ByVal y1e As Double, _
        ByVal x2s As Double, ByVal y2s As Double, _
        ByVal x2e As Double, ByVal y2e As Double, _
        ByRef Xp As Double, ByRef Yp As Double, ByRef sw As Short) As Short

        Dim LIN1X, LIN1Y As Double       '線分１の幅，高さ
        Dim LIN2X, LIN2Y As Double       '線分２の幅，高さ
        Dim a1, a2, b1, b2 As Double
        Dim Min1X, Max1X As Double
        Dim Min1Y, Max1Y As Double
        Dim Min2X, Max2X As Double
        Dim Min2Y, Max2Y As Double
        Dim MinX, MaxX As Double
        Dim MinY, MaxY As Double
        Dim stat As Short

        '---> 線１，２いずれも有限線分の場合の交点を求める
        LIN1X = x1e - x1s               '線分１の幅
        ' The 0.0001 threshold on the X extents decides which lines count as vertical, so slopes
        ' are only taken where the division is well conditioned.
        LIN1Y = y1e - y1s               '線分１の高さ
        LIN2X = x2e - x2s               '線分２の幅
        LIN2Y = y2e - y2s               '線分２の高さ

        If System.Math.Abs(LIN1X) > 0.0001 And System.Math.Abs(LIN2X) > 0.0001 Then        'Y軸と平行な線分がない場合の計算
            a1 = LIN1Y / LIN1X       '線分１の傾き
            a2 = LIN2Y / LIN2X       '線分２の傾き
            b1 = y1s - a1 * x1s     '線分１のY軸切片
            b2 = y2s - a2 * x2s     '線分２のY軸切片

            ' Slopes are compared exactly, so two almost parallel lines still give an
            ' intersection, possibly far away. For example, (0,0)-(2,2) and (0,2)-(2,0) have
            ' slopes 1 and -1 and intercepts 0 and 2, giving Xp = 2 / 2 = 1 and Yp = 1.
            If System.Math.Abs(a1 - a2) > 0.0 Then        '傾き異なる場合交点は必ず存在
                Xp = (b2 - b1) / (a1 - a2)       '交点ｘ座標
                Yp = a1 * Xp + b1                '交点ｙ座標
                stat = -1
            Else
                stat = 0       '傾き同じなら交点なしと判断
            End If

        ElseIf System.Math.Abs(LIN1X) <= 0.0001 And System.Math.Abs(LIN2X) > 0.0001 Then        '線分１がY軸と平行な場合の計算処理
            a2 = LIN2Y / LIN2X       '線分２の傾き
            Xp = x1s                  '交点ｘ座標
            Yp = a2 * (x1s - x2s) + y2s      '交点ｙ座標
            stat = -1

        ElseIf System.Math.Abs(LIN1X) > 0.0001 And System.Math.Abs(LIN2X) <= 0.0001 Then        '線分２がY軸と平行な場合の計算処理
            a1 = LIN1Y / LIN1X       '線分１の傾き
            Xp = x2s                  '交点ｘ座標
            Yp = a1 * (x2s - x1s) + y1s      '交点ｙ座標
            stat = -1

        Else      ' LIN1X=LIN2X=0
            ' Two vertical lines are reported as not crossing even when they lie on top of each
            ' other, and Xp and Yp are left untouched.
            stat = 0
        End If

        '---> sw=0の場合、交点が各々の線分の矩形内に存在するかを判断
        If sw = 0 And stat = -1 Then
            Min1X = fnMin(x1s, x1e)         '線分１の始点ｘ座標、終点ｘ座標の小さい方
            Min1Y = fnMin(y1s, y1e)         '線分１の始点ｙ座標、終点ｙ座標の小さい方
            Max1X = fnMax(x1s, x1e)         '線分１の始点ｘ座標、終点ｘ座標の大きい方
            Max1Y = fnMax(y1s, y1e)         '線分１の始点ｙ座標、終点ｙ座標の大きい方
            Min2X = fnMin(x2s, x2e)         '線分２の始点ｘ座標、終点ｘ座標の小さい方
            Min2Y = fnMin(y2s, y2e)         '線分２の始点ｙ座標、終点ｙ座標の小さい方
            Max2X = fnMax(x2s, x2e)         '線分２の始点ｘ座標、終点ｘ座標の大きい方
            Max2Y = fnMax(y2s, y2e)         '線分２の始点ｙ座標、終点ｙ座標の大きい方

            ' The larger of the minimums and the smaller of the maximums give the box common to
            ' both segments. The point must lie inside it, with 0.0001 slack, to belong to both.
            MinX = fnMax(Min1X, Min2X)       '交点とみなせるXの最小値
            MaxX = fnMin(Max1X, Max2X)       '交点とみなせるXの最大値
            MinY = fnMax(Min1Y, Min2Y)       '交点とみなせるYの最小値
            MaxY = fnMin(Max1Y, Max2Y)       '交点とみなせるYの最大値

            If (Xp - MinX) > -0.0001 And (MaxX - Xp) > -0.0001 And (Yp - MinY) > -0.0001 And (MaxY - Yp) > -0.0001 Then
                stat = -1
            Else
                ' Xp and Yp have already been written and are not cleared here, so callers must go
                ' by the return value alone.
                stat = 0
            End If
        End If

        LineToLine = stat
    End Function

    '************************************************
    '* 2直線の交点を求め、丸線の角度を求める
    '*
    '* 入力　直線1：開始座標(X1,Y1)
    '*       交点座標(x2,y2)
    '*       直線2：終点座標(x3,y3)
    '*       半径(cr)
    '* 出力   xy(1,1),xy(1,2)  直線1側の円弧端点座標
    '*        xy(2,1),xy(2,2)  直線2側の円弧端点座標
    '*        xy(3,1),xy(3,2)  円弧中心座標
    '*        AngS             開始角度
    '*        AngE             終了角度
    '* 戻り値 =-1    回転方向　時計周り
    '*          0    処理不能（2直線が同じ角度の場合）
    '*          1    回転方向　反時計回り
    '*-----------------------------------------------------------------------*
    '*                            0 <= 角度   < 2πの範囲で求める
    '*-----------------------------------------------------------------------*
    '************************************************
    Public Function ArcCorner( _
                    ByVal X1 As Double, ByVal Y1 As Double, _
                    ByVal x2 As Double, ByVal y2 As Double, _
                    ByVal x3 As Double, ByVal y3 As Double, _
                    ByVal cr As Double, _
                    ByRef xy(,) As Double, _
                    ByRef AngS As Double, ByRef AngE As Double) As Short

        Dim kaku, Rkaku, knak As Double
        Dim stat As Short
        Dim tx, ty As Double

        '** 各直線の角度を求める **
        tx = X1 - x2
        ty = Y1 - y2
        ' Rkaku is the direction from the corner toward the first point and kaku the direction
        ' toward the third, both from 0 up to 2*PAI.
        Rkaku = ArcTan(tx, ty)

        tx = x3 - x2
        ty = y3 - y2
        kaku = ArcTan(tx, ty)

        ' Legs leaving the corner in exactly the same direction give no fillet, so 0 is returned
        ' and the output arguments are left unchanged.
        If kaku = Rkaku Then
            ArcCorner = 0
            Exit Function
        End If


        ' knak is a signed turn between the two legs; when kaku leads by more than PAI, the angle
        ' is measured the other way round so its sign points to the shorter side.
        If kaku - Rkaku > PAI Then
            knak = Rkaku + 2 * PAI - kaku
        Else
            knak = Rkaku - kaku
        End If

        '** 座標の計算 **
        Dim dp As Double
        ' cr / tan(half the corner angle) is the distance from the corner to each tangent point.
        ' For example, a right-angle corner with cr = 2 gives dp = 2.
        dp = System.Math.Abs(cr / System.Math.Tan(knak / 2))
        ' The first tangent point lies dp along the leg toward (X1,Y1); the next pair of lines
        ' places the second tangent point on the other leg.
        xy(1, 1) = x2 + dp * System.Math.Cos(Rkaku)
        xy(1, 2) = y2 + dp * System.Math.Sin(Rkaku)

        xy(2, 1) = x2 + dp * System.Math.Cos(kaku)
        xy(2, 2) = y2 + dp * System.Math.Sin(kaku)

        ' The centre sits cr from the second tangent point, perpendicular to that leg; the signs
        ' of knak and of PAI - knak choose the side. For example, legs at 0 and PAI/2 from (0,0)
        ' with cr = 2 give knak = -PAI/2, tangent points (2,0) and (0,2), and centre (2,2).
        If knak < 0 Then
            xy(3, 1) = xy(2, 1) + cr * System.Math.Cos(kaku - System.Math.Sign(PAI - knak) * PAI / 2)
            xy(3, 2) = xy(2, 2) + cr * System.Math.Sin(kaku - System.Math.Sign(PAI - knak) * PAI / 2)
        Else
            xy(3, 1) = xy(2, 1) + cr * System.Math.Cos(kaku + System.Math.Sign(PAI - knak) * PAI / 2)
            xy(3, 2) = xy(2, 2) + cr * System.Math.Sin(kaku + System.Math.Sign(PAI - knak) * PAI / 2)
        End If

        tx = xy(1, 1) - xy(3, 1)
        ty = xy(1, 2) - xy(3, 2)

        ' Start and end angles are the directions from the centre to the two tangent points. In
        ' the example above they come out at about 3*PAI/2 and PAI.
        AngS = ArcTan(tx, ty)
        tx = xy(2, 1) - xy(3, 1)
        ty = xy(2, 2) - xy(3, 2)

        AngE = ArcTan(tx, ty)
        ' The two angles are compared to find which way the arc turns, allowing for the arc
        ' crossing angle 0. In the example, AngS - AngE = PAI/2, so 1 is returned.
        If AngE - AngS <= PAI And AngE - AngS >= 0 Then
            stat = -1
        ElseIf AngS - AngE <= PAI And AngS - AngE >= 0 Then
            stat = 1
        ElseIf AngS >= 4.712361202606908 And AngE <= AngS - PAI Then
            stat = -1
        Else
            stat = 1
        End If

        ArcCorner = stat

    End Function

    '*****************************************************
    '*  指定点からの垂線の足の座標を求める
    '*　引数 (Double)
    '*      x1s, y1s     -> 入力データ(線分1の始点X, Y座標）
    '*      x1e, y1e     -> 入力データ(線分1の終点X, Y座標）
    '*      x2, y2      -> 入力データ(指定点 X, Y座標）
    '*      x3,y3     <-  線分1と直線2(x2,y2を通る(直線1に)垂線）との
    '*                    交点座標
    '*      L3        <-  交点(x3,y3)と指定点(x2,y2)の距離
    '*　引数 (Short)
    '*      sw        -> 0以外=線分1を無限長として扱う
    '*                   0=線分1は有限長
    '*  functionの戻り値 (Short)
    '*                <- 0：垂線の足なし
    '*                  -1：交差する点あり
    '*                   (x3,y3は、交点あり（-1)のとき有効）
    '*****************************************************
    Public Function Perpendicular( _
                ByVal x1s As Double, ByVal y1s As Double, _
                ByVal x1e As Double, ByVal y1e As Double, _
                ByVal x2 As Double, ByVal y2 As Double, _
                ByRef x3 As Double, ByRef y3 As Double, _
                ByRef L3 As Double, ByRef sw As Short) As Short

        Dim Myu As Double
        Dim stat As Short
        Dim dx1, dy1 As Double
        Dim Min1X, Max1X As Double
        Dim Min1Y, Max1Y As Double


        '　線分１上で、点(x2,y2)を通る線分１に垂直な直線との交点(x3,y3)を求める
        dx1 = x1e - x1s
        dy1 = y1e - y1s
        Myu = ArcTan(dx1, dy1) + PAI / 2   '直線１の角度を直行する角度に変換
        ' A length of 0 makes LineToAngle treat the probe as an infinite line, but it still only
        ' accepts a crossing lying in direction Myu from (x2,y2).
        stat = LineToAngle(x1s, y1s, x1e, y1e, x2, y2, 0.0, Myu, x3, y3, 0)
        ' If the foot lies on the opposite side, if (x2,y2) is on the line itself, or if Myu is
        ' out of ArcTan's range, the ray test fails; the retry intersects infinite lines so the
        ' direction no longer matters.
        If stat = 0 Then stat = LineToLine(x1s, y1s, x1e, y1e, x2, y2, x2 + System.Math.Cos(Myu), y2 + System.Math.Sin(Myu), x3, y3, 1)
        ' L3 is computed from whatever x3 and y3 now hold, so it is only meaningful when a foot
        ' was found.
        L3 = System.Math.Sqrt((x2 - x3) * (x2 - x3) + (y2 - y3) * (y2 - y3))

        If sw = 0 Then        '交点が線分１内上にあるかを判断

            Min1X = fnMin(x1s, x1e)
            Max1X = fnMax(x1s, x1e)
            Min1Y = fnMin(y1s, y1e)
            Max1Y = fnMax(y1s, y1e)

            ' In finite mode the foot must fall inside segment 1's bounding box with 1e-5 slack,
            ' and this check alone then sets the result.
            If (x3 - Min1X) > -0.00001 And (Max1X - x3) > -0.00001 And _
               (y3 - Min1Y) > -0.00001 And (Max1Y - y3) > -0.00001 Then
                stat = -1
            Else
                stat = 0
            End If
        End If

        Perpendicular = stat
    End Function

    '*****************************************************
    '*  直線と指定角度をもった直線の交点を求める
    '*
    '*　引数 (Double)
    '*      x1s, y1s     -> 入力データ(線分1の始点X, Y座標）
    '*      x1e, y1e     -> 入力データ(線分1の終点X, Y座標）
    '*      x2s, y2s     -> 入力データ(線分2の始点X, Y座標）
    '*      L2        -> 入力データ(線分2の長さ、0のときは無限長)
    '*      Ang2      -> 入力データ(線分2の角度)
    '*      Xp, Yp    <-  交点座標
    '*　引数 (Short)
    '*      sw        -> LineToLineに渡す有限長指定（L2が0以外のとき）
    '*  functionの戻り値 (Short)
    '*                <- 0：交点なし
    '*                  -1：交点有り
    '*                   (Xp,Ypは、交点あり(-1)のとき有効）
    '*****************************************************
    Public Function LineToAngle( _
        ByVal x1s As Double, ByVal y1s As Double, _
        ByVal x1e As Double, ByVal y1e As Double, _
        ByVal x2s As Double, ByVal y2s As Double, _
        ByVal L2 As Double, ByVal Ang2 As Double, _
        ByRef Xp As Double, ByRef Yp As Double, ByRef sw As Short) As Short

        Dim stat As Short
        Dim x2e, y2e As Double
        Dim Rang2 As Double
        Dim dx32, dy32 As Double
        Dim sw0 As Short

        '線分２の終点を求める
        If L2 = 0 Then
            ' With L2 = 0 a unit-length second point only fixes the direction, and sw0 = 1 makes
            ' LineToLine treat both lines as infinite, whatever the caller passed in sw.
            x2e = x2s + System.Math.Cos(Ang2)
            y2e = y2s + System.Math.Sin(Ang2)
            sw0 = 1
        Else
            x2e = x2s + L2 * System.Math.Cos(Ang2)
            y2e = y2s + L2 * System.Math.Sin(Ang2)
            ' With a real length, the caller's sw decides whether both segments must actually
            ' contain the crossing.
            sw0 = sw
        End If

        stat = LineToLine(x1s, y1s, x1e, y1e, x2s, y2s, x2e, y2e, Xp, Yp, sw0)
        If stat = -1 Then
            dx32 = Xp - x2s
            dy32 = Yp - y2s
            ' The crossing is kept only if it lies in direction Ang2 from the start point, which
            ' turns the line into a ray. For example, a ray from (0,3) at 3*PAI/2 hits y = 0 at
            ' (0,0), while one at PAI/2 is rejected.
            Rang2 = ArcTan(dx32, dy32)

            ' Ang2 must be given in ArcTan's range from 0 up to 2*PAI; an equivalent angle such as
            ' -PAI/2 never matches 3*PAI/2 here. A crossing at the start point itself gives Rang2
            ' = 0, so it is accepted only when Ang2 is about 0.
            If System.Math.Abs(Rang2 - Ang2) > 0.0001 Then stat = 0
        End If

        LineToAngle = stat
    End Function
    '****************************************************
    'SUBROUTNE:copyTekkinTbl
    'DISCRIPSHON:
    'copy the tekkin tbl
    '****************************************************
    Public Sub copyTekkinTbl( _
                          ByRef src As T_TekkinTbl, _
                          ByRef dest As T_TekkinTbl)
        ' Copies twelve fields one by one into an existing dest; this routine touches no other
        ' member of dest.
        dest.Henkaflg = src.Henkaflg
        dest.HonJuryo = src.HonJuryo
        dest.Juryo = src.Juryo
        dest.TaniJuryo = src.TaniJuryo
        dest.TekAspect = src.TekAspect
        dest.TekiyouCODE = src.TekiyouCODE
        dest.TekkinBango = src.TekkinBango
        dest.TekkinKigou = src.TekkinKigou
        dest.TekkinHonsu = src.TekkinHonsu
        dest.TekkinKei = src.TekkinKei
        dest.TekkinTyou = src.TekkinTyou
        dest.TekkinNo = src.TekkinNo
    End Sub
    '****************************************************
    'SUBROUTNE:HelpSub
    'DISCRIPSHON:
    'display help
    '****************************************************
    Public Sub HelpSub(ByVal this As Object)

        ' The help file is looked up in the folder held in GlobalModule.UtlPath.
        Dim HelpFile As String = GlobalModule.UtlPath & "\DRAFT-MAN-UTY.chm"
        ' CType throws InvalidCastException when this is not a Control. The topic is opened by its
        ' fixed TopicId string.
        System.Windows.Forms.Help.ShowHelp(CType(this, System.Windows.Forms.Control), HelpFile, HelpNavigator.TopicId, _
                                           "21010")

    End Sub
End Module

''' <summary>
''' Hidden from COM clients. The members carry explicit values 0 to 3, so stored or compared
''' integers keep their meaning even if the members are reordered.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Enum E_SpreadNextDir
    Right = 0
    Left = 1
    Up = 2
    Down = 3

End Enum
