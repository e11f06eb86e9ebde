' Makes Enter act like Tab on this form and tracks keyboard input while the three spreadsheet
' grids are being edited. The constructor removes the grids' own key handling and gives the figure
' picture a blank bitmap. When a grid enters edit mode, its sheet is stored in curSheet and a
' KeyDown handler is attached to the editing control; leaving edit mode detaches that handler.
' Combo-box cells in ItemGrid take a different path that turns off form key preview and records
' Enter presses in isEnterKey.
Imports DrmInterface
Partial Public Class Henka
    Inherits System.Windows.Forms.Form

    Private WithEvents Combo As FarPoint.Win.FpCombo = New FarPoint.Win.FpCombo()

    Dim bReqSavHen As Boolean = False
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()


        InputCommon.RemoveSpreadOriginalKeyEvent(HenkaGrid)
        InputCommon.RemoveSpreadOriginalKeyEvent(AddLengthGrid)
        InputCommon.RemoveSpreadOriginalKeyEvent(ItemGrid)


        ' The bitmap takes the picture box's current size and is created before UpdateHenkaFig
        ' runs.
        FigPicture.Image = New Bitmap(FigPicture.Size.Width, FigPicture.Size.Height)

        UpdateHenkaFig()
        ' InitializeComponent() (修飾子) を呼び出しの後で初期化を追加します。

    End Sub

#Region "エンターキーでセル移動"
    Private Sub Henka_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter moves focus forward and Shift+Enter moves it back. Marking the key as handled
            ' stops it from being processed further.
            ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub

    Private Sub HenkaGrid_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles HenkaGrid.EditModeOn
        curSheet = HenkaGridSheet
        AddHandler HenkaGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown

    End Sub

    Private Sub HenkaGrid_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles HenkaGrid.EditModeOff
        RemoveHandler HenkaGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown

    End Sub

    Private Sub AddLengthGrid_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddLengthGrid.EditModeOn
        curSheet = AddLengthGridSheet
        AddHandler AddLengthGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    Private Sub AddLengthGrid_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddLengthGrid.EditModeOff
        RemoveHandler AddLengthGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    Private Sub ItemGrid_EditModeOn(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.EditModeOn
        Dim row As Integer
        Dim col As Integer

        row = ItemGridSheet.ActiveRowIndex
        col = ItemGridSheet.ActiveColumnIndex

        ' For combo cells, form-level key preview is turned off, so the form's Enter-to-Tab
        ' handling does not run while the combo is open.
        If TypeOf ItemGridSheet.GetCellType(row, col) Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
            KeyPreview = False
            ' Assigning the WithEvents field connects Combo_KeyDown to this combo through its
            ' Handles clause. Setting the field to Nothing in EditModeOff disconnects it.
            Combo = CType(ItemGrid.EditingControl, FarPoint.Win.FpCombo)

            AddHandler KeyDown, AddressOf Combo_KeyDown
        Else
            AddHandler ItemGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
        End If
        curSheet = ItemGridSheet
    End Sub

    Private Sub ItemGrid_EditModeOff(ByVal sender As Object, ByVal e As System.EventArgs) Handles ItemGrid.EditModeOff
        Dim row As Integer
        Dim col As Integer

        row = ItemGridSheet.ActiveRowIndex
        col = ItemGridSheet.ActiveColumnIndex

        ' The same active-cell test as in EditModeOn chooses what to undo, so both must take the
        ' same branch.
        If TypeOf ItemGridSheet.GetCellType(row, col) Is FarPoint.Win.Spread.CellType.ComboBoxCellType Then
            KeyPreview = True
            RemoveHandler KeyDown, AddressOf Combo_KeyDown
            Combo = Nothing
        Else
            RemoveHandler ItemGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
        End If
    End Sub

    Private Sub Combo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Combo.KeyDown
        ' isEnterKey is True only when the latest key was Enter and False after any other key.
        isEnterKey = e.KeyCode = Keys.Enter
    End Sub

#End Region


End Class
