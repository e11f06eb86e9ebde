' Lets the user edit layer line colours, text colours and three output options in two grids and
' check boxes, working on the shared g_nLayerInfo object. On load, Initialize copies g_nLayerInfo
' into the grids and keeps each colour as a cell back colour. Clicking a colour cell opens a
' ColorDialog that changes only that back colour. OK copies the back colours and check states back
' by row index, saves with FileSave and sets m_bOK before closing. Any other close, including
' Cancel, makes FormClosing call FileLoad again, and it falls back to g_nLayerInfo.Initialize when
' FileLoad returns False.
Imports System.Windows.Forms

Public Class LaySet
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only after btOK_Click has saved; FormClosing reads it to decide whether to reload
    ''' g_nLayerInfo.
    ''' </summary>
    Private m_bOK As Boolean

    ''' <summary>
    ''' 初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Initialize()
        '----- レイヤ色
        For Each tLayer As DrmInterface.LayerInfo.T_LAYER In g_nLayerInfo.m_nLayerColor
            DataGridLayer.Rows.Add()
            ' The row just added is the last one, so the rows follow the order of m_nLayerColor;
            ' btOK_Click relies on this to map rows back to list entries by index.
            Dim nIndex As Integer = DataGridLayer.Rows.Count - 1

            DataGridLayer.Rows(nIndex).Cells(0).Value = tLayer.No
            DataGridLayer.Rows(nIndex).Cells(1).Value = tLayer.Name
            ' The colour is kept in the cell's back colour, not its value; btOK_Click reads
            ' Style.BackColor back.
            DataGridLayer.Rows(nIndex).Cells(2).Style.BackColor = tLayer.Line1
            DataGridLayer.Rows(nIndex).Cells(3).Style.BackColor = tLayer.Line2
            ' Mono は UseColumnTextForLinkValue の文字を表示もクリックもしないため、値にも入れる
            DataGridLayer.Rows(nIndex).Cells(2).Value = colLine1.Text
            DataGridLayer.Rows(nIndex).Cells(3).Value = colLine2.Text
        Next

        '----- 文字色
        For Each tText As DrmInterface.LayerInfo.T_TEXT In g_nLayerInfo.m_nLayerText
            DataGridText.Rows.Add()
            Dim nIndex As Integer = DataGridText.Rows.Count - 1

            DataGridText.Rows(nIndex).Cells(0).Value = tText.Name
            DataGridText.Rows(nIndex).Cells(1).Style.BackColor = tText.Color
            DataGridText.Rows(nIndex).Cells(1).Value = DataGridViewLinkColumn1.Text
        Next

        '----- 鉄筋表文字色 作図データ優先
        ckTekkinPriority.Checked = g_nLayerInfo.m_bTekkinPriority

        '----- モノクロ出力
        ckMonoOutput.Checked = g_nLayerInfo.m_bMonoOutput

        '----- 線幅反映
        ckLineHaba.Checked = g_nLayerInfo.m_bLineHaba

    End Sub

    Private Sub LaySet_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not m_bOK Then
            ' Reached on Cancel or any close without OK, so grid edits are dropped and any reset
            ' made by btInitialize_Click on the shared object is undone.
            If g_nLayerInfo.FileLoad(My.Settings.LayerInfoFileName) = False Then
                g_nLayerInfo.Initialize()
            End If
        End If
    End Sub

    Private Sub LaySet_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        m_bOK = False

        Initialize()
    End Sub

    ''' <summary>
    ''' One handler serves both grids, telling them apart by Name; only the colour columns (2 and 3
    ''' of the layer grid, 1 of the text grid) open the dialog.
    ''' </summary>
    Private Sub DataGridLayer_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridLayer.CellContentClick, DataGridText.CellContentClick
        Dim nDataGrid As DataGridView = DirectCast(sender, DataGridView)
        Dim bFlag As Boolean

        bFlag = False
        If nDataGrid.Name = DataGridLayer.Name Then
            If e.ColumnIndex = 2 Or e.ColumnIndex = 3 Then
                bFlag = True
            End If
        ElseIf nDataGrid.Name = DataGridText.Name Then
            If e.ColumnIndex = 1 Then
                bFlag = True
            End If
        End If


        ' Header clicks arrive with RowIndex -1 and are skipped.
        If bFlag AndAlso e.RowIndex >= 0 Then
            Dim oColorDlg As New ColorDialog() ' カラーダイアログの作成

            ' ダイアログボックスを表示する
            If oColorDlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then ' OKボタンがクリックされた場合
                ' カラーダイアログで選択されているColor値を取得
                nDataGrid(e.ColumnIndex, e.RowIndex).Style.BackColor = oColorDlg.Color
            End If

            ' Moves the current cell off the colour cell so the selection highlight no longer
            ' hides the new back colour.
            nDataGrid.CurrentCell = nDataGrid(0, e.RowIndex)
        End If

    End Sub

    Private Sub btOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btOK.Click
        Dim nIndex As Integer

        ' Row nIndex matches list entry nIndex because Initialize filled the grid in list order.
        For nIndex = 0 To g_nLayerInfo.m_nLayerColor.Count - 1
            g_nLayerInfo.m_nLayerColor(nIndex).Line1 = DataGridLayer.Rows(nIndex).Cells(2).Style.BackColor
            g_nLayerInfo.m_nLayerColor(nIndex).Line2 = DataGridLayer.Rows(nIndex).Cells(3).Style.BackColor
        Next

        For nIndex = 0 To g_nLayerInfo.m_nLayerText.Count - 1
            g_nLayerInfo.m_nLayerText(nIndex).Color = DataGridText.Rows(nIndex).Cells(1).Style.BackColor
        Next

        g_nLayerInfo.m_bTekkinPriority = ckTekkinPriority.Checked()
        g_nLayerInfo.m_bMonoOutput = ckMonoOutput.Checked()
        g_nLayerInfo.m_bLineHaba = ckLineHaba.Checked()

        g_nLayerInfo.FileSave(My.Settings.LayerInfoFileName)

        ' Set before Close, since Close raises FormClosing, which would otherwise call FileLoad
        ' again.
        m_bOK = True

        Me.Close()
    End Sub

    Private Sub btCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btInitialize_Click(sender As System.Object, e As System.EventArgs) Handles btInitialize.Click
        If MsgBox("初期値に戻しますか？", MsgBoxStyle.Information + MsgBoxStyle.YesNo, My.Resources.MsgBoxTitle) = MsgBoxResult.Yes Then
            Me.SuspendLayout()

            ' The upper bound is fixed when the loop starts, so removing row 0 that many times
            ' empties the grid; with 3 rows, three removals leave none.
            For nIndex As Integer = 0 To DataGridLayer.Rows.Count - 1
                DataGridLayer.Rows.RemoveAt(0)
            Next

            For nIndex As Integer = 0 To DataGridText.Rows.Count - 1
                DataGridText.Rows.RemoveAt(0)
            Next

            ' Resets the shared object at once, not just the grids; if the form is then closed
            ' without OK, FormClosing restores it from the file.
            g_nLayerInfo.Initialize()

            Initialize()

            Me.ResumeLayout()
        End If
    End Sub
End Class
