' Shared helpers move integer values between form controls and code: indexes to and from
' radio-button arrays, value arrays to and from GcNumber controls, and single values to and from
' FarPoint Spread cells. For the cell helpers, -1 means "no value": SetSpreadCellValue skips
' negatives, and GetSpreadCellValue returns -1 for empty or locked cells. The range helpers take a
' start cell and counts, where a negative count covers the rest of the sheet. The remaining
' helpers fill combo cells, clear ranges, turn off Spread's Enter/Tab handling and step the active
' cell.
Imports DrmTekkin.Const
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports GrapeCity.Win.Editors
Imports FarPoint.Win.Spread.Model

<System.Runtime.InteropServices.ComVisible(False)> _
Public MustInherit Class InputCommon

#Region "リード線、コード線（Open,Center使い方）"
    ''' <summary>
    ''' Only the button whose index equals value is checked and the rest are cleared. For example,
    ''' value 1 with three buttons checks radios(1). A value outside the bounds leaves every button
    ''' unchecked.
    ''' </summary>
    Public Shared Sub SetRadio(ByVal value As Integer, ByRef radios() As RadioButton)
        For idx As Integer = LBound(radios) To UBound(radios)
            radios(idx).Checked = (value = idx)
        Next
    End Sub
    ''' <summary>
    ''' The first checked index wins. If none is checked, value keeps whatever the caller passed in.
    ''' </summary>
    Public Shared Sub GetRadio(ByRef value As Integer, ByRef radios() As RadioButton)
        For idx As Integer = LBound(radios) To UBound(radios)
            If radios(idx).Checked = True Then
                value = idx
                Exit For
            End If
        Next
    End Sub
#End Region

#Region "開き、中心（一端、両端）"
    ''' <summary>
    ''' The loop runs over the bounds of values, so numbers must have at least as many elements;
    ''' extra controls are left untouched.
    ''' </summary>
    Public Shared Sub SetNumbers(ByRef values() As Integer, ByRef numbers() As GcNumber)
        For idx As Integer = LBound(values) To UBound(values)
            numbers(idx).Value = values(idx)
        Next
    End Sub
    Public Shared Sub GetNumbers(ByRef values() As Integer, ByRef numbers() As GcNumber)
        For idx As Integer = LBound(values) To UBound(values)
            ' A disabled control yields Nothing, which converts to 0 for Integer, so disabled
            ' inputs read as 0 whatever they display.
            values(idx) = CType(IIf(Not numbers(idx).Enabled, Nothing, numbers(idx).Value), Integer)
        Next
    End Sub

#End Region

#Region "スプレッドコンボ"
    Public Shared Sub SetSpreadComboItems _
                                (ByRef sheet As FarPoint.Win.Spread.SheetView, _
                                 ByVal startRow As Integer, _
                                 ByVal startCol As Integer, _
                                 ByVal numRow As Integer, _
                                 ByVal numCol As Integer, _
                                 ByRef items() As String, _
                                 ByRef itemDatas() As String)

        If (startRow < 0) Then Return
        If (startCol < 0) Then Return

        ' A negative count runs to the last row or column; otherwise the range ends count-1 past
        ' the start. For example, startRow 2 and numRow 3 gives rows 2 to 4.
        Dim endRow As Integer = (IIf(numRow < 0, sheet.RowCount, startRow + numRow)) - 1
        Dim endCol As Integer = (IIf(numCol < 0, sheet.ColumnCount, startCol + numCol)) - 1

        For row As Integer = startRow To endRow
            For col As Integer = startCol To endCol
                ' Cells that are not combo cells are skipped, so a range may mix cell types.
                If Not (TypeOf sheet.Cells(row, col).CellType Is ComboBoxCellType) Then Continue For
                CType(sheet.Cells(row, col).CellType, ComboBoxCellType).Items = items
                ' ItemData is replaced only when itemDatas is given; otherwise the cell keeps its
                ' existing item data.
                If (IsNothing(itemDatas) = False) Then
                    CType(sheet.Cells(row, col).CellType, ComboBoxCellType).ItemData = itemDatas
                End If
            Next
        Next
    End Sub
    Public Shared Sub SetSpreadCellValue (ByRef sheet As FarPoint.Win.Spread.SheetView, _
                                     ByVal row As Integer, _
                                     ByVal col As Integer, _
                                     ByVal value As Integer)

        ' Negative values leave the cell unchanged rather than clearing it.
        If value < 0 Then Return
        sheet.Cells(row, col).Value = CObj(value)

    End Sub
    Public Shared Sub GetSpreadCellValue( _
                                    ByRef sheet As FarPoint.Win.Spread.SheetView, _
                                    ByVal row As Integer, _
                                    ByVal col As Integer, _
                                    ByRef value As Integer)


        ' The result stays -1 when the cell shows no text or is locked, so a locked cell never
        ' reports a value even if it is filled.
        Dim tmpValue As Integer = -1
        If String.IsNullOrEmpty(sheet.Cells(row, col).Text) = False Then
            If sheet.Cells(row, col).Locked = False Then
                tmpValue = CType(sheet.Cells(row, col).Value, Integer)
            End If
        End If
        value = tmpValue
    End Sub

    Public Shared Sub ClearSpreadCellValue( _
                                      ByRef sheet As FarPoint.Win.Spread.SheetView, _
                                      ByVal startRow As Integer, _
                                      ByVal startCol As Integer, _
                                      ByVal numRow As Integer, _
                                      ByVal numCol As Integer)

        If (startRow < 0) Then Return
        If (startCol < 0) Then Return

        ' Here a negative count becomes the full RowCount or ColumnCount as a count, not an end
        ' index as in SetSpreadComboItems.
        numRow = IIf(numRow < 0, sheet.RowCount, numRow)
        numCol = IIf(numCol < 0, sheet.ColumnCount, numCol)

        ' DirectCast requires the sheet's data model to be a DefaultSheetDataModel and throws
        ' InvalidCastException otherwise.
        DirectCast(sheet.Models.Data, DefaultSheetDataModel).ClearData(startRow, startCol, numRow, numCol)

    End Sub

    Public Shared Sub RemoveSpreadOriginalKeyEvent (ByRef spread As FarPoint.Win.Spread.FpSpread)

        Dim inputmap As FarPoint.Win.Spread.InputMap = New FarPoint.Win.Spread.InputMap()
        inputmap = spread.GetInputMap(FarPoint.Win.Spread.InputMapMode.WhenAncestorOfFocused)

        ' Mapping Enter and Tab to SpreadActions.None removes Spread's built-in handling of those
        ' keys while focus is inside the control, leaving movement to other code such as
        ' MoveSpreadNextCell.
        inputmap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Enter, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.None)
        inputmap.Put(New FarPoint.Win.Spread.Keystroke(System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.None), FarPoint.Win.Spread.SpreadActions.None)

    End Sub

    Public Shared Sub MoveSpreadNextCell (ByRef sheet As FarPoint.Win.Spread.SheetView, _
                                          ByVal dir As E_SpreadNextDir)

                ' The index is set directly with no clamping, so the caller decides what happens
                ' at the sheet's edges.
                Select Case dir
                    Case E_SpreadNextDir.Right
                        sheet.ActiveColumnIndex = sheet.ActiveColumnIndex + 1
                    Case E_SpreadNextDir.Left
                        sheet.ActiveColumnIndex = sheet.ActiveColumnIndex - 1
                    Case E_SpreadNextDir.Up
                        sheet.ActiveRowIndex = sheet.ActiveRowIndex - 1
                    Case E_SpreadNextDir.Down
                        sheet.ActiveRowIndex = sheet.ActiveRowIndex + 1
                End Select

    End Sub
#End Region

End Class
