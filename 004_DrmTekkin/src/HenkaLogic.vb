' Loads and saves the 変化筋表 section of DRAFTMAN.INI, moves values from the Henka edit screen into
' the same shared settings, and draws the rebar shape figure for one rebar code. The settings live
' in shared arrays (ListD, ListH, LSFntH, LSCol, ListTitle) at first index 2, plus SumCol, LSCols
' and the KS* font values. The read and save routines use the same key names, and GetListHead
' splits the comma-joined column strings that the save routine builds. Drawing depends on
' GetHenkaHyoFig: it refills the shared HenkaFigWok list and returns the bounding box, and
' DrawHenkaHyoFig then scales and centres that box into the target frame.
Imports System.Text.RegularExpressions
Imports DrmInterface

Module HenkaLogic
    Const Base As Integer = 1
#Region "ListIniRead03 別帳票対応iniファイルの読込"
    '***************************************************************************
    '機能 : 変化筋表 別帳票対応iniファイルの読込を行う
    '
    '備考 : 
    '
    '***************************************************************************
    Public Sub ListIniRead03()

        Dim iniI As IniProfile

        iniI = New IniProfile()
        ' Reads the whole profile once; each getValue call below passes a default next to its key.
        Call IniProfile.FileLoad(UtlPath & "\" & "DRAFTMAN.INI", iniI)

        Dim I As Short
        Dim wkFntC4 As Object
        Dim Section, wkStr As String

        ' Cleared so that the loop can record the first column whose item type is 4.
        SumCol = 0

        Section = "変化筋表"
        ListTitle(2) = iniI.getValue(Section, "タイトル", "変化筋表")
        ' Val returns 0 for text that does not start with a number, so a malformed entry yields
        ' zero rather than an error.
        LSCols = Val(iniI.getValue(Section, "項目数", "10"))
        HenPar = Val(iniI.getValue(Section, "補正係数", "1"))
        SortOpt = Val(iniI.getValue(Section, "ソート方法", "0"))

        For I = 1 To 10

            Dim Target, Init As String

            ' The key suffix is the circled digit ① moved forward by I-1 character codes, so I=3
            ' gives the key 項目③.
            Target = "項目" & Chr(Asc("①") + I - 1)

            ' Default column strings have the form heading1,heading2,width,itemtype,magnification.
            ' Columns 1 to 3 and 10 are fixed. Columns 4 to 9 get a letter counted from ａ, so I=4
            ' gives ａ and I=9 gives ｆ.
            Select Case I
                Case 1
                    Init = "記号,,20,1,1"
                Case 2
                    Init = "径,,15,2,1"
                Case 3
                    Init = "本数,,15,3,1"

                Case 10
                    Init = "Ｌ,,20,4,1"
                Case Else

                    Init = Chr(Asc("ａ") + I - 4) & ",(mm),20,5,1"
            End Select

            wkStr = iniI.getValue(Section, Target, Init)
            ' Splits the stored or default string into the five fields of ListD(2, I).
            GetListHead(wkStr, ListD(2, I).HST1, ListD(2, I).HST2, ListD(2, I).HWIT, ListD(2, I).HITM, ListD(2, I).HMPR)

            ' With the defaults, only column 10 (Ｌ,,20,4,1) has type 4, so SumCol becomes 10
            ' unless an earlier column is configured as type 4.
            If SumCol = 0 And ListD(2, I).HITM = 4 Then SumCol = I
        Next I

        ListH(2, 1) = Val(iniI.getValue(Section, "最大高", 4000))
        ListH(2, 2) = Val(iniI.getValue(Section, "項目行高", 70))
        ListH(2, 3) = Val(iniI.getValue(Section, "数量行高", 50))
        ListH(2, 4) = Val(iniI.getValue(Section, "形状図欄", 500))

        LSFntH(2, 1) = Val(iniI.getValue(Section, "表タイトル文字", 50))
        LSFntH(2, 2) = Val(iniI.getValue(Section, "項目名文字", 30))
        ' The third font height and the second colour are not read from the file. They are forced
        ' to 0 here, and the save routine does not write them.
        LSFntH(2, 3) = 0
        LSFntH(2, 4) = Val(iniI.getValue(Section, "数量文字", 30))

        LSCol(2, 7) = Val(iniI.getValue(Section, "表タイトル文字色", 0))
        LSCol(2, 1) = Val(iniI.getValue(Section, "項目名文字色", 0))
        LSCol(2, 2) = 0
        LSCol(2, 3) = Val(iniI.getValue(Section, "数量文字色", 0)) '　番号の文字色
        LSCol(2, 4) = Val(iniI.getValue(Section, "表枠線色", 0))
        LSCol(2, 5) = Val(iniI.getValue(Section, "表罫線色", 0))
        LSCol(2, 6) = Val(iniI.getValue(Section, "鉄筋形状図色", 0))

        ' These values are assigned straight from getValue without Val, so any conversion follows
        ' the declared types of the KS* variables. The key 数量文字 is read here and also for
        ' LSFntH(2, 4), so both share one file value and differ only in their defaults.
        KSFntH1 = iniI.getValue(Section, "寸法値文字", 30)
        KSFntC1 = iniI.getValue(Section, "寸法値文字色", 0)
        KSFntH2 = iniI.getValue(Section, "分類文字", 30)
        KSFntC2 = iniI.getValue(Section, "分類文字色", 0)
        KSFntH3 = iniI.getValue(Section, "番号文字", 30)
        KSFntC3 = iniI.getValue(Section, "番号文字色", 0)
        KSFntH4 = iniI.getValue(Section, "数量文字", 20)
        wkFntC4 = iniI.getValue(Section, "数量文字色", 0)

        KSFonH1 = iniI.getValue(Section, "寸法値離れ", 5)
        KSFonH6 = iniI.getValue(Section, "数量文字離れ", 50)
        KSFonD2 = iniI.getValue(Section, "数量文字間隔", 50)
        KSFonD3 = iniI.getValue(Section, "記号円間隔", 50)
        KSFonD4 = iniI.getValue(Section, "数量記入位置", 40)
        KSDiam = iniI.getValue(Section, "記号円直径", 80)
    End Sub
#End Region
#Region "GetListHead 項目設定文字列の分解"
    '***************************************************************************
    '機能 :  項目設定文字列の分解
    '
    '戻り値 : なし
    '
    '備考 : 
    '
    '***************************************************************************
    Public Sub GetListHead(ByRef WkStr As String, ByRef HeadStr1 As String, ByRef HeadStr2 As String, _
        ByRef ColWidth As Single, ByRef ItemType As Short, ByRef MagPar As Single)

        ' Splits a string of up to five comma-separated fields. Fields that are missing or empty
        ' become "" or 0, but ItemType and MagPar are only assigned once the third comma exists.
        ' Without a third comma they keep whatever value the caller passed in.
        Dim P1, P2, P3, P4 As Short

        ' InStr returns 0 when no comma is found. A search starting just after a 0 restarts at
        ' position 1 and could find an earlier comma again, so each later position is only used
        ' after the branch above has checked that the earlier one is nonzero.
        P1 = InStr(1, WkStr, ",")
        P2 = InStr(P1 + 1, WkStr, ",")
        P3 = InStr(P2 + 1, WkStr, ",")
        P4 = InStr(P3 + 1, WkStr, ",")

        ' No comma at all: the whole string becomes heading1 and the width becomes 0.
        If P1 = 0 Then

            HeadStr1 = RTrim(WkStr)
            HeadStr2 = ""
            ColWidth = 0
        Else
            HeadStr1 = Left(WkStr, P1 - 1)
            If P2 = 0 Then
                HeadStr2 = RTrim(Mid(WkStr, P1 + 1))
                ColWidth = 0
            Else
                ' Two adjacent commas mean an empty second heading.
                If P2 - P1 = 1 Then
                    HeadStr2 = ""
                Else
                    HeadStr2 = RTrim(Mid(WkStr, P1 + 1, P2 - P1 - 1))
                End If
                If P3 = 0 Then
                    ' Only three fields: the width is everything after the second comma.
                    ColWidth = Val(Mid(WkStr, P2 + 1))
                    ItemType = 0
                    MagPar = 0
                Else
                    If P3 - P2 = 1 Then
                        ColWidth = 0
                    Else
                        ColWidth = Val(Mid(WkStr, P2 + 1, P3 - P2 - 1))
                    End If
                    If P4 = 0 Then
                        ' Trace of "径,,15,2,1": the commas are at positions 2, 3, 6 and 8. This
                        ' gives heading1 径, an empty heading2, width 15, item type 2 and
                        ' magnification 1.
                        ItemType = Val(Mid(WkStr, P3 + 1))
                        MagPar = 0
                    Else
                        If P4 - P3 = 1 Then
                            ItemType = 0
                        Else
                            ItemType = Val(Mid(WkStr, P3 + 1, P4 - P3 - 1))
                        End If
                        ' Everything after the fourth comma goes to Val, which stops at the first
                        ' non-numeric character. Any further commas therefore add nothing.
                        MagPar = Val(Mid(WkStr, P4 + 1))
                    End If
                End If
            End If
        End If

    End Sub
#End Region
#Region "ListIniSave03 別帳票対応iniファイルへの書込"
    '***************************************************************************
    '機能 : 変化筋表 別帳票対応iniファイルへの書込を行う
    '
    '引数 :
    '       Byval He As Henka
    '
    '備考 : 
    '
    '***************************************************************************
    Public Sub ListIniSave03(ByVal He As Henka)


        Dim I As Short
        Dim Section, KeyName, KeyWord As String
        Dim Dummy As IniProfile.T_Section

        Dim objI As IniProfile
        objI = New IniProfile()
        ' Loads the current file first, so the profile is saved back as a whole after only the
        ' keys below are overwritten.
        Call IniProfile.FileLoad(UtlPath & "\" & "DRAFTMAN.INI", objI)

        Section = "変化筋表"
        ' The section record is fetched, given its name and stored back before the values are set.
        ' The same step is repeated after all values are written and before saving.
        Dummy = objI.getSection(Section)


        Dummy.Section = Section
        objI.setSection(Section, Dummy)

        ' Concatenating with "" turns a Nothing title into an empty string.
        objI.setValue((Section), "タイトル", "" & ListTitle(2))
        ' Str puts a leading space before non-negative numbers; Val ignores that space when the
        ' value is read back.
        objI.setValue((Section), "項目数", Str(LSCols))
        objI.setValue((Section), "補正係数", Str(HenPar))
        objI.setValue((Section), "ソート方法", Str(SortOpt))

        For I = 1 To 10

            Dim Target, Init As String

            Target = "項目" & Chr(Asc("①") + I - 1)
            ' Rebuilds the five-field string that GetListHead parses. The default first column is
            ' written as 記号,,20.0,1,1.0.
            Init = ListD(2, I).HST1 & "," & ListD(2, I).HST2 & "," & Format(ListD(2, I).HWIT, "0.0") & "," & Format(ListD(2, I).HITM, "0") & "," & Format(ListD(2, I).HMPR, "0.0")
            objI.setValue(Section, Target, Init)

        Next I

        ' These keys match the ones read by ListIniRead03. The KS* values and the forced-zero
        ' entries are not written back.
        objI.setValue(Section, "最大高", Str(ListH(2, 1)))
        objI.setValue(Section, "項目行高", Str(ListH(2, 2)))
        objI.setValue(Section, "数量行高", Str(ListH(2, 3)))
        objI.setValue(Section, "形状図欄", Str(ListH(2, 4)))

        objI.setValue(Section, "表タイトル文字", Str(LSFntH(2, 1)))
        objI.setValue(Section, "項目名文字", Str(LSFntH(2, 2)))
        objI.setValue(Section, "数量文字", Str(LSFntH(2, 4)))


        objI.setValue(Section, "表タイトル文字色", Str(LSCol(2, 7)))
        objI.setValue(Section, "項目名文字色", Str(LSCol(2, 1)))
        objI.setValue(Section, "数量文字色", Str(LSCol(2, 3))) '　番号の文字色
        objI.setValue(Section, "表枠線色", Str(LSCol(2, 4)))
        objI.setValue(Section, "表罫線色", Str(LSCol(2, 5)))
        objI.setValue(Section, "鉄筋形状図色", Str(LSCol(2, 6)))

        Dummy.Section = Section
        objI.setSection(Section, Dummy)

        Call IniProfile.FileSave(UtlPath & "\" & "DRAFTMAN.INI", objI)


    End Sub
#End Region
#Region "CreateHenkaWork 変化筋表用作業ファイルの作成"
    '***************************************************************************
    '機能 : 鉄筋コードより変化筋情報を作業ファイルに作成する
    '
    '引数 :
    '       TekNum :  i-  Short;鉄筋コード
    '
    '備考 : 
    '
    '***************************************************************************
    Public Function CreateHenkaWork(ByRef TekNum As Short) As Short

        ' Replaces TempHenkaTbl on every call and copies in each HenkaTbl row whose TekkinBango
        ' equals TekNum. The function result starts at 0 and is incremented per copied row, so it
        ' returns the number of matches, which is 0 when none match.
        With m_FileInc.HenkaTbl
            TempHenkaTbl = New List(Of FileInc.T_HenkaTbl)
            Dim i As Int64 = 0
            While i < .Count
                If .Item(i).TekkinBango = TekNum Then
                    TempHenkaTbl.Add(.Item(i))
                    CreateHenkaWork += 1
                End If
                i += 1
            End While
        End With

    End Function
#End Region


#Region "drawArcs 円弧を描く"
    '***************************************************************************
    '機能 : 円弧を描く
    '
    '引数 : 
    '       Byval x - Double; 円弧中心座標
    '       Byval y - Double; 円弧中心座標
    '       Byval w - Integer; 円弧半径
    '       Byval h - Integer; 円弧半径
    '       Byval st - Integer; start
    '       Byval ed - Integer; end
    '
    '備考 : 
    '
    '***************************************************************************
    Private Sub drawarcs(ByRef sg As System.Drawing.Graphics, ByRef spen As System.Drawing.Pen, ByVal x As Double, ByVal y As Double, ByVal w As Integer, ByVal h As Integer, ByVal st As Integer, ByVal ed As Integer)

        ' Nothing is drawn unless both radii are positive. Angles arrive in degrees
        ' counter-clockwise from +x. Because GDI+ measures DrawArc angles clockwise on a y-down
        ' surface, the start angle is converted with 360 minus the angle.
        If w > 0 And h > 0 Then
            ' A wrapped arc is drawn the other way round, from the end angle with a positive
            ' sweep. For st=300 and ed=30, ed becomes 390, the start is -30 and the sweep is 90,
            ' which covers 300 through 360 to 30.
            If st > ed Then
                ed = ed + 360
                sg.DrawArc(spen, CSng(x - w), CSng(y - h), w * 2, h * 2, 360 - ed, ed - st)
            Else
                ' Non-wrapped arcs use a negative sweep, so st=0 and ed=360 give start 360 and
                ' sweep -360, a full circle.
                sg.DrawArc(spen, CSng(x - w), CSng(y - h), w * 2, h * 2, 360 - st, 0 - (ed - st))
            End If
        End If
    End Sub
#End Region

#Region "DrawHenkaHyoFig 変化筋表図形描画"
    '***************************************************************************
    '機能 : 変化筋表鉄筋形状図の描画を行う
    '
    '引数 :
    '       TekNum :  i-  Short;鉄筋コード
    '       DA :  i-  MinMax;説明文フレーム座標
    '       Prev :  i-  PrevParam;プレビュー描画パラメ－タ
    '
    '備考 : 
    '
    '***************************************************************************

    Public Sub DrawHenkaHyoFig(ByRef TekNum As Short, ByRef DA As MinMax, _
                    ByRef Prev As PrevParam, ByRef SCF As Short, ByRef PreView As Graphics, _
                    ByVal bkcolor As Color)
        Dim A, B, l, H As Double        '変換後座標
        Dim wk As FileInc.T_PrmDrwTbl3
        Dim express As Object
        Dim parm As Object
        Dim fow As Double
        Dim st As String

        '最大外枠の内側の枠座標値(m_policy)を取得する
        Dim CADsize As MinMax

        ' Refills HenkaFigWok with the entities to draw and sets CADsize to their extent.
        Call GetHenkaHyoFig(TekNum, CADsize)
        ' Only 90% of the frame width is used, which leaves a side margin; the full height is
        ' used.
        l = (DA.Xmax - DA.Xmin) * 0.9
        H = DA.Ymax - DA.Ymin
        If SCF = 4 Then
            PreView.Clear(bkcolor)
        End If
        'CADの図面の大きさについて拡大率(vsc)及び移動量(vmx,vmy)を求める()
        Dim cnt As Short
        Dim p1 As Pen

        Dim P, PC1, PC2 As CadVector
        Dim Pencolor As Color
        Dim CADPrev As PrevParam
        ' Mode 4 computes its own scale so that CADsize fits into l by H, and places the figure
        ' centre at the frame centre in frame coordinates. It gives up if the scale is 0. The
        ' other modes map the frame centre through Prev and reuse the preview scale Prev.PSC.
        If SCF = 4 Then

            CADPrev.PSC = CalcViewScale(CADsize, l, H)
            If CADPrev.PSC = 0 Then
                Exit Sub
            End If
            CADPrev.PDX = (CADsize.Xmax + CADsize.Xmin) / 2
            CADPrev.PDY = (CADsize.Ymax + CADsize.Ymin) / 2
            CADPrev.PVX = (DA.Xmax + DA.Xmin) / 2
            CADPrev.PVY = (DA.Ymax + DA.Ymin) / 2

        Else
            CADPrev.PDX = (CADsize.Xmax + CADsize.Xmin) / 2
            CADPrev.PDY = (CADsize.Ymax + CADsize.Ymin) / 2
            CADPrev.PVX = PrevPosX(Prev, (DA.Xmax + DA.Xmin) / 2)
            CADPrev.PVY = PrevPosY(Prev, (DA.Ymax + DA.Ymin) / 2)
            CADPrev.PSC = Prev.PSC
        End If
        If SCF = 4 Then
            PreView.Clear(bkcolor)
        End If

        cnt = 0
        ' One pen is reused for every entity. Its colour is set per entity, and its width is
        ' raised to 2 only for layer 11, pen 1 in modes 1 and 4. The width is reset to 1 after
        ' each such draw, so the next entity and print mode 3 start at width 1.
        p1 = New Pen(Color.White)
        p1.Width = 1.0
        Dim R As Double
        For Each wk In HenkaFigWok

            P.x = wk.Prm1
            P.y = wk.Prm2
            ' Layer 12 entities use color1; all other layers use color4.
            If wk.Layer = 12 Then
                Pencolor = color1
            Else
                Pencolor = color4
            End If
            p1.Color = Pencolor
            ' Entity codes are 11 line, 3 circle, 13 arc and 2 text. For lines, circles and arcs,
            ' SCF values other than 1, 3 and 4 draw nothing.
            Select Case wk.DataElm
                Case 11  '直線
                    PC2.x = wk.Prm3
                    PC2.y = wk.Prm4

                    Select Case SCF
                        Case 1  ' 1:選択された作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0

                            PreView.DrawLine(p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), PrevPosX(CADPrev, PC2.x), PrevPosY(CADPrev, PC2.y))
                            p1.Width = 1.0
                        Case 4  ' 選択以外の作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0

                            PreView.DrawLine(p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), PrevPosX(CADPrev, PC2.x), PrevPosY(CADPrev, PC2.y))
                            p1.Width = 1.0
                        Case 3  ' 印刷
                            PreView.DrawLine(p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), PrevPosX(CADPrev, PC2.x), PrevPosY(CADPrev, PC2.y))
                        Case Else
                    End Select

                Case 3  '円
                    ' The radius is multiplied by the view scale because drawarcs works in screen
                    ' units. The centre is mapped separately through PrevPosX and PrevPosY.
                    R = wk.Prm3 * CADPrev.PSC
                    Select Case SCF
                        Case 1  ' 選択された作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0
                            Call drawarcs(PreView, p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), R, R, 0, 360)
                            p1.Width = 1.0
                        Case 4  ' 選択以外の作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0
                            Call drawarcs(PreView, p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), R, R, 0, 360)
                            p1.Width = 1.0
                        Case 3  ' 印刷

                            Call drawarcs(PreView, p1, PrevPosX(CADPrev, P.x), PrevPosY(CADPrev, P.y), R, R, 0, 360)
                        Case Else
                    End Select


                Case 13  '円弧
                    ' Prm4 is the start angle and Prm5 the sweep, both in radians. The start is
                    ' moved into 0..2π and the end is wrapped once. For example, a start of -π/2
                    ' becomes 3π/2, and with a sweep of π the end 5π/2 becomes π/2. These become
                    ' 270 and 90 degrees, and drawarcs handles the wrap.
                    R = wk.Prm3 * CADPrev.PSC
                    B = wk.Prm4

                    If B < 0 Then B = B + PAI2

                    A = B + wk.Prm5
                    If A > PAI2 Then A = A - PAI2

                    Select Case SCF
                        Case 1  ' 選択された作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0
                            ' Unlike circles, arc centres are rounded to whole pixels with CInt
                            ' before drawing.
                            Call drawarcs(PreView, p1, CInt(PrevPosX(CADPrev, P.x)), CInt(PrevPosY(CADPrev, P.y)), R, R, B * 180 / PAI, A * 180 / PAI)
                            p1.Width = 1.0
                        Case 4  ' 選択以外の作表
                            If wk.Layer = 11 And wk.PenNo = 1 Then p1.Width = 2.0
                            Call drawarcs(PreView, p1, CInt(PrevPosX(CADPrev, P.x)), CInt(PrevPosY(CADPrev, P.y)), R, R, B * 180 / PAI, A * 180 / PAI)
                            p1.Width = 1.0
                        Case 3  ' 印刷

                            Call drawarcs(PreView, p1, CInt(PrevPosX(CADPrev, P.x)), CInt(PrevPosY(CADPrev, P.y)), R, R, B * 180 / PAI, A * 180 / PAI)
                        Case Else
                    End Select

                Case 2  '文字

                    fow = wk.Prm3
                    ' The text height comes from Prm4 times the record scale RecVol.Scl. Prm3 is
                    ' passed on unchanged as fow.
                    parm = wk.Prm4 * m_FileInc.RecVol.Scl
                    st = Trim(wk.MojiRETU)
                    If SCF = 1 Or SCF = 4 Or SCF = 3 Then
                        Call Tekkin.DrawFont(CADPrev, P, parm, fow, color0, st, SCF, PreView)
                    End If

            End Select

        Next
        ' The single shared pen is released once, after all entities are drawn.
        p1.Dispose()

    End Sub
    ''' <summary>
    ''' Copies sixteen fields from src to dst one by one, so each HenkaFigWok entry is filled from
    ''' the matching PrmDrwTbl record.
    ''' </summary>
    Private Sub copyPrmDrwTbl3(ByRef src As FileInc.T_PrmDrwTbl3, ByRef dst As FileInc.T_PrmDrwTbl3)
        dst.DataElm = src.DataElm
        dst.DrawParam = src.DrawParam
        dst.Group = src.Group
        dst.Layer = src.Layer
        dst.LineType = src.LineType
        dst.MojiRETU = src.MojiRETU
        dst.ObjName = src.ObjName
        dst.PenNo = src.PenNo
        dst.Prm1 = src.Prm1
        dst.Prm2 = src.Prm2
        dst.Prm3 = src.Prm3
        dst.Prm4 = src.Prm4
        dst.Prm5 = src.Prm5
        dst.SyuseiNo = src.SyuseiNo
        dst.TekkinBango = src.TekkinBango
        dst.TekkinNo = src.TekkinNo
    End Sub


#End Region

#Region "GetHenkaHyoFig 変化筋表図形情報取得"
    '***************************************************************************
    '機能 : 変化筋表の外枠の内側の枠座標値(m_policy)を取得する
    '
    '引数 :
    '       TekNum :  i-  Short;鉄筋コード
    '       FigArea :  o-  MinMax;図形の大きさ
    '
    '備考 : 
    '
    '***************************************************************************

    Public Sub GetHenkaHyoFig(ByRef TekNum As Short, ByRef FigArea As MinMax)
        Dim A, B, C As Double
        Dim wk As FileInc.T_PrmDrwTbl3
        Dim ObjName As Short
        Dim I, CNT As Short
        Dim x1, y1, x2, y2 As Object
        Dim regEx As Regex = New Regex("-(\d+)")
        Dim matchs As MatchCollection
        Dim m As Match

        ' ObjName is the 1-based position of the first KanriTbl row whose HenkTekinNo equals
        ' TekNum; a match at index 0 gives 1. PrmDrwTbl entities carry this number in their
        ' ObjName.
        ObjName = 0
        For I = 0 To m_FileInc.KanriTbl.Count - 1

            If m_FileInc.KanriTbl.Item(I).HenkTekinNo = TekNum Then
                ObjName = I + 1
                Exit For

            End If
        Next

        ' With no match, the routine returns without touching FigArea or HenkaFigWok.
        If ObjName = 0 Then
            Exit Sub
        End If
        CNT = 0


        HenkaFigWok.Clear()
        For Each wk In m_FileInc.PrmDrwTbl
            If ObjName = wk.ObjName Then
                ' Horizontal layer-13 lines (equal start and end y) set the vertical band. The
                ' first one seeds both Y limits at its height and seeds the X range from its
                ' endpoints.
                If (wk.Layer = 13) Then    '割付けの場合
                    If (wk.DataElm = 11) And (wk.Prm2 = wk.Prm4) Then     '直線のみを抜き取る(円・文字は除く）
                        If CNT = 0 Then
                            FigArea.Ymax = wk.Prm2
                            FigArea.Ymin = FigArea.Ymax
                            If wk.Prm1 < wk.Prm3 Then
                                FigArea.Xmin = wk.Prm3
                                FigArea.Xmax = wk.Prm1
                            Else
                                FigArea.Xmin = wk.Prm1
                                FigArea.Xmax = wk.Prm3
                            End If

                            CNT = -1
                        Else
                            ' A higher line moves the old top down to Ymin. A line inside the
                            ' band, or any line while the band is still flat, becomes the new
                            ' Ymin. For lines at y 100, 300 and 200, the band goes 100/100, then
                            ' 100/300, then 200/300.
                            If FigArea.Ymax < wk.Prm2 Then
                                FigArea.Ymin = FigArea.Ymax
                                FigArea.Ymax = wk.Prm2
                            ElseIf FigArea.Ymin = FigArea.Ymax Or (wk.Prm2 < FigArea.Ymax And wk.Prm2 > FigArea.Ymin) Then
                                FigArea.Ymin = wk.Prm2
                            End If
                        End If

                    End If

                Else
                    ' Layers other than 11, 12 and 13 are ignored.
                    If (wk.Layer = 11) Or (wk.Layer = 12) Then

                        If wk.DataElm = 2 Then
                            ' Text is kept only when it lies strictly inside the band as it stands
                            ' when the text record is reached, so the order of PrmDrwTbl decides
                            ' which texts pass. Text does not widen FigArea.
                            If wk.Prm2 < FigArea.Ymax And wk.Prm2 > FigArea.Ymin Then
                                Dim wks As New FileInc.T_PrmDrwTbl3
                                copyPrmDrwTbl3(wk, wks)
                                HenkaFigWok.Add(wks) '割付線の内側の文字(筋番)のみ
                            End If
                        Else
                            ' Every non-text entity on layers 11 and 12 is kept. Lines and circles
                            ' widen only the X range.
                            Dim wks As New FileInc.T_PrmDrwTbl3
                            copyPrmDrwTbl3(wk, wks)
                            HenkaFigWok.Add(wks) '背景以外
                            Select Case wk.DataElm

                                Case 11
                                    If wk.Prm1 < wk.Prm3 Then   '直線


                                        FigArea.Xmin = fnMin(FigArea.Xmin, wk.Prm1)
                                        FigArea.Xmax = fnMax(FigArea.Xmax, wk.Prm3)
                                    Else

                                        FigArea.Xmin = fnMin(FigArea.Xmin, wk.Prm3)
                                        FigArea.Xmax = fnMax(FigArea.Xmax, wk.Prm1)

                                    End If
                                Case 3  '円


                                    FigArea.Xmin = fnMin(FigArea.Xmin, wk.Prm1 - wk.Prm3)
                                    FigArea.Xmax = fnMax(FigArea.Xmax, wk.Prm1 + wk.Prm3)
                                Case 13  '円弧
                                    B = wk.Prm4
                                    If B < 0 Then
                                        B = B + PAI2
                                    End If
                                    A = B + wk.Prm5
                                    If A > PAI2 Then
                                        A = A - PAI2
                                    End If

                                    ' An arc's extreme on an axis direction is added when the test
                                    ' finds that direction between start B and end A. B greater
                                    ' than A means the arc wraps past angle 0, which contains +x.
                                    If B > A Then    '+x軸を含む
                                        FigArea.Xmax = fnMax(FigArea.Xmax, wk.Prm1 + wk.Prm3)    '円弧x軸最大値
                                    End If
                                    If B < PAI And (A > PAI Or A < B) Then    '-x軸を含む
                                        FigArea.Xmin = fnMin(FigArea.Xmin, wk.Prm1 - wk.Prm3)   '円弧x軸最小値
                                    End If
                                    If B < PAI / 2 And (A > PAI / 2 Or A < B) Then    '+y軸を含む
                                        FigArea.Ymax = fnMax(FigArea.Ymax, wk.Prm2 + wk.Prm3)     '円弧y軸最大値
                                    End If
                                    If B < PAI * (3 / 2) And (A > PAI * (3 / 2) Or A < B) Then    '-y軸を含む
                                        FigArea.Ymin = fnMin(FigArea.Ymin, wk.Prm2 - wk.Prm3)     '円弧y軸最小値
                                    End If

                                    ' The arc's start and end points are always included in the
                                    ' box as well.
                                    x1 = wk.Prm1 + wk.Prm3 * Math.Cos(B)     '円弧始点x
                                    y1 = wk.Prm2 + wk.Prm3 * Math.Sin(B)      '円弧始点y
                                    FigArea.Xmax = fnMax(FigArea.Xmax, x1)
                                    FigArea.Xmin = fnMin(FigArea.Xmin, x1)
                                    FigArea.Ymax = fnMax(FigArea.Ymax, y1)
                                    FigArea.Ymin = fnMin(FigArea.Ymin, y1)

                                    x1 = wk.Prm1 + wk.Prm3 * Math.Cos(A)     '円弧終点x
                                    y1 = wk.Prm2 + wk.Prm3 * Math.Sin(A)      '円弧終点y
                                    FigArea.Xmax = fnMax(FigArea.Xmax, x1)
                                    FigArea.Xmin = fnMin(FigArea.Xmin, x1)
                                    FigArea.Ymax = fnMax(FigArea.Ymax, y1)
                                    FigArea.Ymin = fnMin(FigArea.Ymin, y1)
                                Case Else
                            End Select
                        End If
                    End If

                End If
            End If
        Next
    End Sub
#End Region
#Region "SetIniData03 画面情報をレジストリ退避変数に転送する"
    '***************************************************************************
    '機能 : 画面情報をレジストリ退避変数に転送する
    '
    '備考 : 
    '
    '***************************************************************************
    Public Sub SetIniData03(ByVal He As Henka)

        Dim I As Integer

        SumCol = 0
        LSWidth = 0

        For I = 1 To 10
            ' Grid rows 0 to 9 map to columns 1 to 10. The grid columns are width, heading1,
            ' heading2, item type and magnification.
            ListD(2, I).HWIT = He.ItemGridSheet.GetValue(I - 1, 0)
            ListD(2, I).HST1 = RTrim(He.ItemGridSheet.GetValue(I - 1, 1))
            ListD(2, I).HST2 = RTrim(He.ItemGridSheet.GetValue(I - 1, 2))
            ListD(2, I).HITM = Val(He.ItemGridSheet.GetValue(I - 1, 3))
            ListD(2, I).HMPR = Val(He.ItemGridSheet.GetValue(I - 1, 4))
            ' Only the first LSCols columns count toward the total width and the type-4 search;
            ' later rows are stored but not counted.
            If I <= LSCols Then
                LSWidth = LSWidth + ListD(2, I).HWIT
                If SumCol = 0 And ListD(2, I).HITM = 4 Then SumCol = I
            End If
        Next I

        ' Screen values are scaled by 10 and truncated by Int, so 12.34 becomes 123. The second
        ' text box feeds ListH(2, 4), not ListH(2, 2).
        ListH(2, 1) = Int(Val(He.TextInp0.Text) * 10)
        ListH(2, 4) = Int(Val(He.TextInp1.Text) * 10)
        ListH(2, 2) = Int(Val(He.TextInp2.Text) * 10)
        ListH(2, 3) = Int(Val(He.TextInp3.Text) * 10)

        LSFntH(2, 1) = Int(Val(He.TextInp4.Text) * 10)
        LSFntH(2, 2) = Int(Val(He.TextInp5.Text) * 10)
        LSFntH(2, 3) = Int(Val(He.TextInp6.Text) * 10)
        LSFntH(2, 4) = Int(Val(He.TextInp7.Text) * 10)

        ' Colours are stored as combo indexes, and SelectedIndex is -1 when nothing is selected.
        LSCol(2, 1) = Val(He.ColCombo0.SelectedIndex)
        LSCol(2, 2) = Val(He.ColCombo1.SelectedIndex)
        LSCol(2, 3) = Val(He.ColCombo2.SelectedIndex)
        LSCol(2, 4) = Val(He.ColCombo3.SelectedIndex)
        LSCol(2, 5) = Val(He.ColCombo4.SelectedIndex)
        LSCol(2, 6) = Val(He.ColCombo5.SelectedIndex)
        ' The title colour is taken from the same combo as the item-name colour.
        LSCol(2, 7) = Val(He.ColCombo0.SelectedIndex)

        ListTitle(2) = RTrim(He.Title.Text)
        ' Shows the total width with one decimal; the default widths sum to 190.0 when all ten
        ' columns are counted.
        He.ListWidth.Text = Format(LSWidth, "0.0")
    End Sub
#End Region
End Module
