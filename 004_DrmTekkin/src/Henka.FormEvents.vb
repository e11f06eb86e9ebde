' Edits the table of length rows for the bar selected by TekBango in WkTekTbl, and saves, draws,
' prints or previews it. On load, the column settings come from ListD(2, n) and go into ItemGrid,
' and the entries of m_FileInc.HenkaTbl whose TekkinNo matches the bar's TekkinBango fill
' HenkaGrid. CreateHenkaData runs before OK, Print and Preview. It reloads the project file,
' writes the grid back into the matching entries, writes HENKADAT.WOK and saves. Enter and Tab
' move the cursor to the next unlocked cell. Closing the form deletes the temporary .WOK files,
' whichever button closed it.
Imports DrmTekkin.GlobalModule
Imports GrapeCity.Win.Editors
Imports FarPoint.Win
Imports System.Drawing.Printing
Imports System.Text.RegularExpressions
Imports DrmInterface
Imports System.ComponentModel.DefaultValueAttribute

Partial Public Class Henka
    Inherits System.Windows.Forms.Form

    Private Sub Combo_DropDown(ByVal sender As Object, ByVal e As FarPoint.Win.DropDownEventArgs) Handles Combo.DropDown
        ' While isEnterKey is set, the drop-down is cancelled and the cursor moves right instead.
        ' The flag is cleared so that the next drop-down opens normally.
        e.Cancel = isEnterKey
        If isEnterKey Then
            isEnterKey = False
            Call InputCommon.MoveSpreadNextCell(curSheet, E_SpreadNextDir.Right)
        End If
    End Sub
    ''' <summary>
    ''' Enter and Tab are marked handled so the editor does not act on them itself, and MoveNext
    ''' picks the next cell. The handler does nothing when no sheet is current.
    ''' </summary>
    Private Sub EditingControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        If IsNothing(curSheet) Then Exit Sub
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = Keys.Tab Then
            e.Handled = True
            Call MoveNext()
        End If
    End Sub

    ''' <summary>
    ''' Walks the sheet row by row, always moving at least one cell, until it reaches a cell that is
    ''' not locked. Past the last column it goes to column 0 of the next row, and past the last row
    ''' it goes back to row 0. For example, on a 2-row, 3-column sheet, active cell (1,2) moves to
    ''' (0,0).
    ''' </summary>
    Private Sub MoveNext()
        Dim col As Integer = curSheet.ActiveColumnIndex
        Dim row As Integer = curSheet.ActiveRowIndex
        Dim lastCol As Integer = curSheet.ColumnCount - 1
        Dim lastRow As Integer = curSheet.RowCount - 1
        Do
            If col = lastCol Then
                If row = lastRow Then
                    row = 0
                Else
                    row = row + 1
                End If
                col = 0
            Else
                col = col + 1
            End If
        Loop While curSheet.Cells(row, col).Locked

        ' UpdateTekFigure runs only when the row changes, and it runs before the active cell
        ' moves.
        If curSheet.ActiveRowIndex <> row Then
            UpdateTekFigure()
        End If
        curSheet.ActiveColumnIndex = col
        curSheet.ActiveRowIndex = row
    End Sub

    Private Sub UpdateTekFigure()

    End Sub

    Private Sub HenkaGrid_SelectionChanged(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles HenkaGrid.SelectionChanged
        Call UpdateTekFigure()
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKBtn.Click

        Dim i As Long, j As Long, k As Long, l As Integer
        Dim int_ok As Integer

        int_ok = MsgBox("変化筋表の内容を書き換えます．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "変化筋表の保存")
        If int_ok = vbNo Then
            Exit Sub
        End If

        Dim vec As CadVector
        ' CreateHenkaData fills l with the bar count, k with the average length, j with the
        ' longest length and i with the shortest, and saves the project file as it goes.
        Call CreateHenkaData(l, k, j, i)

        Dim color As System.Drawing.Color = FigPicture.BackColor
        Dim g As Graphics = FigPicture.CreateGraphics()
        Call DrawHenkaHyo(vec, 2, g, color)
        g.Dispose()
        Call ReplaceHenkaHyo(WkTekTbl(TekBango).TekkinBango)
        ' With bars in the table, the bar's row takes their average length, its masses computed as
        ' the main table computes them; HenkaButton_Click shows them once this closes.
        If l > 0 Then
            With WkTekTbl(TekBango)
                .TekkinTyou = k
                ' For example, a length of 1500 and a unit mass of 3.98 give 5.97 before rounding.
                ' Juryo then multiplies the rounded value by TekkinHonsu, and each step rounds
                ' with its own LKeta pair.
                .HonJuryo = Round(.TekkinTyou * .TaniJuryo / 1000.0, LKeta(2), LKeta(1))
                .Juryo = Round(.TekkinHonsu * .HonJuryo, LKeta(4), LKeta(3))
            End With
        End If
        ' Saved, as CreateHenkaData saves, so that its next reload keeps this table.
        DrmInterface.FileInc.FileSave(m_XmlFile, m_FileInc)
        Me.Close()

        ' The flag is cleared here, after Close has been requested, so that CancelButton_Click no
        ' longer warns about unsaved changes.
        bReqSavHen = False

    End Sub

    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        ' The confirmation appears only when bReqSavHen is set. Any answer other than OK keeps the
        ' form open.
        If bReqSavHen Then
            Dim int_ok = MsgBox("変更した変化筋データが保存されていませんが閉じますか?", MsgBoxStyle.OkCancel)
            If int_ok <> vbOK Then
                Exit Sub
            End If
        End If
        Me.Close()

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        Dim int_ok As Long

        ' Both checks need the maximum height to be strictly greater, so equal values are rejected
        ' too.
        If TextInp0.Value <= TextInp2.Value Then
            MsgBox("表の最大高さは項目行の高さより大きくしてください。")
            Exit Sub
        End If

        If TextInp0.Value <= TextInp1.Value Then
            MsgBox("表の最大高さは形状幅の高さより大きくしてください。")
            Exit Sub
        End If

        int_ok = MsgBox("変化筋表の設定値を保存します．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "設定値の保存")
        ' 6 is the Yes result of MsgBox. The column headers are refreshed only after the settings
        ' are stored and saved.
        If int_ok = 6 Then
            Call HenkaLogic.SetIniData03(Me)
            Call HenkaLogic.ListIniSave03(Me)
            Call UpdateItemTitle()
        End If

    End Sub

    Private Sub AddLengthGrid_DoubleClick(sender As Object, e As EventArgs) Handles AddLengthGrid.DoubleClick

    End Sub

    Private Sub FigPicture_DoubleClick(sender As Object, e As EventArgs) Handles FigPicture.DoubleClick
        Dim int_ok As Integer
        int_ok = MsgBox("変化筋形状図を初期化しますか．", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "形状図の初期化")
        ' Dir returns an empty string when the file is absent, so Kill runs only on a file that
        ' exists.
        If int_ok = vbYes Then
            HenkaFigWok.Clear()
            Dim fname As String = TmpPath + "HENKAFIG.WOK"
            If (Dir(fname) <> "") Then
                Kill(fname)
            End If
        End If
    End Sub

    Private Sub HenkaGrid_DoubleClick(sender As Object, e As EventArgs) Handles HenkaGrid.DoubleClick

    End Sub

    Private Sub ItemGrid_DoubleClick(sender As Object, e As EventArgs) Handles ItemGrid.DoubleClick

    End Sub

    Private Sub PrintButton_Click(sender As Object, e As EventArgs) Handles PrintButton.Click
        Dim i As Long, j As Long, k As Long, l As Integer
        Dim vec As CadVector

        ' The data is rebuilt and saved before drawing, so the printout reflects the current grid.
        Call CreateHenkaData(l, k, j, i)
        Dim color As System.Drawing.Color = FigPicture.BackColor
        Dim g As Graphics = FigPicture.CreateGraphics()
        Call DrawHenkaHyo(vec, 3, g, color)
        g.Dispose()
        ' PreView draws and prints through these, as after the preview button.
        HenkaH = Me
        PrevData = 2
        Dim PrevForm As New PreView(2)
        PrevForm.bPrint = True
        PrevForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
        PrevForm.ShowDialog()

    End Sub

    Private Sub PrintPreviewButton_Click(sender As Object, e As EventArgs) Handles PrintPreviewButton.Click
        Dim i As Long, j As Long, k As Long, l As Integer

        HenkaH = Me
        ' Unlike printing, the preview rebuilds the data without drawing into FigPicture first.
        Call CreateHenkaData(l, k, j, i)
        PrevData = 2
        Dim PrevForm As New PreView(2)
        PrevForm.bPrint = False
        PrevForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
        PrevForm.ShowDialog()
    End Sub
    Private Sub SortHenka(ByVal bAsc As Boolean)
        ' Rows are ordered by column 9, which holds the summed length that Henka_Load writes for
        ' each row. MyCompare decides how two values compare.
        HenkaGridSheet.SortRows(9, bAsc, False, New MyCompare())
    End Sub

    Private Sub SortAscButton_Click(sender As Object, e As EventArgs) Handles SortAscButton.Click
        ' 4 + 32 is YesNo plus Question, so only a No answer cancels the sort.
        Dim int_ok As Integer = MsgBox("変化筋表を鉄筋長の短い順に並べ変えます。", 4 + 32, "設定値の保存 ")

        If int_ok = vbNo Then
            Exit Sub
        End If
        Call SortHenka(False)
    End Sub

    Private Sub SortDescButton_Click(sender As Object, e As EventArgs) Handles SortDescButton.Click
        Dim int_ok As Integer = MsgBox("変化筋表を鉄筋長の長い順に並べ変えます。", 4 + 32, "設定値の保存 ")

        If int_ok = vbNo Then
            Exit Sub
        End If
        Call SortHenka(True)
    End Sub
    Private Sub HenkaGrid_Click(sender As Object, e As EventArgs) Handles HenkaGrid.Click
    End Sub

    Private Sub Henka_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub Henka_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim int_enab As Boolean
        Dim HP(3) As Integer

        Call HenkaLogic.ListIniRead03()
        Dim HenTbl As List(Of DrmInterface.FileInc.T_HenkaTbl) = m_FileInc.HenkaTbl
        Dim row As Integer
        Dim keyvalue As String
        Dim DigitR As Integer, wHsunm As Integer
        Dim Henku As Integer
        Dim keta As Integer
        Dim SumLength As Double
        Dim Kei As Integer

        Kei = WkTekTbl(TekBango).TekkinBango
        SumCol = 0
        Dim ListWidthValue As Single
        ListWidthValue = 0
        row = 1

        Do
            ' Reads up to 10 column settings, stopping at the first one with a width of zero or
            ' less.
            If ListD(2, row).HWIT <= 0 Then
                Exit Do
            End If

            ItemGridSheet.SetValue(row - 1, 0, Format(ListD(2, row).HWIT, "0.0"))
            If SumCol = 0 Then
                ' The widths are summed through the first column of item type 4 inclusive. For
                ' example, widths 10, 20 and 15 with type 4 on the second row give 30.0.
                ListWidthValue = ListWidthValue + ListD(2, row).HWIT
            End If
            ItemGridSheet.SetValue(row - 1, 1, ListD(2, row).HST1)
            ItemGridSheet.SetValue(row - 1, 2, ListD(2, row).HST2)
            ' Str puts a leading space before a non-negative number, and Mid from position 2 drops
            ' it. So 3 becomes " 3", then "3", then 3.
            ItemGridSheet.SetValue(row - 1, 3, Val(Mid(Str(ListD(2, row).HITM), 2)))
            ItemGridSheet.SetValue(row - 1, 4, Format(ListD(2, row).HMPR, "0.0"))
            If SumCol = 0 And ListD(2, row).HITM = 4 Then
                SumCol = row
            End If

            row = row + 1
            If row > 10 Then
                Exit Do
            End If
        Loop
        ListWidth.Text = Format(ListWidthValue, "0.0")
        ' ListH and LSFntH hold tenths, so a stored 150 shows as "15.0".
        TextInp0.Value = Format(ListH(2, 1) / 10, "0.0")
        TextInp1.Text = Format(ListH(2, 4) / 10, "0.0") 'Item Split.
        TextInp2.Text = Format(ListH(2, 2) / 10, "0.0") 'Item Height
        TextInp3.Text = Format(ListH(2, 3) / 10, "0.0")
        TextInp4.Text = Format(LSFntH(2, 1) / 10, "0.0")
        TextInp5.Text = Format(LSFntH(2, 2) / 10, "0.0")
        TextInp6.Text = Format(LSFntH(1, 3) / 10, "0.0")
        TextInp7.Text = Format(LSFntH(2, 4) / 10, "0.0")

        ' Each colour setting goes through the same leading-space trim, and the resulting text is
        ' converted to the combo index.
        ColCombo0.SelectedIndex = Mid(Str(LSCol(2, 1)), 2)
        ColCombo1.SelectedIndex = Mid(Str(LSCol(2, 2)), 2)
        ColCombo2.SelectedIndex = Mid(Str(LSCol(2, 3)), 2)
        ColCombo3.SelectedIndex = Mid(Str(LSCol(2, 4)), 2)
        ColCombo4.SelectedIndex = Mid(Str(LSCol(2, 5)), 2)
        ColCombo5.SelectedIndex = Mid(Str(LSCol(2, 6)), 2)
        ColCombo6.SelectedIndex = Mid(Str(LSCol(2, 7)), 2)
        Title.Text = ListTitle(2)

        ' WkTekTbl is refreshed before the bar's symbol and number are read from it.
        Call Tekkin.CopySheetToWkTbl()

        ' The prefix is the bar's trimmed symbol, its number and a hyphen. Each row's count is
        ' appended to it in column 0, and CreateHenkaData reads the count back with the pattern
        ' -(\d+).
        keyvalue = Trim(WkTekTbl(TekBango).TekkinKigou) & Format(WkTekTbl(TekBango).TekkinNo, "") & "-"

        DigitR = HenTbl.Count

        If HenkaGridSheet.RowCount > 0 Then
            ' The grid is emptied first so that reloading does not stack old rows under new ones.
            HenkaGridSheet.RemoveRows(0, HenkaGridSheet.RowCount)
        End If
        Henku = 0

        If DigitR > 0 Then
            For row = 1 To DigitR
                ' Only entries belonging to this bar are shown. Henku counts them and gives each
                ' one's grid row (Henku - 1).
                If Kei <> HenTbl(row - 1).TekkinNo Then
                    Continue For
                End If

                Henku = Henku + 1
                If HenkaGridSheet.RowCount < Henku Then
                    HenkaGridSheet.AddRows(Henku - 1, 1)
                End If
                SumLength = 0
                keta = CType(Format(HenTbl(row - 1).TekkinKOTEI, "0"), Integer)

                HenkaGridSheet.SetValue(Henku - 1, 0, keyvalue & Format(HenTbl(row - 1).TekkinHonsu, "0"))
                HenkaGridSheet.SetValue(Henku - 1, 1, Format(HenTbl(row - 1).TekkinKei, "0"))
                HenkaGridSheet.SetValue(Henku - 1, 2, Format(HenTbl(row - 1).TekkinKOTEI, "0"))

                ' Columns 3 to 7 receive lengths A to E, and column 9 receives their sum. For
                ' example, A=1000, B=500 and the rest 0 give 1500.
                wHsunm = Format(HenTbl(row - 1).TekkinTyouA, "")
                HenkaGridSheet.SetValue(Henku - 1, 3, wHsunm, "0")
                SumLength = SumLength + wHsunm
                wHsunm = Format(HenTbl(row - 1).TekkinTyouB, "")
                HenkaGridSheet.SetValue(Henku - 1, 4, wHsunm, "0")
                SumLength = SumLength + wHsunm
                wHsunm = Format(HenTbl(row - 1).TekkinTyouC, "")
                HenkaGridSheet.SetValue(Henku - 1, 5, wHsunm, "0")
                SumLength = SumLength + wHsunm
                wHsunm = Format(HenTbl(row - 1).TekkinTyouD, "")
                HenkaGridSheet.SetValue(Henku - 1, 6, wHsunm, "0")
                SumLength = SumLength + wHsunm
                wHsunm = Format(HenTbl(row - 1).TekkinTyouE, "")
                HenkaGridSheet.SetValue(Henku - 1, 7, wHsunm, "0")
                SumLength = SumLength + wHsunm

                HenkaGridSheet.SetValue(Henku - 1, 9, SumLength, "0")
            Next
        End If
        int_enab = True
        ' Print and Preview are enabled only when at least one row was loaded.
        If Henku = 0 Then
            int_enab = False
        End If
        PrintButton.Enabled = int_enab
        PrintPreviewButton.Enabled = int_enab
        UpdateHenkaFig()
        Call UpdateItemTitle()
    End Sub

    Private Sub UpdateItemTitle()        'ｽﾌﾟﾚｯﾄﾞ項目名更新
        Dim item0, item1 As String
        ' Labels header columns 0 to 10 from ListD(2, 1) to ListD(2, 11), with the two title parts
        ' joined by a line break.
        For col As Integer = 0 To 10
            item0 = ListD(2, col + 1).HST1
            item1 = ListD(2, col + 1).HST2

            HenkaGridSheet.SetColumnLabel(0, col, item0 & vbCrLf & item1)
        Next
    End Sub

    Private Sub Henka_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' 不要なファイルがのこる
        If (Dir(TmpPath + "HENKADAT.WOK") <> "") Then
            ' HENKADAT.WOK is written by CreateHenkaData, so it exists only while the form is
            ' open.
            Kill(TmpPath + "HENKADAT.WOK")
        End If
        If (Dir(TmpPath + "HENKAFIG.WOK") <> "") Then
            Kill(TmpPath + "HENKAFIG.WOK")
        End If
        If (Dir(TmpPath + "PASTEDAT.WOK") <> "") Then
            Kill(TmpPath + "PASTEDAT.WOK")
        End If
    End Sub

    ''' <summary>
    ''' Writes HENKADAT.WOK and the project table from the grid. HenVol and HenLeng return the
    ''' bar count and the average length, HenMax and HenMin the longest and shortest bar length.
    ''' </summary>
    Public Sub CreateHenkaData(ByRef HenVol As Short, ByRef HenLeng As Integer, ByRef HenMax As Integer, ByRef HenMin As Integer)
        ' Kei records, for each item type up to 4, the last column that holds that type.
        Dim Kei(4) As Short
        Dim col, row As Short
        Dim com As Short
        Dim fileNo As Short
        Dim ptn As Integer
        Dim Aveleng As Double
        Dim sumleng As Double
        Dim sumKei As Short
        Dim endRow As Short
        Dim colKANA As String
        Dim hensaki As List(Of DrmInterface.FileInc.T_HenkaTbl)
        Dim wHlineTwk As String
        Dim wHlineJy As String
        Dim wHoutyo As Integer
        Dim wHsunmxy As Short

        For col = 1 To LSCols
            If ListD(2, col).HITM <= 4 Then
                Kei(ListD(2, col).HITM) = col
            End If
        Next col

        ' Finds the first row whose first LSCols cells are all empty, and endRow becomes the
        ' number of rows before it. For example, with rows 1 to 3 filled and row 4 blank, endRow
        ' is 3. When no row is blank, all rows count, and an empty sheet gives 0.
        For endRow = 1 To HenkaGridSheet.RowCount
            com = endRow
            For col = 1 To LSCols
                If HenkaGridSheet.GetValue(endRow - 1, col - 1) <> "" Then
                    com = 0
                    Exit For
                End If
            Next col
            If com > 0 Then Exit For
        Next
        If com = 0 Then
            endRow = HenkaGridSheet.RowCount
        Else
            endRow = endRow - 1
        End If

        wHlineTwk = TmpPath & "HENKADAT.WOK"

        ' The project is reloaded so that entries of other bars come from the saved file and not
        ' from memory.
        DrmInterface.FileInc.FileLoad(m_XmlFile, m_FileInc)

        ' Only this bar's rows are rewritten by grid position; rows of other bars stay as they are.
        hensaki = m_FileInc.HenkaTbl.FindAll(Function(h) h.TekkinNo = WkTekTbl(TekBango).TekkinBango)
        sumleng = 0
        sumKei = 0
        fileNo = FreeFile()
        Try
            FileOpen(fileNo, wHlineTwk, OpenMode.Output)

            ' The file layout is: the column count and row count, one line per column setting, the
            ' bar's own record, one line per grid row, and finally the average line.
            WriteLine(fileNo, LSCols, endRow)
            For col = 1 To LSCols
                WriteLine(fileNo, ListD(2, col).HST1, ListD(2, col).HST2, ListD(2, col).HWIT, ListD(2, col).HITM)
            Next col
            Call Tekkin.CopySheetToWkTbl()
            WriteLine(fileNo, WkTekTbl(TekBango).TekkinBango, WkTekTbl(TekBango).TekkinKigou, WkTekTbl(TekBango).TekkinNo, WkTekTbl(TekBango).TekkinKei, WkTekTbl(TekBango).TekkinHonsu, WkTekTbl(TekBango).TekkinTyou)

            Dim m_regex As New Regex("-(\d+)")
            Dim m As System.Text.RegularExpressions.Match

            If endRow > 0 Then
                For row = 1 To endRow
                    ' Grid row n maps to the nth matching entry. Missing entries are appended with
                    ' this bar's number, and entries beyond endRow are left as they are.
                    If row > hensaki.Count Then
                        hensaki.Add(New DrmInterface.FileInc.T_HenkaTbl With {.TekkinNo = WkTekTbl(TekBango).TekkinBango})
                    End If
                    hensaki(row - 1).TekkinBango = row
                    ' The first hyphen followed by digits in column 0 gives the count. For
                    ' example, "…-12" yields 12. A mismatch with the stored count is only logged.
                    m = m_regex.Match(HenkaGridSheet.GetValue(row - 1, 0))
                    If m.Success Then
                        If hensaki(row - 1).TekkinHonsu <> CType(m.Groups(1).Value, Double) Then
                            Console.WriteLine("変化筋 行不一致" & row)
                        End If
                        hensaki(row - 1).TekkinHonsu = m.Groups(1).Value
                    End If
                    ' Columns 1 to 7 are first copied by fixed position. The loop below then
                    ' reassigns them from the columns typed by HITM, so the configured layout
                    ' wins.
                    hensaki(row - 1).TekkinKei = HenkaGridSheet.GetValue(row - 1, 1)
                    hensaki(row - 1).TekkinKOTEI = HenkaGridSheet.GetValue(row - 1, 2)
                    hensaki(row - 1).TekkinTyouA = HenkaGridSheet.GetValue(row - 1, 3)
                    hensaki(row - 1).TekkinTyouB = HenkaGridSheet.GetValue(row - 1, 4)
                    hensaki(row - 1).TekkinTyouC = HenkaGridSheet.GetValue(row - 1, 5)
                    hensaki(row - 1).TekkinTyouD = HenkaGridSheet.GetValue(row - 1, 6)
                    hensaki(row - 1).TekkinTyouE = HenkaGridSheet.GetValue(row - 1, 7)

                    '本数
                    wHoutyo = HenkaGridSheet.GetValue(row - 1, 9)
                    ' These defaults (the column 9 total and the stored count) apply when no
                    ' column of type 4 or type 3 exists.
                    wHsunmxy = hensaki(row - 1).TekkinHonsu

                    colKANA = ""
                    ' ptn counts the columns of other types in order and fills lengths A to E. A
                    ' sixth such column is still written to the line but is stored nowhere.
                    ptn = 0 '変長パターン
                    For col = 1 To LSCols
                        If col > 1 Then
                            colKANA = colKANA & ","
                        End If
                        Select Case ListD(2, col).HITM
                            Case 1
                                '本数を再計算
                                m = m_regex.Match(HenkaGridSheet.GetValue(row - 1, col - 1))
                                If m.Success Then
                                    hensaki(row - 1).TekkinHonsu = m.Groups(1).Value
                                End If
                                colKANA = colKANA & """" & RTrim(hensaki(row - 1).TekkinNo) & """"
                            Case 2
                                hensaki(row - 1).TekkinKei = HenkaGridSheet.GetValue(row - 1, col - 1)
                                colKANA = colKANA & hensaki(row - 1).TekkinKei
                            Case 3
                                wHsunmxy = HenkaGridSheet.GetValue(row - 1, col - 1)
                                ' sumKei accumulates only from type-3 columns, so without such a
                                ' column the average has no count to divide by.
                                sumKei = sumKei + wHsunmxy
                                hensaki(row - 1).TekkinKOTEI = wHsunmxy
                                colKANA = colKANA & wHsunmxy
                            Case 4
                                wHoutyo = HenkaGridSheet.GetValue(row - 1, col - 1)
                                colKANA = colKANA & wHoutyo
                            Case Else
                                ' Val turns non-numeric text into 0, and that text form is written
                                ' to the line.
                                wHlineJy = Val(HenkaGridSheet.GetValue(row - 1, col - 1))
                                colKANA = colKANA & Val(wHlineJy)
                                Select Case ptn
                                    Case 0
                                        hensaki(row - 1).TekkinTyouA = Val(wHlineJy)
                                    Case 1
                                        hensaki(row - 1).TekkinTyouB = Val(wHlineJy)
                                    Case 2
                                        hensaki(row - 1).TekkinTyouC = Val(wHlineJy)
                                    Case 3
                                        hensaki(row - 1).TekkinTyouD = Val(wHlineJy)
                                    Case 4
                                        hensaki(row - 1).TekkinTyouE = Val(wHlineJy)
                                End Select
                                ptn = ptn + 1
                        End Select
                    Next col
                    ' PrintLine writes the comma-joined text unquoted, except for the bar number,
                    ' which the type-1 case wraps in quotes itself.
                    PrintLine(fileNo, colKANA)

                    'sum
                    sumleng = sumleng + wHoutyo * wHsunmxy
                    If row = 1 Then
                        HenMax = wHoutyo
                        HenMin = wHoutyo
                    Else
                        If HenMax < wHoutyo Then
                            HenMax = wHoutyo
                        Else
                            ' After the first row HenMax is at least HenMin, so a value that
                            ' raises the maximum cannot also be a new minimum.
                            If HenMin > wHoutyo Then
                                HenMin = wHoutyo
                            End If
                        End If
                    End If
                Next row
            End If

            ' Adding 0.50001 and truncating rounds halves upward. For example, 9610 / 6 = 1601.67
            ' gives 1602.
            Aveleng = Fix(sumleng / sumKei + 0.50001) 'V1.1
            WriteLine(fileNo, "平均長", Aveleng, sumKei)
            HenVol = sumKei
            ' With a count of zero the Double division is not finite, so HenLeng is set only when
            ' counts were summed.
            If sumKei > 0 Then HenLeng = Aveleng

            ' OKButton_Click saves again after it updates the bar's masses.
            DrmInterface.FileInc.FileSave(m_XmlFile, m_FileInc)
        Finally
            ' The output file is closed even when writing throws. FreeFile always returns a number
            ' above zero.
            If fileNo > 0 Then
                FileClose(fileNo)
            End If
        End Try

    End Sub
End Class
