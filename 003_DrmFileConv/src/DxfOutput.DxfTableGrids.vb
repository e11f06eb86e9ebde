' These handlers keep three settings grids (layers, linetypes and text styles) in step with the
' lists in m_DxfConvertInfo, pairing grid row N with list entry N. The grid raises the events in a
' fixed order. CellBeginEdit makes sure names are filled top-down and before any other column of a
' row. EditingControlShowing attaches a key filter to the shared dataGridViewTextBox field, and
' CellValidating rejects text with disallowed characters. CellEndEdit detaches the filter and
' writes the value into the list entry, carrying any renamed name over to the entries that refer
' to it.
Imports System.Text.RegularExpressions

Partial Public Class DxfOutput
    Inherits System.Windows.Forms.Form

#Region " DgLayerSetting Event "
    ''' <summary>
    ''' DgLayerSettingのセル開始イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLayerSetting_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgDxfLayerSetting.CellBeginEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim idx As Integer
        Dim prvIdx As Integer
        Dim str1 As String
        Dim str2 As String
        ' The name column and all other columns follow different rules, so the column's Name
        ' decides which check runs before editing may start.
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLayerName"
                ' idx walks upward past the empty name cells above this row. For example, with
                ' names in rows 0 and 1 and an edit started in row 4, rows 3 and 2 are empty, so
                ' idx ends at 2. On row 0 the loop does not run and idx stays 0.
                idx = e.RowIndex
                For prvIdx = e.RowIndex - 1 To 0 Step -1
                    str1 = CStr(dg.Rows(prvIdx).Cells("colDxfLayerName").Value)
                    ' A name counts as filled only when it is neither Nothing nor the empty
                    ' string; the first filled row found stops the walk.
                    If str1 IsNot Nothing And str1 <> "" Then
                        Exit For
                    End If
                    idx = idx - 1
                Next
                ' idx is below RowIndex only when the row just above is empty, so names can be
                ' entered only in the first empty row after the last filled one. In the example,
                ' the edit in row 4 is refused and the focus goes to row 2.
                If idx < e.RowIndex Then
                    ' Cancelling stops the edit. The move to the target cell is not made here: the
                    ' target is stored in the curCellChg_ fields and
                    ' Application_Idle_CurrentCellChange is attached to Application.Idle, so the
                    ' move runs after the grid has finished its own event.
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    ' The stored row is the first empty name row found by the walk, not the row
                    ' the user clicked.
                    curCellChg_RowIndex = idx
                    curCellChg_ColIndex = dg.Columns("colDxfLayerName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
            ' Any other column of a row may be edited only after that row has a name. Otherwise
            ' the edit is cancelled and the focus is sent to the same row's name cell.
            Case Else
                str2 = CStr(dg.Rows(e.RowIndex).Cells("colDxfLayerName").Value)
                If str2 Is Nothing Or str2 = "" Then
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    curCellChg_RowIndex = e.RowIndex
                    curCellChg_ColIndex = dg.Columns("colDxfLayerName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' DgLayerSettingの編集コントロール表示イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLayerSetting_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgDxfLayerSetting.EditingControlShowing
        Dim dg As DataGridView = CType(sender, DataGridView)
        ' The grid reuses its editing control from cell to cell. For that reason the handlers
        ' attached here are removed again, one by one, in dgDxfLayerSetting_CellEndEdit, so that
        ' filters do not pile up on the one control.
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            ' CurrentCell is the cell about to be edited, so its column chooses the key filter.
            ' Any other column gets no filter at all.
            Select Case (dg.CurrentCell.OwningColumn.Name)
                Case "colDxfLayerName"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    ' The name column gets the alphanumeric key filter and also
                    ' dgDxfLayerTextBox_KeyDown. The linetype and style grids attach the same
                    ' KeyDown handler to their name columns.
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    AddHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                Case "colDxfColorNumber"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    ' The colour number column gets only the digit key filter, with no KeyDown
                    ' handler, which is why its end-edit branch removes only one handler.
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxNumber_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' DgLayerSettingのセル検証イベント(Canceledとなった場合に発生)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLayerSetting_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgDxfLayerSetting.CellValidating
        Dim dg As DataGridView = CType(sender, DataGridView)
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLayerName"
                ' The pattern matches any single character outside 0-9, a-z and A-Z, so one such
                ' character rejects the value while an empty value passes. This is a second check
                ' behind the key filter and also covers text that is pasted in.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9a-zA-Z]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfLayerName, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    ' Cancelling a validating event keeps the cell in edit mode, so the user must
                    ' correct the value before leaving the cell.
                    e.Cancel = True
                End If
            Case "colDxfColorNumber"
                ' Only digits are allowed and no numeric range is checked here, so "0", "256" or
                ' an empty value are all accepted.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfColorNumber, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
        End Select
    End Sub


    ''' <summary>
    ''' DgLayerSettingのセル終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLayerSetting_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDxfLayerSetting.CellEndEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim dgValS As String
        Dim layObjS As String
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLayerName"
                ' These removals must match what EditingControlShowing attached for this column.
                ' The field is then cleared, so the next editing session starts from no handlers.
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    RemoveHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                    dataGridViewTextBox = Nothing
                End If
                ' The old name is read from the list entry at the same index as the grid row. This
                ' relies on the list order matching the grid's row order.
                layObjS = m_DxfConvertInfo.m_lstDxfLayer(e.RowIndex).Name
                dgValS = CStr(dg.CurrentCell.Value)
                ' Nothing happens when the name is unchanged. On a change, for example "A" to "B",
                ' every conversion entry whose DxfLayerName is "A" is given "B" before the layer
                ' entry itself is renamed.
                If layObjS <> dgValS Then
                    ' An empty old name means the row had no name yet, so no conversion entry can
                    ' refer to it and only the entry's own name is set.
                    If layObjS <> "" Then
                        For Each convLayerObj As DxfConvertInfo.T_CONVERT_LAYER In m_DxfConvertInfo.m_lstConvLayer
                            If convLayerObj.DxfLayerName = layObjS Then
                                convLayerObj.DxfLayerName = dgValS
                            End If
                        Next
                    End If
                    m_DxfConvertInfo.m_lstDxfLayer(e.RowIndex).Name = dgValS
                End If
            Case "colDxfColorNumber"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxNumber_KeyPress
                    dataGridViewTextBox = Nothing
                End If
                ' The colour number is stored as the typed string, with no conversion to a number
                ' at this point.
                m_DxfConvertInfo.m_lstDxfLayer(e.RowIndex).ColorNumber = CStr(dg.CurrentCell.Value)
            ' The layer's linetype column has no key filter and no validation case, so its cell
            ' value is copied directly.
            Case "colDxfLtypeNameOnLayer"
                m_DxfConvertInfo.m_lstDxfLayer(e.RowIndex).LtypeName = CStr(dg.CurrentCell.Value)
        End Select
    End Sub
#End Region

#Region " DgLtypeSetting Event "

    ''' <summary>
    ''' DgLtypeSettingのセル開始イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLtypeSetting_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgDxfLtypeSetting.CellBeginEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim idx As Integer
        Dim prvIdx As Integer
        Dim str1 As String
        Dim str2 As String
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLtypeName"
                idx = e.RowIndex
                ' This is the same top-down walk as in the layer grid, applied to linetype names:
                ' an edit is allowed only in the first empty name row after the last filled one.
                For prvIdx = e.RowIndex - 1 To 0 Step -1
                    str1 = CStr(dg.Rows(prvIdx).Cells("colDxfLtypeName").Value)
                    If str1 IsNot Nothing And str1 <> "" Then
                        Exit For
                    End If
                    idx = idx - 1
                Next
                ' The redirect uses the same curCellChg_ fields and idle handler as the layer
                ' grid, so only one pending move can be stored at a time.
                If idx < e.RowIndex Then
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    curCellChg_RowIndex = idx
                    curCellChg_ColIndex = dg.Columns("colDxfLtypeName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
            ' Other linetype columns need this row's name first; otherwise the focus goes to the
            ' row's name cell.
            Case Else
                str2 = CStr(dg.Rows(e.RowIndex).Cells("colDxfLtypeName").Value)
                If str2 Is Nothing Or str2 = "" Then
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    curCellChg_RowIndex = e.RowIndex
                    curCellChg_ColIndex = dg.Columns("colDxfLtypeName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' DgLtypeSettingのコントロール表示イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLtypeSetting_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgDxfLtypeSetting.EditingControlShowing
        Dim dg As DataGridView = CType(sender, DataGridView)
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Select Case (dg.CurrentCell.OwningColumn.Name)
                ' Linetype names use the same alphanumeric filter and KeyDown handler as layer
                ' names.
                Case "colDxfLtypeName"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    AddHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                Case "colDxfLtypePatternLength"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    ' The pattern length column gets the float key filter, and the pattern column
                    ' at the next case gets its own filter. The end-edit handler removes exactly
                    ' one of these per column.
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFloat_KeyPress
                Case "colDxfLtypePattern"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxPattern_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' DgLtypeSettingのセル検証イベント(Canceledとなった場合に発生)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLtypeSetting_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgDxfLtypeSetting.CellValidating
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim tryDouble As Double
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLtypeName"
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9a-zA-Z]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfLtypeName, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfLtypePatternLength"
                ' Two checks reject a value: a character other than a digit or a dot, or a
                ' non-empty text that Double.TryParse cannot read. For example "1.5" passes,
                ' "1.2.3" passes the character check but fails TryParse, and an empty value passes
                ' both.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9\.]") Or _
                        (e.FormattedValue <> "" And Not Double.TryParse(CStr(e.FormattedValue), tryDouble)) Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfPatternLength, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfLtypePattern"
                ' A pattern may hold only digits, commas, dots and minus signs, as in "0.5,-0.25".
                ' Only the characters are checked here, not how the list is laid out.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9\,\.\-]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfPattern, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' DgLtypeSettingのセル終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfLtypeSetting_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDxfLtypeSetting.CellEndEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim ltyObjS As String
        Dim dgValS As String
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfLtypeName"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    RemoveHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                    dataGridViewTextBox = Nothing
                End If
                ' The old linetype name comes from the list entry at the grid row's index, as in
                ' the layer grid.
                ltyObjS = m_DxfConvertInfo.m_lstDxfLtype(e.RowIndex).Name
                dgValS = CStr(dg.CurrentCell.Value)
                If ltyObjS <> dgValS Then
                    If ltyObjS <> "" Then
                        ' Linetype names are referenced in two places: the conversion entries and
                        ' each layer's LtypeName. On a rename both are updated so that no
                        ' reference keeps the old name. For example, renaming "DASH" to "DASH2"
                        ' also changes every layer whose LtypeName was "DASH".
                        For Each convLtypeObj As DxfConvertInfo.T_CONVERT_LTYPE In m_DxfConvertInfo.m_lstConvLtype
                            If convLtypeObj.DxfLtypeName = ltyObjS Then
                                convLtypeObj.DxfLtypeName = dgValS
                            End If
                        Next
                        For Each layerObj As DxfConvertInfo.T_DXF_LAYER In m_DxfConvertInfo.m_lstDxfLayer
                            If layerObj.LtypeName = ltyObjS Then
                                layerObj.LtypeName = dgValS
                            End If
                        Next
                    End If
                    ' The list entry is renamed last, after its references. ltyObjS still holds
                    ' the old name for the comparisons above.
                    m_DxfConvertInfo.m_lstDxfLtype(e.RowIndex).Name = dgValS
                End If
            ' The description column has no key filter and no validation case, so its value is
            ' stored as it is.
            Case "colDxfLtypeDescription"
                m_DxfConvertInfo.m_lstDxfLtype(e.RowIndex).Description = CStr(dg.CurrentCell.Value)
            Case "colDxfLtypePatternLength"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFloat_KeyPress
                    dataGridViewTextBox = Nothing
                End If
                ' The length is stored as the typed string. Validation has already made sure it is
                ' empty or readable by Double.TryParse.
                m_DxfConvertInfo.m_lstDxfLtype(e.RowIndex).PatternLength = CStr(dg.CurrentCell.Value)
            Case "colDxfLtypePattern"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxPattern_KeyPress
                    dataGridViewTextBox = Nothing
                End If
                ' The pattern is stored as the typed comma-separated text, with no parsing here.
                m_DxfConvertInfo.m_lstDxfLtype(e.RowIndex).Pattern = CStr(dg.CurrentCell.Value)
        End Select
    End Sub
#End Region

#Region " DgStyleSetting Event "
    ''' <summary>
    ''' DgStyleSettingのセル開始イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfStyleSetting_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgDxfStyleSetting.CellBeginEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim idx As Integer
        Dim prvIdx As Integer
        Dim str1 As String
        Dim str2 As String
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfStyleName"
                idx = e.RowIndex
                ' This is the same top-down walk for style names: the edit is redirected to the
                ' first empty name row when the row just above is empty.
                For prvIdx = e.RowIndex - 1 To 0 Step -1
                    str1 = CStr(dg.Rows(prvIdx).Cells("colDxfStyleName").Value)
                    If str1 IsNot Nothing And str1 <> "" Then
                        Exit For
                    End If
                    idx = idx - 1
                Next
                If idx < e.RowIndex Then
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    curCellChg_RowIndex = idx
                    curCellChg_ColIndex = dg.Columns("colDxfStyleName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
            ' Other style columns need this row's style name first; otherwise the focus goes to
            ' the name cell.
            Case Else
                str2 = CStr(dg.Rows(e.RowIndex).Cells("colDxfStyleName").Value)
                If str2 Is Nothing Or str2 = "" Then
                    e.Cancel = True
                    ' モジュール変数にカレントセルへの参照を保存
                    curCellChg_DGV = dg
                    curCellChg_RowIndex = e.RowIndex
                    curCellChg_ColIndex = dg.Columns("colDxfStyleName").Index
                    ' カレントセル変更イベントを呼ぶ
                    AddHandler Application.Idle, New EventHandler(AddressOf Application_Idle_CurrentCellChange)
                End If
        End Select
    End Sub

    ''' <summary>
    ''' DgStyleSettingの編集コントロール表示イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfStyleSetting_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgDxfStyleSetting.EditingControlShowing
        Dim dg As DataGridView = CType(sender, DataGridView)
        If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
            Select Case (dg.CurrentCell.OwningColumn.Name)
                Case "colDxfStyleName"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    AddHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                ' Height, width factor and angle share one float key filter, so the end-edit
                ' handler removes that one filter for all three columns.
                Case "colDxfStyleHeight", "colDxfStyleWidthFactor", "colDxfStyleAngle"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFloat_KeyPress
                ' Both font name columns share the font name key filter. Validation allows
                ' letters, digits and dots in these columns.
                Case "colDxfStylePrimaryFontName", "colDxfStyleBigFontName"
                    ' 編集中のコントロールのイベントを設定
                    dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                    AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFontName_KeyPress
            End Select
        End If
    End Sub

    ''' <summary>
    ''' DgStyleSettingのセル検証イベント(Canceledとなった場合に発生)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfStyleSetting_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgDxfStyleSetting.CellValidating
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim tryHeight As Double
        Dim tryWidthFactor As Double
        Dim tryAngle As Double
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfStyleName"
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9a-zA-Z]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStyleName, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfStyleHeight"
                ' This is the same two-step numeric check as for the pattern length. A minus sign
                ' is not an allowed character, so a negative height, width factor or angle such as
                ' "-15" is rejected.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9\.]") Or _
                        (e.FormattedValue <> "" And Not Double.TryParse(CStr(e.FormattedValue), tryHeight)) Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStyleHeight, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfStyleWidthFactor"
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9\.]") Or _
                        (e.FormattedValue <> "" And Not Double.TryParse(CStr(e.FormattedValue), tryWidthFactor)) Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStyleWidthFactor, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfStyleAngle"
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9\.]") Or _
                        (e.FormattedValue <> "" And Not Double.TryParse(CStr(e.FormattedValue), tryAngle)) Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStyleAngle, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfStylePrimaryFontName"
                ' Font names allow a dot besides letters and digits, so a name with an extension
                ' such as "abc.xyz" passes while a space or hyphen is rejected.
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9a-zA-Z\.]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStylePrimaryFontName, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
            Case "colDxfStyleBigFontName"
                If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9a-zA-Z\.]") Then
                    MsgBox(My.Resources.ErrMsgInvalidDxfStyleBigFontName, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                    e.Cancel = True
                End If
        End Select
    End Sub

    ''' <summary>
    ''' DgStyleSettingのセル終了イベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub dgDxfStyleSetting_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgDxfStyleSetting.CellEndEdit
        Dim dg As DataGridView = CType(sender, DataGridView)
        Dim styObjS As String
        Dim dgValS As String
        Select Case (dg.Columns(e.ColumnIndex).Name)
            Case "colDxfStyleName"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxAlphaNumber_KeyPress
                    RemoveHandler dataGridViewTextBox.KeyDown, AddressOf dgDxfLayerTextBox_KeyDown
                    dataGridViewTextBox = Nothing
                End If
                ' The old style name is captured before the list entry changes, so the references
                ' below can be matched against it.
                styObjS = m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).Name
                dgValS = CStr(dg.CurrentCell.Value)
                If styObjS <> dgValS Then
                    ' A style name is referenced by the conversion entries and by the style for
                    ' other text, so both follow the rename.
                    If styObjS <> "" Then
                        For Each convStyleObj As DxfConvertInfo.T_CONVERT_STYLE In m_DxfConvertInfo.m_lstConvStyle
                            If convStyleObj.DxfStyleName = styObjS Then
                                convStyleObj.DxfStyleName = dgValS
                            End If
                        Next
                        ' m_otherConvStyle is a single name, not a list, so one comparison is
                        ' enough to carry it over.
                        If m_DxfConvertInfo.m_otherConvStyle = styObjS Then
                            m_DxfConvertInfo.m_otherConvStyle = dgValS
                        End If
                    End If
                    ' The style entry itself is renamed only after every reference to the old name
                    ' has been updated.
                    m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).Name = dgValS
                End If
            Case "colDxfStyleHeight", "colDxfStyleWidthFactor", "colDxfStyleAngle"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFloat_KeyPress
                    dataGridViewTextBox = Nothing
                End If
                ' The outer case has already narrowed the column to the three numeric ones, so
                ' Case Else here can only be the angle column.
                Select Case (dg.Columns(e.ColumnIndex).Name)
                    Case "colDxfStyleHeight"
                        ' Each numeric value is stored as the typed string. CellValidating has
                        ' already accepted it as empty or parseable.
                        m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).Height = CStr(dg.CurrentCell.Value)
                    Case "colDxfStyleWidthFactor"
                        m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).WidthFactor = CStr(dg.CurrentCell.Value)
                    Case Else
                        m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).Angle = CStr(dg.CurrentCell.Value)
                End Select
            Case "colDxfStylePrimaryFontName", "colDxfStyleBigFontName"
                If dataGridViewTextBox IsNot Nothing Then
                    RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxFontName_KeyPress
                    dataGridViewTextBox = Nothing
                End If
                ' Both font columns share one branch, so the column name chooses which property of
                ' the style entry receives the value.
                If dg.Columns(e.ColumnIndex).Name = "colDxfStylePrimaryFontName" Then
                    m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).PrimaryFontName = CStr(dg.CurrentCell.Value)
                Else
                    m_DxfConvertInfo.m_lstDxfStyle(e.RowIndex).BigFontName = CStr(dg.CurrentCell.Value)
                End If
        End Select
    End Sub
#End Region
End Class
