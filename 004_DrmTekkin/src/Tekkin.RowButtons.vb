' Handles the row-editing buttons, the per-diameter weight grid and printing for the rebar sheet.
' Each row button calls EditButtons with an index. Indexes 0 to 2 go to GridReset, which deletes,
' inserts or blanks the selected rows after asking the user. Index 3 saves the selected rows to
' clip.xml under TmpPath, and index 4 reads that file back into the selected rows. Preview and
' print both copy the sheet into WkTekTbl, fill m_FileInc.TekkinTbl from it and run
' CreateTekkinData, which writes the report text file, before opening PreView. Yukoketa formats
' each weight with the digit count CreateTekkinData picks.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.Model
Imports FarPoint.Win
Imports System.IO
Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' KeyCode uses the Windows key codes for Delete (46), Insert (45) and Home (36), which here
    ''' mean delete, insert blank rows and clear. The range runs from the upper to the lower of
    ''' AnchorRow and LeadRow, whichever way the rows were selected.
    ''' </summary>
    Public Sub GridReset(ByRef GridName As FarPoint.Win.Spread.SheetView, ByVal GridType As Integer, ByVal Index As Integer, _
ByRef GridDisp As Short, ByRef KeyCode As Short, ByRef Shift As Short)
        Dim ClipData As New ClipBoard
        Dim File As String
        Dim i, j As Short
        Dim ii As Short
        Dim col, AppActive As Short
        Dim ActRow1, ActRow2 As Short
        Dim Start1, End1 As Short
        Dim ButtonY As Short
        Dim RowFlg() As Short

        Start1 = GridName.ActiveRowIndex
        End1 = Start1
        Start1 = Math.Min(GridName.Models.Selection.AnchorRow, GridName.Models.Selection.LeadRow)
        End1 = Math.Max(GridName.Models.Selection.AnchorRow, GridName.Models.Selection.LeadRow)

        File = TmpPath & "clip" & ".xml"
        ClipBoard.FileLoad(File, ClipData)

        ii = End1 - Start1 + 1

        AppActive = GridName.RowCount
        col = GridName.ColumnCount
        ReDim RowFlg(AppActive)

        ' Answering No in any branch leaves the sheet as it was. A key code other than the three
        ' handled changes nothing.
        If KeyCode = 46 Then

            ButtonY = MsgBox("指定された行範囲を削除します．", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "表の列削除")
            If ButtonY = MsgBoxResult.No Then Exit Sub
            ' The count is the size of the selection. For example, rows 3 to 5 give 5 - 3 + 1 = 3
            ' rows.
            GridName.RemoveRows(Start1, End1 - Start1 + 1)
        ElseIf KeyCode = 45 Then
            ButtonY = MsgBox("指定された行範囲に空白行を挿入します．", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "表の列挿入")
            If ButtonY = MsgBoxResult.No Then Exit Sub
            GridName.AddRows(Start1, End1 - Start1 + 1)
        ElseIf KeyCode = 36 Then
            ButtonY = MsgBox("指定された行範囲のデータを消去します．", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "表のデータ消去")
            If ButtonY = MsgBoxResult.No Then Exit Sub
            ' Clearing removes the rows and adds the same number of blank rows at the same index,
            ' so the row count and the rows below keep their places.
            GridName.RemoveRows(Start1, End1 - Start1 + 1)
            GridName.AddRows(Start1, End1 - Start1 + 1)
        End If
    End Sub
    ''' <summary>
    ''' Index picks the action: 0 delete, 1 insert, 2 clear, 3 copy, 4 paste. GridCtrl = 1 reads the
    ''' sheet's own column count into T_TekkinLine records. Any other value uses LSCols columns and
    ''' T_HenkaLine records.
    ''' </summary>
    Public Sub EditButtons(ByVal Hyo As FarPoint.Win.Spread.SheetView, ByVal GridCtrl As Integer, ByVal Index As Integer, ByVal eventSender As Object, ByVal eventArgs As System.EventArgs)
        Dim bRtn As Integer
        Dim i, j As Short
        Dim ii As Short
        Dim col, AppActive As Short
        Dim ActRow1, ActRow2 As Short
        Dim Start1, End1, Start2, End2 As Short
        Dim ButtonY As Short
        Dim st As String
        Dim ClipData As ClipBoard
        Dim Value As String = ""
        Dim File As String
        Dim HenkaLine As ClipBoard.T_HenkaLine
        Dim TekkinLine As ClipBoard.T_TekkinLine
        Dim ClipData2 As ClipBoard
        Dim cnt1, cnt2 As Integer
        Dim GridDisp As Short
        Dim Shift As Short
        Dim KeyCode As Short

        File = TmpPath & "clip" & ".xml"

        Select Case Index
            Case 0
                ' Key code 46 makes GridReset take its delete branch. The next two calls pass 45
                ' for insert and 36 for clear.
                GridReset(Hyo, GridCtrl, Index, 14, 46, 1)
            Case 1
                GridReset(Hyo, GridCtrl, Index, 14, 45, 1)
            Case 2
                GridReset(Hyo, GridCtrl, Index, 14, 36, 1)
            Case 3
                ' A new ClipBoard object means the saved file holds only the rows selected now.
                ClipData = New ClipBoard
                If GridCtrl = 1 Then
                    col = Hyo.ColumnCount
                    Start1 = Hyo.ActiveRowIndex
                    End1 = Start1
                    Start1 = Math.Min(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    End1 = Math.Max(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    For i = Start1 To End1
                        TekkinLine = New ClipBoard.T_TekkinLine
                        For j = 1 To col
                            ' Lines is indexed from 1 while sheet columns start at 0. CStr also takes
                            ' the text of the mark column.
                            TekkinLine.Lines(j) = Trim$(CStr(Hyo.GetValue(i, j - 1)))
                        Next j
                        ClipData.TekkinClip.Add(TekkinLine)
                    Next i
                Else

                    Start1 = Hyo.ActiveRowIndex
                    End1 = Start1
                    Start1 = Math.Min(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    End1 = Math.Max(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    For i = Start1 To End1
                        HenkaLine = New ClipBoard.T_HenkaLine
                        For j = 1 To LSCols
                            HenkaLine.Lines(j) = Trim$(CStr(Hyo.GetValue(i, j - 1)))
                        Next j
                        ClipData.HenkaClip.Add(HenkaLine)
                    Next i

                End If
                ' Case 4 loads from this same path, so copy and paste exchange rows through this
                ' file and not through the system clipboard.
                ClipBoard.FileSave(File, ClipData)
            Case 4
                ClipData2 = New ClipBoard
                ClipBoard.FileLoad(File, ClipData2)
                If GridCtrl = 1 Then
                    col = Hyo.ColumnCount
                    Start1 = Hyo.ActiveRowIndex
                    End1 = Start1
                    Start1 = Math.Min(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    End1 = Math.Max(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    cnt1 = 0
                    ' Paste walks the selection and the copied rows together. If 3 rows were
                    ' copied and 5 are selected, the first 3 are filled and the last 2 are left
                    ' alone. If more rows were copied than are selected, the extra rows are not
                    ' used.
                    For i = Start1 To End1
                        If cnt1 >= ClipData2.TekkinClip.Count Then
                            Exit For
                        End If
                        For j = 1 To col
                            st = ClipData2.TekkinClip(cnt1).Lines(j)
                            ' Only the first ten columns are written, because the Select has no
                            ' Case Else.
                            Select Case j
                                Case 1
                                    ' Val turns the copied text into a number, so "12.5" gives
                                    ' 12.5 and an empty cell gives 0.
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 2
                                    ' The mark column takes the whole text, mark and number ("A12").
                                    Hyo.SetValue(i, j - 1, st)
                                Case 3
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 4
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 5
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 6
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 7
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 8
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 9
                                    Hyo.SetValue(i, j - 1, Val(st))
                                Case 10
                                    Hyo.SetValue(i, j - 1, Val(st))

                            End Select
                        Next j
                        cnt1 = cnt1 + 1
                    Next i
                Else
                    Start1 = Hyo.ActiveRowIndex
                    End1 = Start1
                    Start1 = Math.Min(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    End1 = Math.Max(Hyo.Models.Selection.AnchorRow, Hyo.Models.Selection.LeadRow)
                    ' The second grid uses its own counter but follows the same rule: it stops
                    ' when the selection or the copied rows run out.
                    cnt2 = 0
                    For i = Start1 To End1
                        If cnt2 >= ClipData2.HenkaClip.Count Then
                            Exit For
                        End If
                        For j = 1 To LSCols
                            ' An empty copied cell stays empty: "" is no number for the length columns.
                            Value = ClipData2.HenkaClip(cnt2).Lines(j)
                            Hyo.SetValue(i, j - 1, IIf(Value = "", Nothing, Value))
                        Next j
                        cnt2 = cnt2 + 1
                    Next i
                End If
        End Select
        Cursor.Current = Cursors.Default

    End Sub

    Private Sub DeleteRowButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles DeleteRowButton.Click
        EditButtons(TekkinGridSheet, 1, 0, eventSender, eventArgs)
        ' The select-row button is clicked after every edit, even when the user answered No and
        ' nothing changed.
        SelectRowButton.PerformClick()
    End Sub

    Private Sub InsertRowButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles InsertRowButton.Click
        EditButtons(TekkinGridSheet, 1, 1, eventSender, eventArgs)
        SelectRowButton.PerformClick()
    End Sub

    Private Sub ClearRowButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ClearRowButton.Click
        EditButtons(TekkinGridSheet, 1, 2, eventSender, eventArgs)
        SelectRowButton.PerformClick()
    End Sub

    Private Sub CopyRowButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles CopyRowButton.Click
        EditButtons(TekkinGridSheet, 1, 3, eventSender, eventArgs)
        SelectRowButton.PerformClick()
    End Sub

    Private Sub PasteRowButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PasteRowButton.Click
        EditButtons(TekkinGridSheet, 1, 4, eventSender, eventArgs)
        SelectRowButton.PerformClick()
    End Sub
    ''' <summary>
    ''' Clicking the weight grid totals the rebar weight for each diameter and writes the totals
    ''' into its second column.
    ''' </summary>
    Private Sub WeightGrid_CellClick(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles WeightGrid.CellClick

        Dim weight(51) As Double
        Dim Tekkinkei As Integer
        Dim TekkinJury As Double
        Dim i As Integer
        Dim RowNo As Integer


        ' Reloads WkTekTbl from the sheet first, so the totals include edits that have not been
        ' saved.
        CopySheetToWkTbl()

        For i = 1 To 51
            weight(i) = 0
        Next

        For i = 1 To WkTekTbl.Count
            ' Only rows numbered 1 to 8999 are counted, the same range CreateTekkinData treats as
            ' data rows.
            If WkTekTbl(i - 1).TekkinBango > 0 And WkTekTbl(i - 1).TekkinBango < 9000 Then
                Tekkinkei = WkTekTbl(i - 1).TekkinKei
                TekkinJury = WkTekTbl(i - 1).Juryo
                ' The array runs from 0 to 51, so diameters above 51 are skipped.
                If Tekkinkei <= 51 Then
                    weight(Tekkinkei) = weight(Tekkinkei) + TekkinJury
                End If
            End If
        Next

        ' Grid rows stand for the diameters with SDWeight(i) > 0, in ascending order. If only 10,
        ' 13 and 16 are positive, the total for 13 goes to row 1.
        RowNo = 0
        For i = 1 To 51
            If SDWeight(i) > 0 Then
                RowNo = RowNo + 1
                WeightGridSheet.SetValue(RowNo - 1, 1, Format((weight(i)), "0.000"))
            End If
        Next
    End Sub
    Private Sub PrintPreviewButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintPreviewButton.Click
        Dim PreViewForm As PreView

        Dim TekkinData As List(Of DrmInterface.FileInc.T_TekkinTbl)
        Dim TekkinDataOne As DrmInterface.FileInc.T_TekkinTbl

        Dim cnt, i As Integer
        TekkinH = Me
        CopySheetToWkTbl()

        ' Counts the first unbroken run of rows with TekkinNo > 0. Numbers 4, 5, 6, 0, 7 give cnt
        ' = 3, and the 7 after the gap is not counted.
        cnt = 0
        For i = 1 To WkTekTbl.Count
            If WkTekTbl(i - 1).TekkinNo > 0 Then
                cnt = cnt + 1
            ElseIf cnt > 0 Then
                Exit For
            End If
        Next

        ' TekkinData refers to the same list as m_FileInc.TekkinTbl, so the Clear and Add calls
        ' below change the table that CreateTekkinData reads.
        TekkinData = m_FileInc.TekkinTbl
        TekkinData.Clear()

        ' Adds cnt + 1 blank entries. The loop below fills only the first cnt, so the last entry
        ' stays blank.
        For i = 0 To cnt
            TekkinDataOne = New DrmInterface.FileInc.T_TekkinTbl
            TekkinData.Add(TekkinDataOne)
        Next

        For i = 0 To cnt - 1
            TekkinData(i) = WkTekTbl(i)
        Next


        ' Must run after the table is filled, because it builds the report file from
        ' m_FileInc.TekkinTbl.
        CreateTekkinData()
        PrevData = 1

        PreViewForm = New PreView(1)
        PreViewForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
        ' The print button opens the same form with bPrint set to True.
        PreViewForm.bPrint = False
        PreViewForm.ShowDialog()
    End Sub
    Private Sub PrintButton_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles PrintButton.Click
        Dim CadData As CadVector
        Dim g As Graphics
        Dim BackColor As Color
        Dim PreViewForm As PreView
        Dim TekkinData As List(Of DrmInterface.FileInc.T_TekkinTbl)
        Dim TekkinDataOne As DrmInterface.FileInc.T_TekkinTbl
        Dim i, cnt As Integer
        ' Fills the table and builds the report exactly as the preview button does, then draws and
        ' prints.
        CopySheetToWkTbl()

        cnt = 0
        For i = 1 To WkTekTbl.Count
            If WkTekTbl(i - 1).TekkinNo > 0 Then
                cnt = cnt + 1
            ElseIf cnt > 0 Then
                Exit For
            End If
        Next

        TekkinData = m_FileInc.TekkinTbl
        TekkinData.Clear()

        For i = 0 To cnt
            TekkinDataOne = New DrmInterface.FileInc.T_TekkinTbl
            TekkinData.Add(TekkinDataOne)
        Next

        For i = 0 To cnt - 1
            TekkinData(i) = WkTekTbl(i)
        Next

        CreateTekkinData()

        g = FigPicture.CreateGraphics()
        BackColor = FigPicture.BackColor
        DrawTekkinHyo(CadData, 3, g, BackColor)
        ' The Graphics comes from CreateGraphics, so it is disposed here once drawing is done.
        g.Dispose()

        ' PreView draws and prints through these, as after the preview button.
        TekkinH = Me
        PrevData = 1
        PreViewForm = New PreView(1)
        PreViewForm.bPrint = True
        PreViewForm.WindowState = System.Windows.Forms.FormWindowState.Maximized
        PreViewForm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Returns WkWeight as text with decimals chosen by LKeta(3). 0, 1 and 2 give that many
    ''' decimals, and other values give three. With 4, the value's size decides: 100 or more gives
    ''' none, 10 or more gives one, 1 or more gives two, and smaller values give three. WKeta is the
    ''' digit count CreateTekkinData picks. When WKeta is -1, trailing spaces keep the units digit
    ''' fifth from the right: "250    ", "25.0  ", "5.25 ", "0.500".
    ''' </summary>
    Function Yukoketa(ByRef WKeta As Short, ByVal WkWeight As Double) As String
        Dim Weight As Object = Nothing
        If LKeta(3) = 0 Or (LKeta(3) = 4 And WkWeight >= 100.0) Then
            If WKeta > 1 Then
                Weight = Format$(WkWeight, "0")
            Else
                Weight = Format$(WkWeight, "0") + Space(3 - WKeta)
            End If

        ElseIf LKeta(3) = 1 Or (LKeta(3) = 4 And WkWeight >= 10.0) Then
            If WKeta > 0 Then
                Weight = Format$(WkWeight, "0.0")
            Else
                Weight = Format$(WkWeight, "0.0") + Space(1 - WKeta)
            End If
        ElseIf LKeta(3) = 2 Or (LKeta(3) = 4 And WkWeight >= 1.0) Then
            If WKeta > -1 Then
                Weight = Format$(WkWeight, "0.00")
            Else
                Weight = Format$(WkWeight, "0.00") + " "
            End If

        Else
            Weight = Format$(WkWeight, "0.000")
        End If
        Return Weight

    End Function
    ''' <summary>
    ''' Writes every row with TekkinBango &gt; 0 as a 70-character record to a temporary binary
    ''' file. It then reads the records back grouped by mark into TEKINDAT.WOK under TmpPath. Each
    ''' group gets a subtotal line, and the file ends with per-diameter subtotals and a grand total.
    ''' The temporary file is deleted at the end.
    ''' </summary>
    Public Sub CreateTekkinData()
        Dim ListNo, Cnt, ListN, RecCnt As Short
        Dim Fmt As String
        Dim OutFile, InFIle As String
        Dim DrmHandle, TmpHandle As Short
        Dim wRecord As String
        Dim TekStr As String
        Dim TekkinBango As String
        Dim Tekkinkei As Short
        Dim Juryo, TaniJuryo, HonJuryo As Double
        Dim Tyou As Integer
        Dim KeiTekJury(51) As Double
        Dim KeiCnt As Integer
        Dim gKeiName(100) As String
        Dim TekData(1000) As Short
        Dim KeiData(1000) As Integer
        Dim SortData(1000) As Short
        Dim TekkinOk As Short
        Dim I As Short
        Dim WkBlank As String = ""
        Dim Keta As Short
        Dim WWeight As String
        Dim TekAspect As Double
        Dim TekkinData As List(Of DrmInterface.FileInc.T_TekkinTbl)

        TekStr = ""

        OutFile = TmpPath & "TEKKIN$$" & ".WOK"

        For Cnt = 0 To 51
            KeiTekJury(Cnt) = 0
        Next Cnt

        KeiCnt = 0
        ListN = 0
        TekkinData = m_FileInc.TekkinTbl

        ' Keta starts at 4. Unless LKeta(3) is 4 it stays there, and Yukoketa then adds no
        ' padding.
        Keta = 4

        If LKeta(3) = 4 Then
            For Cnt = 0 To TekkinData.Count - 1
                If TekkinData(Cnt).TekkinBango > 0 And TekkinData(Cnt).TekkinBango < 9000 Then
                    If TekkinData(Cnt).Juryo < 1 Then
                        Keta = -1
                        Exit For
                    Else
                        ' Keta becomes the smallest whole power of ten among the data-row weights.
                        ' For weights 250 and 12.3, Fix(Log10) gives 2 and 1, so Keta is 1. Any
                        ' weight below 1 sets it to -1 at once.
                        If Keta > Fix(Math.Log10(CDbl(TekkinData(Cnt).Juryo))) Then
                            Keta = Fix(Math.Log10(CDbl(TekkinData(Cnt).Juryo)))
                        End If
                    End If
                End If
            Next Cnt
        End If

        ' RecCnt is the 1-based byte position of the next record and moves by 70 each time.
        RecCnt = 1
        DrmHandle = FreeFile()
        FileOpen(DrmHandle, OutFile, OpenMode.Binary, OpenAccess.Write)

        For Cnt = 0 To TekkinData.Count - 1
            If TekkinData(Cnt).TekkinBango > 0 Then
                ' The row number is left-aligned in 4 characters, so 12 becomes "12  ".
                wRecord = Microsoft.VisualBasic.Left(Format$(TekkinData(Cnt).TekkinBango, ("0")) & Microsoft.VisualBasic.Space(4), 4)
                If TekkinData(Cnt).TekkinBango < 9000 Then
                    WkBlank = Microsoft.VisualBasic.Left(TekkinData(Cnt).TekkinKigou & Microsoft.VisualBasic.Space(2), 2)
                    For I = 1 To 2
                        ' Characters below code 32 in the mark are replaced with spaces, so the
                        ' fixed columns keep their width.
                        If Asc(Mid(WkBlank, I, 1)) < 32 Then
                            Mid(WkBlank, I, 1) = " "
                        End If
                    Next I
                End If
                wRecord = wRecord & " " & WkBlank
                ' gKeiName holds each distinct mark once, in the order it first appears, up to 100
                ' marks. TekData(ListN) holds the group number of the ListN-th record.
                ' KeiData(ListN) takes the current Tyou, which the sort below compares within a
                ' group.
                If KeiCnt = 0 Then
                    KeiCnt = KeiCnt + 1
                    gKeiName(KeiCnt) = WkBlank
                    ListN = ListN + 1
                    TekData(ListN) = KeiCnt
                    KeiData(ListN) = Tyou
                Else
                    If ListN < 1000 Then
                        TekkinOk = 0
                        For I = 1 To KeiCnt
                            If gKeiName(I) = WkBlank Then
                                ListN = ListN + 1
                                TekData(ListN) = I
                                KeiData(ListN) = Tyou
                                ' True stores -1 in the Short. The test below checks only for 0,
                                ' so any nonzero value means the mark was found.
                                TekkinOk = True
                                Exit For
                            End If
                        Next I
                        If TekkinOk = 0 And KeiCnt < 100 And ListN < 1000 Then
                            KeiCnt = KeiCnt + 1
                            gKeiName(KeiCnt) = WkBlank
                            ListN = ListN + 1
                            TekData(ListN) = KeiCnt
                            KeiData(ListN) = Tyou
                        End If
                    End If
                End If
                If TekkinData(Cnt).TekkinBango < 9000 Then
                    wRecord = wRecord & " " + Microsoft.VisualBasic.Left(Format$(TekkinData(Cnt).TekkinNo, ("0")) & Microsoft.VisualBasic.Space(3), 3)
                    wRecord = wRecord & " " & Microsoft.VisualBasic.Space(3)
                    Tekkinkei = TekkinData(Cnt).TekkinKei
                    ' Numeric fields are right-aligned with Right(Space(n) + text, n). A length of
                    ' 1234 in the 6-wide field becomes "  1234".
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(2) + Format$(Tekkinkei, ("0")), 2)
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(6) + Format$(TekkinData(Cnt).TekkinTyou, ("0")), 6)
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(4) + Format$(TekkinData(Cnt).TekkinHonsu, ("0")), 4)
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(6) + Format$(TekkinData(Cnt).TaniJuryo, "0.000"), 6)
                    If LKeta(1) = 0 Then
                        Fmt = "0"
                    Else
                        ' LKeta(1) sets the number of decimals in the per-piece weight. For
                        ' example, 2 gives the format "0.00".
                        Fmt = "0." + New String("0"c, LKeta(1))
                    End If

                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) + Format$(TekkinData(Cnt).HonJuryo, Fmt), 9)

                    Juryo = TekkinData(Cnt).Juryo
                    WWeight = Yukoketa(Keta, Juryo)
                    ' With the separators the weight field takes characters 49 to 57 of the
                    ' record. The subtotal loop reads it back from there with Mid(TekStr, 49, 9).
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) + WWeight, 9)

                    TekAspect = TekkinData(Cnt).TekAspect
                    wRecord = wRecord + " " + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(6) + Format$(TekAspect, "0.000"), 6)
                    wRecord = wRecord + " " + Format$(TekkinData(Cnt).Henkaflg, "0")
                    ' KeiTekJury is indexed by diameter, and entry 0 keeps the grand total.
                    KeiTekJury(Tekkinkei) = KeiTekJury(Tekkinkei) + Juryo
                    KeiTekJury(0) = KeiTekJury(0) + Juryo
                End If
                ' Left pads or cuts the record to exactly 70 characters, the record size the
                ' read-back offsets assume.
                TekStr = Microsoft.VisualBasic.Left(wRecord & Microsoft.VisualBasic.Space(70), 70)
                FilePut(DrmHandle, TekStr, RecCnt)
                RecCnt = RecCnt + 70
            End If
        Next Cnt

        FileClose(DrmHandle)
        For Cnt = 1 To ListN
            SortData(Cnt) = Cnt
        Next Cnt
        ' SortData holds record indexes, so records are reordered without moving them in the file.
        ' Within each group, a record is swapped with any later record of the same group that has
        ' a smaller KeiData.
        For ListNo = 1 To KeiCnt
            For Cnt = 1 To ListN - 1
                If TekData(SortData(Cnt)) = ListNo Then
                    For I = Cnt + 1 To ListN
                        If TekData(SortData(I)) = ListNo AndAlso KeiData(SortData(Cnt)) > KeiData(SortData(I)) Then
                            Tyou = SortData(Cnt)
                            SortData(Cnt) = SortData(I)
                            SortData(I) = Tyou
                        End If
                    Next I
                End If
            Next Cnt
        Next ListNo

        InFIle = TmpPath & "TEKINDAT.WOK"

        TmpHandle = FreeFile()
        FileOpen(TmpHandle, InFIle, OpenMode.Output)


        DrmHandle = FreeFile()
        FileOpen(DrmHandle, OutFile, OpenMode.Binary, OpenAccess.Read)

        For ListNo = 1 To KeiCnt
            Juryo = 0
            For Cnt = 1 To ListN
                If TekData(SortData(Cnt)) = ListNo Then
                    ' Reads the record back from the position it was written to. TekStr still
                    ' holds a 70-character string, and that length sets how many characters
                    ' FileGet reads.
                    FileGet(DrmHandle, TekStr, 1 + (SortData(Cnt) - 1) * 70)
                    ' The subtotal adds the weights as they were printed in the records, so it
                    ' uses their rounded values.
                    Juryo = Juryo + Val(Mid(TekStr, 49, 9))
                    PrintLine(TmpHandle, TekStr)
                End If
            Next Cnt
            WWeight = Yukoketa(Keta, Juryo)
            PrintLine(TmpHandle, "        小計=" + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) + WWeight, 9))
            ' ListN2 blank 70-character lines follow each group's subtotal.
            For Cnt = 1 To ListN2
                PrintLine(TmpHandle, Microsoft.VisualBasic.Space(70))
            Next Cnt
        Next ListNo

        FileClose(DrmHandle)

        For Cnt = 1 To 51
            If KeiTekJury(Cnt) > 0 Then
                WWeight = Yukoketa(Keta, KeiTekJury(Cnt))
                ' The diameter is written with two digits. For Cnt = 6, Str$ gives " 6", Mid gives
                ' "6", and the result is "D06". For Cnt = 13 it is "D13".
                wRecord = "        鉄筋質量小計:D" + Microsoft.VisualBasic.Right("0" + Mid(Str$(Cnt), 2), 2) + "=" + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) + WWeight, 9)
                PrintLine(TmpHandle, wRecord)
            End If
        Next Cnt

        PrintLine(TmpHandle, Microsoft.VisualBasic.Space(70))

        ' The grand total line is written only when some data row carried weight.
        If KeiTekJury(0) > 0 Then
            WWeight = Yukoketa(Keta, KeiTekJury(0))
            wRecord = "        鉄筋質量合計:" + Microsoft.VisualBasic.Right(Microsoft.VisualBasic.Space(9) + WWeight, 9)
            PrintLine(TmpHandle, wRecord)
        End If

        For Cnt = 1 To ListN1
            PrintLine(TmpHandle, Microsoft.VisualBasic.Space(70))
        Next Cnt

        FileClose(TmpHandle)

        ' The temporary record file is needed only for the regrouping above, so it is deleted once
        ' TEKINDAT.WOK is closed.
        Kill(OutFile)
    End Sub

End Class
