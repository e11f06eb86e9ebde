' Draws, stores and deletes the shape figure for the active row of a rebar weight table, and
' handles that table's sort, recalculation and settings-save buttons. The figure is held in shared
' state: DPN is the element count and DPT(1..DPN) holds the elements. CreateTekFigData fills that
' state from m_FileInc.TekiyouTbl, and ReadTekFigData fills it from a per-number work file named
' SMRYnnnn.WOK under TmpPath. WriteTekFigData saves the state to that file, and DrawTekFigure
' renders it into FigPicture.Image. DPT must therefore be filled before it is drawn or written.
Option Strict Off
Option Explicit On

Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports System.Data.OleDb
Imports GrapeCity.Win.Editors
Imports GsGridCommon

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scales the bounds from TekFigureArea to fit the picture and centres them on it. The Y axis
    ''' is flipped so it points up, and Y is also stretched by Aspect. FDT 1 is a line from
    ''' (FX1,FY1) to (FP1,FP2), FDT 2 is a full circle of radius FP1, and FDT 3 is an arc of radius
    ''' FP1 from angle FP2 to FP3 in radians.
    ''' </summary>
    Public Sub DrawTekFigure(ByVal Aspect As Double)
        '機能：インスタンスで指定したのＰｉｃｔｕｒｅＢｏｘに"摘要要素ＤＰＴ"の摘要図を描く
        Dim ShapeAspect As Double
        Dim Xtext As Double, Ytext As Double, picRatio As Double, CenterX As Double, CenterY As Double
        Dim PicHeight As Double, PicWidth As Double
        Dim sg As Graphics, spen As Pen
        Dim MMM As MinMax
        Dim i As Short
        '作画場所初期設定
        sg = Graphics.FromImage(FigPicture.Image)
        sg.Clear(Color.White)
        ' With no elements the picture stays plain white, and the Graphics is released before
        ' returning.
        If DPN = 0 Then
            sg.Dispose()
            Exit Sub
        End If

        ' The Xmin, Xmax, Ymin and Ymax read below are MMM's fields after this call.
        TekFigureArea(MMM)

        ' An Aspect of 0 is treated as 1 so that the height divisions below never divide by zero.
        If Aspect = 0 Then Aspect = 1
        If TekiCheck.Checked Then
            ' ListH(1,2) is ten times TextInp3 (see SetIniData01), so this ratio is TextInp3 over
            ' the width of column 8. For example, 8 and 40 give 0.2, which flattens the drawing
            ' area.
            ShapeAspect = ListH(1, 2) / (ListD(1, 8).HWIT * 10)
            PicWidth = FigPicture.Width * 0.7
            PicHeight = FigPicture.Height * 0.7 * ShapeAspect / Aspect
        Else
            ShapeAspect = 1
            PicWidth = FigPicture.Width * 0.8
            PicHeight = FigPicture.Height * 0.8 * ShapeAspect / Aspect
        End If

        ' A zero-width or zero-height extent uses only the other axis; otherwise the smaller ratio
        ' keeps the figure inside both limits. For example, a 280 by 224 area with extents of 100
        ' by 40 gives 2.8 and 5.6, so 2.8 is used.
        If (MMM.Xmax - MMM.Xmin = 0) Then
            picRatio = PicHeight / (MMM.Ymax - MMM.Ymin)
        ElseIf (MMM.Ymax - MMM.Ymin = 0) Then
            picRatio = PicWidth / (MMM.Xmax - MMM.Xmin)
        Else
            Dim ra1 As Double = PicWidth / (MMM.Xmax - MMM.Xmin)
            Dim ra2 As Double = PicHeight / (MMM.Ymax - MMM.Ymin)
            If ra1 < ra2 Then
                picRatio = ra1
            Else
                picRatio = ra2
            End If
        End If

        '図の中心を移動
        CenterX = (MMM.Xmax + MMM.Xmin) / 2
        ' Each point maps to Xtext + (X - CenterX) * picRatio and Ytext - (Y - CenterY) * picRatio
        ' * Aspect, which puts the bounds centre at the picture centre.
        CenterY = (MMM.Ymax + MMM.Ymin) / 2
        Xtext = FigPicture.Width / 2
        Ytext = FigPicture.Height / 2

        ' The pen's colour is replaced before any drawing. The optional frame uses 90% of the
        ' picture and ShapeAspect without dividing by Aspect.
        spen = New Pen(BackColor)
        If TekiCheck.Checked Then
            PicWidth = FigPicture.Width * 0.9
            PicHeight = FigPicture.Height * 0.9 * ShapeAspect
            spen.Width = 1
            spen.Color = color8
            sg.DrawRectangle(spen, New Rectangle(New Point(Xtext - PicWidth / 2, Ytext - PicHeight / 2), New Size(PicWidth, PicHeight)))
        End If

        spen.Width = 2
        For i = 1 To DPN
            '摘要の種類
            Select Case DPT(i).FDT
                Case 1
                    spen.Color = color4
                    sg.DrawLine(spen, CSng(Xtext + (DPT(i).FX1 - CenterX) * picRatio), CSng(Ytext - (DPT(i).FY1 - CenterY) * picRatio * Aspect), _
                     CSng(Xtext + (DPT(i).FP1 - CenterX) * picRatio), CSng(Ytext - (DPT(i).FP2 - CenterY) * picRatio * Aspect))
                Case 2
                    spen.Color = color4
                    ' A circle whose scaled radius is not positive is skipped.
                    If DPT(i).FP1 * picRatio > 0 Then
                        drawarcs(sg, spen, CInt(Xtext + (DPT(i).FX1 - CenterX) * picRatio), CInt(Ytext - (DPT(i).FY1 - CenterY) * picRatio * Aspect), _
                         DPT(i).FP1 * picRatio, DPT(i).FP1 * picRatio, 0, 360)
                    End If
                Case 3
                    spen.Color = color4
                    ' FP2 and FP3 are converted from radians to degrees; drawarcs receives them as
                    ' Integer, so they are rounded to whole degrees.
                    drawarcs(sg, spen, CInt(Xtext + (DPT(i).FX1 - CenterX) * picRatio), CInt(Ytext - (DPT(i).FY1 - CenterY) * picRatio * Aspect), _
                     DPT(i).FP1 * picRatio, DPT(i).FP1 * picRatio, DPT(i).FP2 * 180 / 3.14159265358979, DPT(i).FP3 * 180 / 3.14159265358979)
            End Select
        Next i
        spen.Dispose()
        sg.Dispose()
        FigPicture.Refresh()
    End Sub


    ''' <summary>
    ''' Takes x and y as the centre and w and h as radii, with counter-clockwise angles. GDI+
    ''' measures angles clockwise, so the start becomes 360 - st and the sweep is negated. For
    ''' example, st=30 and ed=90 gives a start of 330 and a sweep of -60.
    ''' </summary>
    Private Sub drawarcs(ByRef sg As Graphics, ByRef spen As Pen, ByVal x As Double, ByVal y As Double, ByVal w As Integer, ByVal h As Integer, ByVal st As Integer, ByVal ed As Integer)

        If w > 0 And h > 0 Then
            ' Handles an arc that crosses 0°. For example, st=300 and ed=60 makes ed 420, giving a
            ' start of -60 and a sweep of +120, which draws the same arc from the other end.
            If st > ed Then
                ed = ed + 360
                sg.DrawArc(spen, CSng(x - w), CSng(y - h), w * 2, h * 2, 360 - ed, ed - st)
            Else
                sg.DrawArc(spen, CSng(x - w), CSng(y - h), w * 2, h * 2, 360 - st, 0 - (ed - st))
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks for confirmation, naming WeightCombo's text, and calls WriteSdWeight only on Yes. The
    ''' refresh repaints the form once the dialog has closed.
    ''' </summary>
    Private Sub WeightSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WeightSave.Click
        '機能：設定された単位質量を登録
        Dim msg As String
        Dim YesNo As Integer
        msg = WeightCombo.Text
        YesNo = MsgBox(msg & "にデータを登録します．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "単位質量の登録")
        Me.Refresh()
        If YesNo = MsgBoxResult.Yes Then
            WriteSdWeight()
        End If
    End Sub
    Private Sub DecideButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecideButton.Click
        '機能：描画された摘要図形を記憶
        Dim yesno As Integer
        Dim TekNum As Integer
        yesno = MsgBox("表示されている摘要図形状ﾃﾞｰﾀを登録します．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "摘要形状図ﾃﾞｰﾀの決定")
        If yesno = MsgBoxResult.No Then Exit Sub

        ' CopySheetToWkTbl runs before the lookup so that WkTekTbl matches the grid when the
        ' active row's TekkinBango is read.
        SavFlg = 0
        CopySheetToWkTbl()
        '摘要図の記憶
        TekNum = WkTekTbl(TekkinGridSheet.ActiveRowIndex).TekkinBango
        ' The current DPT elements are written to that number's work file and then redrawn.
        WriteTekFigData(TekNum)
        DrawTekFigure(Aspect)
        bReqSavTei = False
    End Sub
    Private Sub DelButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelButton.Click
        '機能：登録された摘要図形を削除
        Dim yesno As Integer
        Dim TekNum As Integer
        Dim wFile As String
        Dim sg As Graphics = FigPicture.CreateGraphics
        '初期設定

        yesno = MsgBox("登録されている摘要図形状ﾃﾞｰﾀを削除します．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "摘要形状図ﾃﾞｰﾀの削除")
        If yesno = MsgBoxResult.No Then
            sg.Dispose()
            Exit Sub
        End If

        CopySheetToWkTbl()
        '摘要図の削除
        TekNum = WkTekTbl(TekkinGridSheet.ActiveRowIndex).TekkinBango
        ' Str puts a leading space before a non-negative number, and Mid removes it. Right pads
        ' the result to four digits, so 12 gives SMRY0012.WOK.
        wFile = TmpPath & "SMRY" & Strings.Right("0000" & Mid(Str(TekNum), 2), 4) & ".WOK"
        ' Only an existing file is deleted, and only then is the visible picture cleared to
        ' color8.
        If Dir(wFile) <> "" Then
            Kill(wFile)
            sg.Clear(color8)
        End If
        sg.Dispose()

    End Sub
    ''' <summary>
    ''' After each deletion Dir is called again with the pattern to restart the search. The loop
    ''' ends when Dir returns an empty string, so every SMRY????.WOK file in TmpPath is removed.
    ''' </summary>
    Private Sub DeleteWorkFile()
        '機能：作業用の形状データを消去する
        Dim WFile As String
        WFile = Dir(TmpPath & "SMRY" & "????" & ".WOK")
        While WFile <> ""
            Console.Write("Delete:" & WFile)
            Kill(TmpPath & WFile)
            WFile = Dir(TmpPath & "SMRY" & "????" & ".WOK")
        End While
    End Sub

    ''' <summary>
    ''' Writes the count on the first line and then one line per element with FDT, FX1, FY1, FP1,
    ''' FP2 and FP3. ReadTekFigData reads them back in the same order. Right keeps only the last
    ''' four digits of the number, so 12345 gives SMRY2345.WOK.
    ''' </summary>
    Public Sub WriteTekFigData(ByRef TekNum As Short)
        '機能：摘要データをWorkﾌｫﾙﾀﾞへ記録する
        Dim WFN As Short      'システムの空きファイル番号
        Dim wFile As String
        Dim i As Short

        '初期設定
        wFile = TmpPath & "SMRY" & Strings.Right("0000" & Trim(Str(TekNum)), 4) & ".WOK"
        WFN = FreeFile()
        FileOpen(WFN, wFile, OpenMode.Output)

        WriteLine(WFN, DPN)
        For i = 1 To DPN
            WriteLine(WFN, DPT(i).FDT, DPT(i).FX1, DPT(i).FY1, DPT(i).FP1, DPT(i).FP2, DPT(i).FP3)
        Next
        FileClose(WFN)

    End Sub
    Public Sub ReadTekFigData(ByRef TekNum As Short)
        '機能：摘要データをWorkﾌｫﾙﾀﾞから読み込み
        Dim WFN As Short      'システムの空きファイル番号
        Dim wFile As String
        Dim i As Short

        '初期設定
        wFile = TmpPath & "SMRY" & Strings.Right("0000" & Trim(Str(TekNum)), 4) & ".WOK"

        ' DPN is reset first so that a missing file leaves an empty figure, which DrawTekFigure
        ' shows as a blank white picture.
        DPN = 0
        If Dir(wFile) <> "" Then

            WFN = FreeFile()
            FileOpen(WFN, wFile, OpenMode.Input)
            '摘要図の記憶
            Input(WFN, DPN)
            For i = 1 To DPN
                Input(WFN, DPT(i).FDT)
                Input(WFN, DPT(i).FX1)
                Input(WFN, DPT(i).FY1)
                Input(WFN, DPT(i).FP1)
                Input(WFN, DPT(i).FP2)
                Input(WFN, DPT(i).FP3)
            Next
            FileClose(WFN)
        End If

    End Sub
    ''' <summary>
    ''' Builds a figure for each TekiyouCODE from adjacent table rows. A change of code writes the
    ''' previous group and starts a new one at DPN = 1. wTekiyouBango starts at 0, so a group is
    ''' written only when its code is greater than 0.
    ''' </summary>
    Private Sub CreateTekFigData()
        Dim bNotRead As Boolean
        Dim wTekiyouBango As Integer = 0

        For i As Integer = 0 To m_FileInc.TekiyouTbl.Count - 1
            bNotRead = False
            ' Skips degenerate rows: circles or arcs with zero radius, and lines whose end point
            ' equals their start.
            If (m_FileInc.TekiyouTbl(i).FDT = 2 Or m_FileInc.TekiyouTbl(i).FDT = 3) And m_FileInc.TekiyouTbl(i).FP1 = 0 Then
                bNotRead = True
            ElseIf m_FileInc.TekiyouTbl(i).FDT = 1 And m_FileInc.TekiyouTbl(i).FX1 = m_FileInc.TekiyouTbl(i).FP1 And m_FileInc.TekiyouTbl(i).FY1 = m_FileInc.TekiyouTbl(i).FP2 Then
                bNotRead = True
            End If

            If Not bNotRead Then
                If Not wTekiyouBango = m_FileInc.TekiyouTbl(i).TekiyouCODE Then
                    If wTekiyouBango > 0 Then
                        WriteTekFigData(wTekiyouBango)
                    End If
                    DPN = 1
                    wTekiyouBango = m_FileInc.TekiyouTbl(i).TekiyouCODE
                Else
                    DPN += 1
                End If
                DPT(DPN).FDT = m_FileInc.TekiyouTbl(i).FDT
                DPT(DPN).FX1 = m_FileInc.TekiyouTbl(i).FX1
                DPT(DPN).FY1 = m_FileInc.TekiyouTbl(i).FY1
                DPT(DPN).FP1 = m_FileInc.TekiyouTbl(i).FP1
                DPT(DPN).FP2 = m_FileInc.TekiyouTbl(i).FP2
                ' The table holds a start angle and a sweep, but DPT stores the end angle, wrapped
                ' once by 2π. For example, 5.0 + 2.0 = 7.0 becomes about 0.717; drawarcs then sees
                ' st > ed and takes its crossing-zero branch.
                DPT(DPN).FP3 = m_FileInc.TekiyouTbl(i).FP2 + m_FileInc.TekiyouTbl(i).FP3
                If DPT(DPN).FP3 > 6.28318530717958 Then
                    DPT(DPN).FP3 = DPT(DPN).FP3 - 6.28318530717958
                End If
            End If
        Next
        ' The group still being collected is written here, whenever a group has been started.
        If wTekiyouBango > 0 Then
            WriteTekFigData(wTekiyouBango)
        End If
    End Sub

    Private Sub SortButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SortButton.Click
        '機能：摘要番号順に並べ替え
        Dim yesno As Integer
        yesno = MsgBox("鉄筋記号順に並べ替えます．並べ替えのとき空白行は詰めません．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "表の並べ替え")
        If yesno = MsgBoxResult.No Then Exit Sub
        ' Input is blocked while TekkinGridSort runs, and the controls are restored afterwards.
        Cursor.Current = Cursors.WaitCursor    'カーソルを砂時計に
        SortButton.Enabled = False
        Me.Enabled = False
        TekkinGridSort()
        Me.Enabled = True
        SortButton.Enabled = True
        Cursor.Current = Cursors.Default    'カーソルを元に戻す
    End Sub

    Private Sub RecalcButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RecalcButton.Click
        Dim yesno As Integer
        yesno = MessageBox.Show("鉄筋質量表を再計算（桁丸め）します。よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If yesno = MsgBoxResult.No Then Exit Sub
        Cursor.Current = Cursors.WaitCursor    'カーソルを砂時計に
        SortButton.Enabled = False
        Me.Enabled = False
        ' The columns are recomputed in dependency order. Column 3 (length) is rounded by
        ' TekLenFlg, and column 5 is SDWeight for the size in column 2. Column 6 is length times
        ' column 5 divided by 1000, rounded with LKeta(2) and LKeta(1). Column 7 is column 4 times
        ' the new column 6, rounded with LKeta(4) and LKeta(3).
        For i As Integer = 0 To TekkinGridSheet.RowCount - 1
            TekkinGridSheet.Cells(i, 3).Value = TekRound(Val(TekkinGridSheet.Cells(i, 3).Value), TekLenFlg)
            TekkinGridSheet.Cells(i, 5).Value = SDWeight(CInt(TekkinGridSheet.Cells(i, 2).Value))
            TekkinGridSheet.Cells(i, 6).Value = Round(TekkinGridSheet.Cells(i, 3).Value * TekkinGridSheet.Cells(i, 5).Value / 1000.0, LKeta(2), LKeta(1))
            TekkinGridSheet.Cells(i, 7).Value = Round(TekkinGridSheet.Cells(i, 4).Value * TekkinGridSheet.Cells(i, 6).Value, LKeta(4), LKeta(3))
        Next
        Cursor.Current = Cursors.Default    'カーソルを元に戻す
        SortButton.Enabled = True
        Me.Enabled = True
    End Sub

    Private Function validateSetting() As Boolean
        ' TextInp2 and TextInp3 become ListH(1,1) and ListH(1,2), so the maximum table height must
        ' exceed the heading row height.
        If TextInp2.Value <= TextInp3.Value Then
            MsgBox("表の最大高さは項目行の高さより大きくしてください。")
            Return False
        End If
        Return True
    End Function

    Private Sub SaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveButton.Click
        Dim yesno As Integer
        If Not validateSetting() Then Exit Sub
        yesno = MessageBox.Show("鉄筋質量表の設定値を保存します。よろしいですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If yesno = MsgBoxResult.No Then Exit Sub
        ' The controls are copied into the settings before ListIniSave01 saves them and SetHeader
        ' uses the saved item names.
        SetIniData01()      '鉄筋表画面表示内容を退避
        ListIniSave01()     '鉄筋集計表画面表示内容を保存
        SetHeader()         '列見出しも保存した項目名に
    End Sub

    ''' <summary>
    ''' Copies the settings controls into shared variables. Heights and font sizes are stored times
    ''' 10, so 4.5 becomes 45.
    ''' </summary>
    Private Sub SetIniData01()
        '機能：初期設定データを更新する関数
        Dim i As Integer, ListWT As Single
        Dim CbBuf() As ComboBox
        Dim NumBuf() As GcNumber
        ListWT = 0

        '寸法表示オプション
        GetRadio(TekLenFlg, LengOpts)
        NumBuf = {TextInp0, TextInp1, TextInp2, TextInp3, TextInp4, TextInp5, TextInp6, TextInp7, TextInp8, TextInp9, TextInp10}

        '桁オプション－
        LKeta(1) = NumBuf(0).Value
        GetRadio(LKeta(2), Keta1Opts)
        ' When KetaCheck is checked, LKeta(3) is fixed at 4 instead of taking TextInp1's value.
        If KetaCheck.Checked Then
            LKeta(3) = 4
        Else
            LKeta(3) = NumBuf(1).Value
        End If
        GetRadio(LKeta(4), Keta2Opts)
        '項目名と行高と最大列数
        For i = 1 To 8
            ' Grid rows 0 to 7 map to ListD(1,1) to ListD(1,8); their widths are also summed into
            ' ListWT.
            ListD(1, i).HWIT = Val(ItemGridSheet.Cells(i - 1, 0).Value)    ' 列幅
            ListD(1, i).HST1 = RTrim(ItemGridSheet.Cells(i - 1, 1).Value)
            ListD(1, i).HST2 = RTrim(ItemGridSheet.Cells(i - 1, 2).Value)
            ListWT += ListD(1, i).HWIT
        Next
        ListH(1, 1) = NumBuf(2).Value * 10
        ListH(1, 2) = NumBuf(3).Value * 10
        ListH(1, 3) = NumBuf(4).Value * 10
        ListN1 = NumBuf(5).Value
        ListN2 = NumBuf(6).Value
        ' ListWT is the sum of the column widths, as LoadSettingGrid shows it.
        ListWidth.Text = Format(ListWT, "0.0")
        LSFntH(1, 1) = NumBuf(7).Value * 10
        LSFntH(1, 2) = NumBuf(8).Value * 10
        LSFntH(1, 3) = NumBuf(9).Value * 10
        LSFntH(1, 4) = NumBuf(10).Value * 10
        CbBuf = {ColCombo0, ColCombo1, ColCombo2, ColCombo3, ColCombo4, ColCombo5, ColCombo6}
        ' ColCombo0 to ColCombo6 map to LSCol(1,1) to LSCol(1,7), and a combo with nothing
        ' selected gives -1.
        For i = 1 To 7
            LSCol(1, i) = CbBuf(i - 1).SelectedIndex
        Next
        ListTitle(1) = RTrim(Title.Text)

    End Sub

End Class
