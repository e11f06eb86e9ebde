' Event handlers for the DXF output form, all working on the shared m_DxfConvertInfo object and
' the form's m_b option fields. Selecting a tab clears that tab's grids and rebuilds them from
' m_DxfConvertInfo's lists. CellEndEdit handlers write the edited destination value back into the
' list item at the same row index. Shift+Delete on a definition tab removes a DXF layer, line type
' or style and blanks every reference to its name. The convert button checks the output path,
' copies the option controls into the m_b fields and calls DxfFileOutput. Parameter load and save
' go through DxfConvertInfo's FileLoad and FileSave.
Imports System.Text.RegularExpressions


Partial Public Class DxfOutput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Codes 0 to 4 index m_lstConvLtype and return that entry's DXF name, which can be "" after
    ''' the matching line type is deleted. Any code of 5 or more maps to "CONTINUOUS". For example,
    ''' 2 gives the third entry's name and 7 gives "CONTINUOUS".
    ''' </summary>
    Private Function ConvLType(ByVal LType As Integer) As String
        If LType < 5 Then
            ConvLType = m_DxfConvertInfo.m_lstConvLtype(LType).DxfLtypeName
        Else
            ConvLType = "CONTINUOUS"
        End If
    End Function

    'DXFレイヤ名称設定_KeyDownイベント 

    Private Sub dgDxfLayerTextBox_KeyDown(ByVal sender As Object, _
                                          ByVal e As System.Windows.Forms.KeyEventArgs)
        ' dgv and iRowIndex are set inside the Select and used again after it for the blank row
        ' and the renumbering.
        Dim dgv As DataGridView
        Dim iRowIndex As Integer

        ' The handler goes on only when Shift is held and the key is Delete. A plain Delete, or
        ' Shift with any other key, returns without suppressing the key.
        If ((Control.ModifierKeys And Keys.Shift) <> Keys.Shift) Or
            (e.KeyCode <> Keys.Delete) Then Return
        ' Only tabs 2, 3 and 4 hold DXF definition grids. On any other tab the key is left alone.
        Select Case tabCtrlDxfOut.SelectedIndex
            Case 2
                dgv = dgDxfLayerSetting
                iRowIndex = dgv.CurrentCell.RowIndex
                ' The current cell's value is read before the row is removed, because it is the
                ' name whose references get blanked below.
                Dim strDxfLayerName As String = CStr(dgv.CurrentCell.Value)
                ' The grid row and the list item are removed at the same index. This depends on
                ' the grid rows having been built in list order by the tab-change handler.
                dgv.Rows.RemoveAt(iRowIndex)
                m_DxfConvertInfo.m_lstDxfLayer.RemoveAt(iRowIndex)
                If strDxfLayerName <> "" Then
                    ' Each conversion entry that pointed at the removed layer name gets "", so no
                    ' entry keeps a name that no longer exists. This is skipped when the value is
                    ' "".
                    For Each ConvLayerName In m_DxfConvertInfo.m_lstConvLayer
                        If ConvLayerName.DxfLayerName = strDxfLayerName Then
                            ConvLayerName.DxfLayerName = ""
                        End If
                    Next
                End If
            Case 3
                dgv = dgDxfLtypeSetting
                iRowIndex = dgv.CurrentCell.RowIndex
                Dim strDxfLtypeName As String = CStr(dgv.CurrentCell.Value)
                dgv.Rows.RemoveAt(iRowIndex)
                m_DxfConvertInfo.m_lstDxfLtype.RemoveAt(iRowIndex)
                If strDxfLtypeName <> "" Then
                    ' A line type can be referenced from two places, the conversion list and each
                    ' DXF layer's LtypeName, so both are cleared.
                    For Each DxfConvLtype In m_DxfConvertInfo.m_lstConvLtype
                        If DxfConvLtype.DxfLtypeName = strDxfLtypeName Then
                            DxfConvLtype.DxfLtypeName = ""
                        End If
                    Next
                    For Each DxfLayerName In m_DxfConvertInfo.m_lstDxfLayer
                        If DxfLayerName.LtypeName = strDxfLtypeName Then
                            DxfLayerName.LtypeName = ""
                        End If
                    Next
                End If
            Case 4
                dgv = dgDxfStyleSetting
                iRowIndex = dgv.CurrentCell.RowIndex
                Dim strDxfLtypeName As String = CStr(dgv.CurrentCell.Value)
                dgv.Rows.RemoveAt(iRowIndex)
                m_DxfConvertInfo.m_lstDxfStyle.RemoveAt(iRowIndex)
                '変換先文字スタイル名の編集
                If strDxfLtypeName <> "" Then
                    ' A style name can be referenced by the conversion list and by
                    ' m_otherConvStyle, so both are cleared.
                    For Each ConvFontName In m_DxfConvertInfo.m_lstConvStyle
                        If ConvFontName.DxfStyleName = strDxfLtypeName Then
                            ConvFontName.DxfStyleName = ""
                        End If
                    Next
                    If m_DxfConvertInfo.m_otherConvStyle = strDxfLtypeName Then
                        m_DxfConvertInfo.m_otherConvStyle = ""
                    End If
                End If
            Case Else
                Return
        End Select
        ' One blank row is appended so the grid keeps the row count it had before the removal.
        dgv.Rows.Add()
        ' コンボボックス リスト再設定
        m_DxfConvertInfo.FillDxfLists()
        ' 連番更新
        Dim i As Integer
        ' Only rows from the removed index down are renumbered, because the rows above keep their
        ' numbers. Example: removing row index 2 of 5 and appending a blank row gives rows 2, 3
        ' and 4 the numbers 3, 4 and 5.
        For i = iRowIndex To dgv.Rows.Count - 1
            dgv.Rows(i).Cells(0).Value = i + 1
        Next

        ' Delateキーは無効
        e.SuppressKeyPress = True
    End Sub
    ' 属性データ数値入力制限
    Private Sub dataGridViewTextBoxNumber_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' With Ctrl held, the character is let through so shortcut chords keep working. Text that
        ' arrives by paste is therefore not filtered by this handler.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return
        Select Case e.KeyChar
            ' Digits and backspace pass. Any other character is marked handled, so the text box
            ' drops it.
            Case "0"c To "9"c _
                , ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    ' 属性データ小数点入力制限
    Private Sub dataGridViewTextBoxFloat_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same Ctrl pass-through as the integer filter.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return
        Select Case e.KeyChar
            ' Adds "." to the digit filter. Only the allowed characters are checked here, not how
            ' many dots the value has.
            Case "0"c To "9"c _
            , "."c _
            , ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    ' 属性名英数字入力制限
    Private Sub dataGridViewTextBoxAlphaNumber_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same Ctrl pass-through as the other filters.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return
        Select Case e.KeyChar
            ' Only ASCII letters and digits plus backspace are accepted, so symbols and full-width
            ' characters are dropped.
            Case "0"c To "9"c, "a"c To "z"c, "A"c To "Z"c _
            , ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    ' 破線ピッチ設定
    Private Sub dataGridViewTextBoxPattern_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same Ctrl pass-through as the other filters.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return
        Select Case e.KeyChar
            ' Commas separate the pitch values, and "-" and "." allow signed decimals. For
            ' example, "5,-2.5" can be typed.
            Case "0"c To "9"c _
            , ","c _
            , "."c _
            , "-"c _
            , ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    ' フォントファイル名入力制限
    Private Sub dataGridViewTextBoxFontName_KeyPress(ByVal sender As Object, _
                                         ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Same Ctrl pass-through as the other filters.
        If (Control.ModifierKeys And Keys.Control) = Keys.Control Then Return
        Select Case e.KeyChar
            ' Letters, digits and "." are accepted, enough for a file name with an extension.
            Case "0"c To "9"c, "a"c To "z"c, "A"c To "Z"c _
            , "."c _
            , ControlChars.Back
            Case Else
                e.Handled = True
        End Select
    End Sub

    Private Sub Application_Idle_CurrentCellChange(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The handler removes itself first, so each AddHandler on Application.Idle moves the
        ' current cell only once.
        RemoveHandler Application.Idle, AddressOf Application_Idle_CurrentCellChange
        ' Selects the cell at the stored row and column of curCellChg_DGV. Those three fields must
        ' be set before the handler is attached.
        curCellChg_DGV.CurrentCell = curCellChg_DGV.Rows(curCellChg_RowIndex).Cells(curCellChg_ColIndex)
    End Sub


#Region "イベント処理"
    'フォームロード
    Private Sub DxfOutput_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Initialize runs before the option controls are set from the m_b fields.
        Me.Text = My.Resources.DxfOutputTitle
        '初期化
        Initialize()

        ' Exactly one of the two scale radio buttons ends up checked. On convert, only rdFullScale
        ' is read back.
        If m_bFullScale Then
            rdFullScale.Checked = True
        Else
            rdReducedScale.Checked = True
        End If
        ckUnuseTables.Checked = m_bUnuseTables          '変換に応じて非使用テーブルも出力
        ckUseBlocks.Checked = m_bUseBlocks                    '必ずブロック定義を生成
        ckUseDefaultColor.Checked = m_bUseDefaultColor                  'デフォルト色でブロック指定
        ckAddDefaultColorNo.Checked = m_bAddDefaultColorNo              '線色番号に基本線色番号(JWCADの色番号)を加算
    End Sub

    'タブ変更時
    Private Sub tabCtrlDxfOut_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tabCtrlDxfOut.SelectedIndexChanged
        ' dgCol is reused for each tab's combo column, and iRowIndex is reused both for grid rows
        ' and for combo box indexes.
        Dim dgCol As DataGridViewComboBoxColumn
        Dim iRowIndex As Integer
        ' Each tab reloads its grids from m_DxfConvertInfo every time it is selected. Deletions or
        ' edits made on the definition tabs therefore show up here as changed combo choices.
        Select Case tabCtrlDxfOut.SelectedIndex
            Case 0 ' レイヤ・線色設定
                dgLayerSetting.Rows.Clear()
                dgPenNoSetting.Rows.Clear()
                ' The destination layer combo starts with the "no conversion" entry. After it come
                ' the DXF layer names, with blank names skipped so empty placeholder rows are not
                ' offered.
                dgCol = dgLayerSetting.Columns("colDstLayerName")
                dgCol.Items.Clear()
                dgCol.Items.Add(My.Resources.NoConvertString)
                For Each dxfLayer As DxfConvertInfo.T_DXF_LAYER In m_DxfConvertInfo.m_lstDxfLayer
                    If dxfLayer.Name <> "" Then dgCol.Items.Add(dxfLayer.Name)
                Next
                For Each convLayer As DxfConvertInfo.T_CONVERT_LAYER In m_DxfConvertInfo.m_lstConvLayer
                    dgLayerSetting.Rows.Add()
                    iRowIndex = dgLayerSetting.Rows.Count - 1
                    ' Layer rows are numbered from 1.
                    dgLayerSetting.Rows(iRowIndex).Cells(0).Value = iRowIndex + 1
                    dgLayerSetting.Rows(iRowIndex).Cells(1).Value = convLayer.LayerName
                    dgLayerSetting.Rows(iRowIndex).Cells(2).Value = convLayer.DxfLayerName
                Next
                For Each convPen In m_DxfConvertInfo.m_lstConvPen
                    dgPenNoSetting.Rows.Add()
                    iRowIndex = dgPenNoSetting.Rows.Count - 1
                    ' Pen rows are numbered with the row index itself, so the first pen row shows
                    ' 0.
                    dgPenNoSetting.Rows(iRowIndex).Cells(0).Value = iRowIndex
                    dgPenNoSetting.Rows(iRowIndex).Cells(1).Value = convPen.DxfColorNumber
                Next
            Case 1 ' 線種・文字スタイル設定
                dgLtypeSetting.Rows.Clear()
                dgStyleSetting.Rows.Clear()
                ' The other-text style combo box receives the same non-blank style names as the
                ' style grid's destination column.
                cmbOtherStyle.Items.Clear()
                dgCol = dgLtypeSetting.Columns("colDstLtypeName")
                dgCol.Items.Clear()
                For Each dxfLtype As DxfConvertInfo.T_DXF_LTYPE In m_DxfConvertInfo.m_lstDxfLtype
                    If dxfLtype.Name <> "" Then dgCol.Items.Add(dxfLtype.Name)
                Next
                For Each convLtype As DxfConvertInfo.T_CONVERT_LTYPE In m_DxfConvertInfo.m_lstConvLtype
                    dgLtypeSetting.Rows.Add()
                    iRowIndex = dgLtypeSetting.Rows.Count - 1
                    dgLtypeSetting.Rows(iRowIndex).Cells(0).Value = convLtype.LtypeName
                    dgLtypeSetting.Rows(iRowIndex).Cells(1).Value = convLtype.DxfLtypeName
                Next
                dgCol = dgStyleSetting.Columns("colDstStyleName")
                dgCol.Items.Clear()
                For Each dxfStyle In m_DxfConvertInfo.m_lstDxfStyle
                    If dxfStyle.Name <> "" Then
                        dgCol.Items.Add(dxfStyle.Name)
                        cmbOtherStyle.Items.Add(dxfStyle.Name)
                    End If
                Next
                For Each convStyle As DxfConvertInfo.T_CONVERT_STYLE In m_DxfConvertInfo.m_lstConvStyle
                    dgStyleSetting.Rows.Add()
                    iRowIndex = dgStyleSetting.Rows.Count - 1
                    dgStyleSetting.Rows(iRowIndex).Cells(0).Value = convStyle.StyleName
                    dgStyleSetting.Rows(iRowIndex).Cells(1).Value = convStyle.DxfStyleName
                Next
                'その他説明文字の文字スタイルコンボボックスの選択設定
                If cmbOtherStyle.Items.Count > 0 Then
                    ' コンボボックスが空以外ならForm上で表示されているアイテムを初期設定
                    If m_DxfConvertInfo.m_otherConvStyle <> "" Then
                        ' スタイル名が""以外ならスタイル名にあうアイテムを選択
                        cmbOtherStyle.SelectedIndex = 0
                        ' If no item equals the stored name, index 0, set just above, stays
                        ' selected.
                        For iRowIndex = 0 To cmbOtherStyle.Items.Count - 1
                            If cmbOtherStyle.Items(iRowIndex) = m_DxfConvertInfo.m_otherConvStyle Then
                                cmbOtherStyle.SelectedIndex = iRowIndex
                                Exit For
                            End If
                        Next
                    Else
                        ' スタイル名が""なら先頭のアイテムを選択
                        cmbOtherStyle.SelectedIndex = 0
                    End If
                    ' The stored style is overwritten with the selected item. While the list has
                    ' items, it therefore always holds a listed name. Example: a stored "S9" with
                    ' items "A" and "B" becomes "A".
                    m_DxfConvertInfo.m_otherConvStyle = CStr(cmbOtherStyle.Items(cmbOtherStyle.SelectedIndex))
                Else
                    ' コンボボックスが空ならスタイル名を空にする
                    m_DxfConvertInfo.m_otherConvStyle = ""
                End If

            ' The line type column on the layer grid offers only non-blank line type names.
            Case 2 ' DXFレイヤ名称設定
                dgDxfLayerSetting.Rows.Clear()
                dgCol = dgDxfLayerSetting.Columns("colDxfLtypeNameOnLayer")
                dgCol.Items.Clear()
                For Each dxfLtype In m_DxfConvertInfo.m_lstDxfLtype
                    If dxfLtype.Name <> "" Then dgCol.Items.Add(dxfLtype.Name)
                Next
                For Each dxfLayer In m_DxfConvertInfo.m_lstDxfLayer
                    dgDxfLayerSetting.Rows.Add()
                    iRowIndex = dgDxfLayerSetting.Rows.Count - 1
                    dgDxfLayerSetting.Rows(iRowIndex).Cells(0).Value = iRowIndex + 1
                    dgDxfLayerSetting.Rows(iRowIndex).Cells(1).Value = dxfLayer.Name
                    dgDxfLayerSetting.Rows(iRowIndex).Cells(2).Value = dxfLayer.ColorNumber
                    dgDxfLayerSetting.Rows(iRowIndex).Cells(3).Value = dxfLayer.LtypeName
                Next

            ' Line type definition rows are numbered from 1. Name, description, pattern length and
            ' pattern follow in the next columns.
            Case 3 ' DXF線種設定
                dgDxfLtypeSetting.Rows.Clear()
                For Each dxfLtype In m_DxfConvertInfo.m_lstDxfLtype
                    dgDxfLtypeSetting.Rows.Add()
                    iRowIndex = dgDxfLtypeSetting.Rows.Count - 1
                    dgDxfLtypeSetting.Rows(iRowIndex).Cells(0).Value = iRowIndex + 1
                    dgDxfLtypeSetting.Rows(iRowIndex).Cells(1).Value = dxfLtype.Name
                    dgDxfLtypeSetting.Rows(iRowIndex).Cells(2).Value = dxfLtype.Description
                    dgDxfLtypeSetting.Rows(iRowIndex).Cells(3).Value = dxfLtype.PatternLength
                    dgDxfLtypeSetting.Rows(iRowIndex).Cells(4).Value = dxfLtype.Pattern
                Next

            ' Style definition rows are numbered from 1. Height, width factor, angle and the two
            ' font names follow in the next columns.
            Case 4 ' DXF文字スタイル設定
                dgDxfStyleSetting.Rows.Clear()
                For Each dxfStyle In m_DxfConvertInfo.m_lstDxfStyle
                    dgDxfStyleSetting.Rows.Add()
                    iRowIndex = dgDxfStyleSetting.Rows.Count - 1
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(0).Value = iRowIndex + 1
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(1).Value = dxfStyle.Name
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(2).Value = dxfStyle.Height
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(3).Value = dxfStyle.WidthFactor
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(4).Value = dxfStyle.Angle
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(5).Value = dxfStyle.PrimaryFontName
                    dgDxfStyleSetting.Rows(iRowIndex).Cells(6).Value = dxfStyle.BigFontName
                Next
        End Select

    End Sub

    'キャンセルボタンクリック
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' DXF変換ボタンクリック
    ''' </summary>
    Private Sub btnDxfConvert_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDxfConvert.Click
        Dim strFixFilename As String

        '変換リストボックスに図面が選択されていれば変換実施
        If lstTitle.SelectedItems.Count = 0 Then
            ' Conversion requires at least one drawing selected in lstTitle.
            MsgBox(My.Resources.ErrMsgNoDrawingMap, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
            Return
        End If

        '出力ファイル
        strFixFilename = txDxfFilename.Text
        If strFixFilename = "" Then
            MsgBox(My.Resources.ErrMsgNoConvertFilename, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
            Return
        End If
        ' Both tests are always evaluated. A bare name such as "a.dxf" gives an empty directory,
        ' which Directory.Exists reports as missing, so it is rejected. A path ending in a
        ' separator gives an empty file name and is rejected too.
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(strFixFilename)) Or IO.Path.GetFileName(strFixFilename) = "" Then
            MsgBox(My.Resources.ErrMsgInvalidConvertFilename, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
            Return
        End If
        ' The extension check ignores case. If the extension does not match, the uppercase
        ' extension is appended to the whole name. Example: with the setting "dxf", "plan.dxf" is
        ' kept and "plan.txt" becomes "plan.txt.DXF".
        If IO.Path.GetExtension(strFixFilename).ToUpper <> "." & My.Settings.DxfFileExtension.ToUpper Then
            strFixFilename = strFixFilename & "." & My.Settings.DxfFileExtension.ToUpper
        End If

        Me.Cursor = Cursors.WaitCursor

        'DXF設定
        m_bFullScale = rdFullScale.Checked
        ' The option controls are copied into the m_b fields before DxfFileOutput is called. The
        ' loaded values are then replaced by whatever the user has checked.
        m_bUnuseTables = ckUnuseTables.Checked

        m_bUseBlocks = ckUseBlocks.Checked
        m_bUseDefaultColor = ckUseDefaultColor.Checked
        m_bAddDefaultColorNo = ckAddDefaultColorNo.Checked

        'プログレスバー設定
        prgBarConverting.Visible = True
        ' The progress bar is given the file name text box's exact bounds, so it covers the box
        ' while the conversion runs.
        prgBarConverting.Left = txDxfFilename.Left
        prgBarConverting.Top = txDxfFilename.Top
        prgBarConverting.Width = txDxfFilename.Width
        prgBarConverting.Height = txDxfFilename.Height

        '変換実施
        DxfFileOutput(strFixFilename)
        '変換終了後プログレスバー非表示
        prgBarConverting.Visible = False
        ' The cursor and progress bar are reset only after DxfFileOutput returns.
        Me.Cursor = Cursors.Default
    End Sub

    'DXFファイル設定「参照(F)・・・」ボタンクリック
    Private Sub btReferDxfFilename_Click(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles btReferDxfFilename.Click
        Dim fname As String

        ' This save dialog is shared with parameter saving. Title, filter and extension are
        ' therefore set again on every click.
        cmnDlgSaveFile.Title = My.Resources.DxfOutputTitle
        cmnDlgSaveFile.Filter = My.Resources.DxfOutputFileFilter
        cmnDlgSaveFile.DefaultExt = My.Settings.DxfFileExtension.ToUpper

        ' The trimmed text box value seeds the dialog's folder and file name. An empty value
        ' clears the file name left over from an earlier use.
        fname = Trim(txDxfFilename.Text)
        If fname <> "" Then
            cmnDlgSaveFile.InitialDirectory = IO.Path.GetDirectoryName(fname)
            cmnDlgSaveFile.FileName = IO.Path.GetFileName(fname)
        Else
            cmnDlgSaveFile.FileName = ""
        End If
        If cmnDlgSaveFile.ShowDialog() = DialogResult.OK Then
            txDxfFilename.Text = Trim(cmnDlgSaveFile.FileName)
        End If
    End Sub

    'パラメータ読込(F)ボタンクリック
    Private Sub btnLoadParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadParameter.Click
        ' The load dialog's title, filter and default extension are set on every click.
        cmnDlgLoadFile.Title = My.Resources.DxfParamFileLoadTitle
        cmnDlgLoadFile.Filter = My.Resources.DxfParamFileFilter
        cmnDlgLoadFile.DefaultExt = My.Settings.DxfParamFileExtension

        If cmnDlgLoadFile.ShowDialog() = DialogResult.OK Then
            m_DxfConvertInfo.FileLoad(Trim(cmnDlgLoadFile.FileName))
            ' Calls the tab handler directly to rebuild the visible tab from the loaded data. The
            ' handler reads neither sender nor e, so Nothing is passed for both.
            tabCtrlDxfOut_SelectedIndexChanged(Nothing, Nothing)
        End If
    End Sub

    'パラメータ保存(S)ボタンクリック
    Private Sub btnSaveParameter_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSaveParameter.Click
        cmnDlgSaveFile.Title = My.Resources.DxfParamFileSaveTitle
        cmnDlgSaveFile.Filter = My.Resources.DxfParamFileFilter
        cmnDlgSaveFile.DefaultExt = My.Settings.DxfParamFileExtension
        ' The last saved parameter file is offered as the starting folder and name.
        ' m_strPrevParamFilename changes only when the dialog returns OK.
        If m_strPrevParamFilename <> "" Then
            cmnDlgSaveFile.InitialDirectory = IO.Path.GetDirectoryName(m_strPrevParamFilename)
            cmnDlgSaveFile.FileName = IO.Path.GetFileName(m_strPrevParamFilename)
        Else
            cmnDlgSaveFile.FileName = ""
        End If
        If cmnDlgSaveFile.ShowDialog() = DialogResult.OK Then
            m_strPrevParamFilename = Trim(cmnDlgSaveFile.FileName)
            m_DxfConvertInfo.FileSave(m_strPrevParamFilename)
        End If
    End Sub

    ''' <summary>
    ''' DXF変換元のレイヤ設定入力終了時のイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' "レイヤ名称"はNOT NULL,英数字
    ''' </remarks>
    Private Sub dgLayerSetting_CellEndEdit(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLayerSetting.CellEndEdit
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        ' Only the destination column is written back. e.RowIndex is valid for m_lstConvLayer
        ' because tab 0 builds one row per list item in list order. The value comes from
        ' CurrentCell, not from the cell at e's indexes.
        If dg.Columns(e.ColumnIndex).Name = "colDstLayerName" Then
            m_DxfConvertInfo.m_lstConvLayer(e.RowIndex).DxfLayerName = _
                CStr(dg.CurrentCell.Value)
        End If
    End Sub

    ''' <summary>
    ''' DXF変換先線色の設定入力中のイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' 数値のみ入力可能
    ''' </remarks>
    Private Sub dgPenNoSetting_EditingControlShowing(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgPenNoSetting.EditingControlShowing
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        ' 変換先線色番号(0～255)
        If dg.CurrentCell.OwningColumn.Name = "colDstPenNo" Then
            If TypeOf e.Control Is DataGridViewTextBoxEditingControl Then
                dataGridViewTextBox = CType(e.Control, DataGridViewTextBoxEditingControl)
                AddHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxNumber_KeyPress
            End If
        End If
    End Sub

    ''' <summary>
    ''' DXF変換先線色の設定入力のバリデーション
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    '''変換先色は0，1～255の整数
    ''' </remarks>
    Private Sub dgPenNoSetting_CellValidating(ByVal sender As Object, _
                                  ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgPenNoSetting.CellValidating
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        If dg.Columns(e.ColumnIndex).Name = "colDstPenNo" Then
            ' The pattern matches any character other than 0 to 9, so "12a" is rejected. An empty
            ' value contains no such character and passes.
            If Regex.IsMatch(CStr(e.FormattedValue), "[^0-9]") Then
                MsgBox(My.Resources.ErrMsgInvalidConvertedPenNo, MsgBoxStyle.Exclamation, My.Resources.DxfOutputTitle)
                ' Cancelling keeps the cell in edit mode until the value is corrected.
                e.Cancel = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' DXF変換先線色の設定入力終了時のイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub dgPenNoSetting_CellEndEdit(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgPenNoSetting.CellEndEdit
        ' The KeyPress filter is detached when any cell's edit ends, so it does not stay on the
        ' editing control when that control is used for later edits.
        If dataGridViewTextBox IsNot Nothing Then
            RemoveHandler dataGridViewTextBox.KeyPress, AddressOf dataGridViewTextBoxNumber_KeyPress
            dataGridViewTextBox = Nothing
        End If
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        If dg.Columns(e.ColumnIndex).Name = "colDstPenNo" Then
            ' The edited value is stored as a string at the matching row of m_lstConvPen. Rows
            ' line up one to one with that list.
            m_DxfConvertInfo.m_lstConvPen(e.RowIndex).DxfColorNumber = _
                        CStr(dg.CurrentCell.Value)
        End If
    End Sub

    ''' <summary>
    ''' DXF変換先線種の設定入力終了時のイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' 線種名はJWCADの線種名，NOT NULL，英数字
    ''' </remarks>
    Private Sub dgLtypeSetting_CellEndEdit(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLtypeSetting.CellEndEdit
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        ' Rows line up one to one with m_lstConvLtype, as built on tab 1, so e.RowIndex selects
        ' the entry.
        If dg.Columns(e.ColumnIndex).Name = "colDstLtypeName" Then
            m_DxfConvertInfo.m_lstConvLtype(e.RowIndex).DxfLtypeName = _
                        CStr(dg.CurrentCell.Value)
        End If
    End Sub

    ''' <summary>
    ''' DXF文字スタイル設定入力終了時のイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub dgStyleSetting_CellEndEdit(ByVal sender As Object, _
                                    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgStyleSetting.CellEndEdit
        Dim dg As DataGridView
        dg = CType(sender, DataGridView)
        ' Rows line up one to one with m_lstConvStyle, as built on tab 1, so e.RowIndex selects
        ' the entry.
        If dg.Columns(e.ColumnIndex).Name = "colDstStyleName" Then
            m_DxfConvertInfo.m_lstConvStyle(e.RowIndex).DxfStyleName = _
                        CStr(dg.CurrentCell.Value)
        End If
    End Sub

    ''' <summary>
    ''' その他説明文字スタイルコンボボックスのLeaveイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks></remarks>
    Private Sub cmbOtherStyle_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbOtherStyle.Leave
        ' With no selection (index -1), leaving the combo keeps the previously stored style name.
        If cmbOtherStyle.SelectedIndex >= 0 Then
            m_DxfConvertInfo.m_otherConvStyle = CStr(cmbOtherStyle.Items(cmbOtherStyle.SelectedIndex))
        End If
    End Sub

    ''' <summary>
    ''' デフォルトカラー色指定選択チェックボックスのイベント
    ''' </summary>
    ''' <param name="sender">イベントを発生させたオブジェクト</param>
    ''' <param name="e">イベント引数</param>
    ''' <remarks>
    ''' デフォルトカラー色指定選択チェックボックスにチェックが入っていれば"線色番号にJWCADの基本線色番号を加算"を有効にする
    ''' チェックが入っていなければ無効にする
    ''' </remarks>
    Private Sub ckUseDefaultColor_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ckUseDefaultColor.Click
        ' The add-default-color option can be changed only while default-color block mode is
        ' checked. Its checked state is kept either way and still copied to the option field on
        ' convert.
        If ckUseDefaultColor.Checked Then
            ckAddDefaultColorNo.Enabled = True
        Else
            ckAddDefaultColorNo.Enabled = False
        End If
    End Sub
#End Region

End Class
