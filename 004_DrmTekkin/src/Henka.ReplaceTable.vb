' Rebuilds one bar's change table and its drawing from the form's grids, and writes both back into
' m_FileInc. ReplaceHenkaHyo drops every HenkaTbl and PrmDrwTbl row that belongs to the bar's
' object. It then appends rows from HenkaGridSheet, plus the drawing rows held in TempHenka,
' shifted to where the old drawing sat. OpenHenkaHyoDrwPrm empties TempHenka, so TempHenka has to
' be filled between that call and ReplaceHenkaHyo. The grid handlers keep a per-row length sum,
' flag unsaved edits and redraw the preview; MyCompare gives a descending numeric sort.
Option Strict Off
Option Explicit On

Imports DrmInterface.FileInc

Partial Public Class Henka
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Clears TempHenka and opens the DRWPRMHH.WOK work file for binary writing. It returns the
    ''' file number, which the caller writes through and must close.
    ''' </summary>
    Public Function OpenHenkaHyoDrwPrm() As Short
        Dim FNo As Short
        TempHenka = New List(Of T_PrmDrwTbl3)
        FNo = FreeFile()
        FileOpen(FNo, TmpPath & "DRWPRMHH.WOK", OpenMode.Binary, OpenAccess.Write)
        OpenHenkaHyoDrwPrm = FNo
    End Function

    ''' <summary>
    ''' Replaces, inside m_FileInc, the change-table rows and drawing rows of bar TekNum, then
    ''' updates both record counts and the extents.
    ''' </summary>
    Public Sub ReplaceHenkaHyo(ByRef TekNum As Short)
        Dim PickID As Short
        Dim TempHonsu As Double
        Dim HenkaRow, ItemRow As Short
        Dim Color As System.Drawing.Color
        Dim GFig As System.Drawing.Graphics
        Dim PassRow As Short
        Dim i As Short
        Dim KiName As Short
        Dim MinMax As MinMax
        Dim ObjName As Short
        Dim DataPrm1, DataPrm2, DataPrm3 As Integer
        Dim Aligner As CadVector
        Dim EventRow As Short
        Dim New_HenkaTbl As T_HenkaTbl
        Dim New__PrmDrwTbl3 As T_PrmDrwTbl3
        Dim PrevObjName As Short
        Dim New_HenkaTbl1 As New List(Of T_HenkaTbl)
        Dim iPrmDrwTbl As New List(Of T_PrmDrwTbl3)
        Dim TekkinNo As Integer

        TempHonsu = 0
        For ItemRow = 1 To ItemGridSheet.RowCount
            TempHonsu = TempHonsu + Val(ItemGridSheet.GetValue(ItemRow - 1, 1))
        Next

        ' Objects are numbered from 1 in KanriTbl order. If no entry matches TekNum, the bar gets
        ' the next number, KiName + 1, which marks a new object below.
        KiName = m_FileInc.RecVol.KanriTblVol
        PrevObjName = 0
        For i = 0 To KiName - 1
            If m_FileInc.KanriTbl(i).HenkTekinNo = TekNum Then
                PrevObjName = i + 1
                Exit For
            End If
        Next
        If PrevObjName = 0 Then PrevObjName = KiName + 1

        '図面表示パラメータ作成
        Call CreateHenkaData(ObjName, DataPrm1, DataPrm2, DataPrm3)
        ' A bar's first table becomes an object of its own, as 001 draws and moves only objects
        ' with management and layout rows: on the rebar table's page (or the first object's, if
        ' there is none), half a sheet right of it.
        If PrevObjName > KiName Then
            ' FindIndex returns -1 when no entry has HenkTekinNo = -1, and Math.Max turns that
            ' into 0, the first object.
            Dim Hyo As Integer = Math.Max(0, m_FileInc.KanriTbl.FindIndex(Function(k) k.HenkTekinNo = -1))
            With m_FileInc
                .KanriTblSet(ListTitle(2), 0, .KanriTbl(Hyo).PageNo, TekNum, True)
                .LyJOUHOUTblSet(PrevObjName, .LyJOUHOUTbl(Hyo).GentenX + .RecVol.PaperB / 2 * .RecVol.Scl, .LyJOUHOUTbl(Hyo).GentenY, 0, 0, 0, 0, True)
            End With
        End If
        GFig = FigPicture.CreateGraphics

        Color = FigPicture.BackColor
        ' Draws the table in the picture box's own back colour, so the table currently shown is
        ' painted over.
        Call DrawHenkaHyo(Aligner, 2, GFig, Color)
        GFig.Dispose()

        '変更表設定
        '通常の欄の作成
        With New_HenkaTbl1
            Dim f_HenkaTbl As List(Of T_HenkaTbl) = m_FileInc.HenkaTbl


            PassRow = 0
            ' Keeps the rows of every other bar in their order, and PassRow counts them. Rows of
            ' TekNum are dropped, and their TekkinBango is kept; if several match, the last one
            ' wins, and if none match it stays 0.
            For i = 1 To f_HenkaTbl.Count
                If f_HenkaTbl(i - 1).TekkinNo <> TekNum Then
                    PassRow = PassRow + 1
                    .Add(f_HenkaTbl(i - 1))
                Else
                    '鉄筋番号を取得する
                    TekkinNo = f_HenkaTbl(i - 1).TekkinBango
                End If
            Next
        End With

        ' Grid columns 1 to 7 map to TekkinKei, TekkinKOTEI and TekkinTyouA to E. TekkinHonsu
        ' takes the row's 1-based position in the whole table: with 5 kept rows and 3 grid rows,
        ' the new rows get 6, 7 and 8, and PassRow ends at 8.
        For HenkaRow = 1 To HenkaGridSheet.RowCount
            New_HenkaTbl = New T_HenkaTbl
            With New_HenkaTbl
                .TekkinBango = TekkinNo
                .TekkinNo = TekNum
                .TekkinKei = HenkaGridSheet.GetValue(HenkaRow - 1, 1)
                PassRow = PassRow + 1
                .TekkinHonsu = PassRow
                .TekkinKOTEI = HenkaGridSheet.GetValue(HenkaRow - 1, 2)
                .TekkinTyouA = HenkaGridSheet.GetValue(HenkaRow - 1, 3)
                .TekkinTyouB = HenkaGridSheet.GetValue(HenkaRow - 1, 4)
                .TekkinTyouC = HenkaGridSheet.GetValue(HenkaRow - 1, 5)
                .TekkinTyouD = HenkaGridSheet.GetValue(HenkaRow - 1, 6)
                .TekkinTyouE = HenkaGridSheet.GetValue(HenkaRow - 1, 7)
            End With
            New_HenkaTbl1.Add(New_HenkaTbl)
        Next

        For EventRow = 1 To TempHenka.Count
            New_HenkaTbl = New T_HenkaTbl
            Dim PickID2 As Short = 0
            With New_HenkaTbl
                .TekkinBango = TekNum
                .TekkinNo = EventRow
                .TekkinKei = 0
                .TekkinHonsu = 0
                .TekkinKOTEI = 1
                .TekkinTyouA = 0
                .TekkinTyouB = 0
                .TekkinTyouC = 0
                .TekkinTyouD = 0
                .TekkinTyouE = 0
            End With
        Next

        'バーの作成**************************************
        '管理データの後ろに追加
        PickID = 0
        Dim PrmDrwParamRowCount As Short = 0
        With iPrmDrwTbl
            Dim f_PrmDrwTbl3 As List(Of T_PrmDrwTbl3) = m_FileInc.PrmDrwTbl

            ' Rows of other objects are copied unchanged. This object's old rows are dropped, but
            ' those with DataElm 11 still feed both endpoints, (Prm1, Prm2) and (Prm3, Prm4), into
            ' MinMax. PickID marks that the first endpoint has set the box.
            For i = 0 To f_PrmDrwTbl3.Count - 1
                New__PrmDrwTbl3 = f_PrmDrwTbl3(i)
                If New__PrmDrwTbl3.ObjName <> PrevObjName Then
                    PrmDrwParamRowCount = PrmDrwParamRowCount + 1
                    iPrmDrwTbl.Add(New__PrmDrwTbl3)
                ElseIf (New__PrmDrwTbl3.DataElm = 11) Then
                    If PickID = 0 Then
                        MinMax.Xmax = New__PrmDrwTbl3.Prm1
                        MinMax.Ymax = New__PrmDrwTbl3.Prm2
                        MinMax.Xmin = New__PrmDrwTbl3.Prm1
                        MinMax.Ymin = New__PrmDrwTbl3.Prm2
                        PickID = -1
                    Else
                        MinMax.Xmax = fnMax(MinMax.Xmax, New__PrmDrwTbl3.Prm1)
                        MinMax.Ymax = fnMax(MinMax.Ymax, New__PrmDrwTbl3.Prm2)
                        MinMax.Xmin = fnMin(MinMax.Xmin, New__PrmDrwTbl3.Prm1)
                        MinMax.Ymin = fnMin(MinMax.Ymin, New__PrmDrwTbl3.Prm2)
                    End If

                    MinMax.Xmax = fnMax(MinMax.Xmax, New__PrmDrwTbl3.Prm3)
                    MinMax.Ymax = fnMax(MinMax.Ymax, New__PrmDrwTbl3.Prm4)
                    MinMax.Xmin = fnMin(MinMax.Xmin, New__PrmDrwTbl3.Prm3)
                    MinMax.Ymin = fnMin(MinMax.Ymin, New__PrmDrwTbl3.Prm4)
                End If
            Next
            ' Each TempHenka row is moved by (Xmin, Ymax) of the old drawing's box, and its second
            ' point is moved too when DataElm is 11. For example, if the old lines spanned x 100
            ' to 300 and y 50 to 180, a point at (10, -20) becomes (110, 160). If no DataElm 11
            ' row was found, MinMax keeps its initial values.
            For i = 0 To TempHenka.Count - 1
                PrmDrwParamRowCount = PrmDrwParamRowCount + 1
                New__PrmDrwTbl3 = TempHenka(i)
                New__PrmDrwTbl3.ObjName = PrevObjName
                New__PrmDrwTbl3.Prm1 = New__PrmDrwTbl3.Prm1 + MinMax.Xmin
                New__PrmDrwTbl3.Prm2 = New__PrmDrwTbl3.Prm2 + MinMax.Ymax
                If New__PrmDrwTbl3.DataElm = 11 Then
                    New__PrmDrwTbl3.Prm3 = New__PrmDrwTbl3.Prm3 + MinMax.Xmin
                    New__PrmDrwTbl3.Prm4 = New__PrmDrwTbl3.Prm4 + MinMax.Ymax
                End If
                iPrmDrwTbl.Add(New__PrmDrwTbl3)
            Next
        End With
        m_FileInc.PrmDrwTbl = iPrmDrwTbl
        m_FileInc.HenkaTbl = New_HenkaTbl1
        ' The stored counts must match the new lists: kept rows plus appended drawing rows, and
        ' PassRow change-table rows.
        m_FileInc.RecVol.PrmDrwTblVol = PrmDrwParamRowCount
        m_FileInc.RecVol.HenkaTblVol = PassRow
        ' The objects' extents, by which 001 picks the table up to move it.
        m_FileInc.YuukouSet()
    End Sub

    Private Sub HenkaGrid_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles HenkaGrid.MouseDown
        Dim frmEMenu As EditMenu
        Dim KeySelect As Short
        ' Only a right click opens the modal edit menu. Choices 0 to 4 go to Tekkin.EditButtons
        ' for grid 2, and any other return value does nothing.
        If e.Button = System.Windows.Forms.MouseButtons.Right Then
            frmEMenu = New EditMenu
            frmEMenu.ShowDialog()
            KeySelect = frmEMenu.retSelect
            Select Case KeySelect
                Case 0
                    Tekkin.EditButtons(HenkaGridSheet, 2, 0, sender, e)
                Case 1
                    Tekkin.EditButtons(HenkaGridSheet, 2, 1, sender, e)
                Case 2
                    Tekkin.EditButtons(HenkaGridSheet, 2, 2, sender, e)
                Case 3
                    Tekkin.EditButtons(HenkaGridSheet, 2, 3, sender, e)
                Case 4
                    Tekkin.EditButtons(HenkaGridSheet, 2, 4, sender, e)
            End Select
        End If
    End Sub

    Private Sub HelpButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HelpBtn.Click
        Call HelpSub(Me)
    End Sub

    Private Sub HenkaGrid_CellClick(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.CellClickEventArgs) Handles HenkaGrid.CellClick

    End Sub

    Private Sub HenkaGrid_Change(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.ChangeEventArgs) Handles HenkaGrid.Change
        Dim TekkinBango As Integer = 0
        Dim Row As Integer
        Dim i As Integer
        Row = e.Row
        ' Adds columns 3 to 7, the TyouA to E values read by ReplaceHenkaHyo, and shows the total
        ' in column 9. For example, 1000, 200, 0, 0 and 0 give 1200.
        For i = 0 To 4
            TekkinBango = TekkinBango + HenkaGridSheet.GetValue(Row, i + 3)
        Next i
        HenkaGridSheet.SetValue((Row), 9, TekkinBango)
        bReqSavHen = True   '変更表GridがChangeされた時にTrueになる
    End Sub

    ''' <summary>
    ''' Draws into FigPicture.Image, the bitmap itself, on white. Its origin box is the whole
    ''' picture size, and the bar number comes from WkTekTbl(TekBango). Refresh then shows the
    ''' result; the handler below calls this each time a grid cell is entered.
    ''' </summary>
    Public Sub UpdateHenkaFig()

        Dim Org As MinMax
        Dim PrevParam As PrevParam
        Dim TempTekNum As Integer
        Dim GFig As System.Drawing.Graphics
        Dim Color As System.Drawing.Color

        Org.Xmin = 0
        Org.Xmax = FigPicture.Width
        Org.Ymin = 0
        Org.Ymax = FigPicture.Height

        '描画
        GFig = System.Drawing.Graphics.FromImage(FigPicture.Image)
        Color = Drawing.Color.White
        TempTekNum = WkTekTbl(TekBango).TekkinBango
        Call HenkaLogic.DrawHenkaHyoFig(TempTekNum, Org, PrevParam, 4, GFig, Color)
        GFig.Dispose()
        FigPicture.Refresh()

    End Sub

   
    Private Sub FigPicture_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles FigPicture.Paint

    End Sub

    Private Sub HenkaGrid_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles HenkaGrid.EnterCell
        Call UpdateHenkaFig()
    End Sub

    '列方向ソート用
    Public Class MyCompare
        Implements System.Collections.IComparer
        ''' <summary>
        ''' Compares by numeric value through Val, so "10" sorts before "9". The order is reversed
        ''' (larger first), and text that does not start with a number counts as 0.
        ''' </summary>
        Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
            Dim Mx As String
            Dim My As String

            Mx = System.Convert.ToString(x)
            My = System.Convert.ToString(y)

            If Val(Mx) > Val(My) Then
                Compare = -1
            ElseIf Val(Mx) < Val(My) Then
                Compare = 1
            Else
                Compare = 0
            End If
        End Function
    End Class

End Class
