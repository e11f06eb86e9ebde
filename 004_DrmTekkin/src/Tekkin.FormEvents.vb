' Backs the bar-list editing form: it fills the unit-weight grid, moves the cursor between
' editable cells on Enter or Tab, recalculates each row's masses as cells change, and writes the
' grid back on OK or discards it on Cancel. Each grid's EditModeOn handler sets curSheet, and
' MoveNext works on that sheet. CopySheetToWkTbl rebuilds WkTekTbl from TekkinGridSheet and has to
' run before any code reads WkTekTbl. TekkinGrid_Change sets bReqSavTek, which CancelButton_Click
' checks before it closes the form. OK sets the process exit code to 0 and Cancel sets it to 1.
Option Strict Off
Option Explicit On

Imports System.Linq
Imports System.Collections.Generic
Imports System.Runtime.InteropServices
Imports System.Xml.Serialization
Imports System.Text.RegularExpressions
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports DrmInterface.FileInc

Partial Public Class Tekkin
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Makes two passes over SDWeight(1..51): the first counts the entries above zero to size the
    ''' sheet, and the second fills one row per such entry in index order. Row labels come from
    ''' Right(Str(i), 2), and Str puts a leading space on positive numbers, so i = 5 gives " 5" and
    ''' i = 13 gives "13". The "D" prefix is added unless WeightName starts with 普通丸鋼. WeightName is
    ''' only read here.
    ''' </summary>
    Public Sub SetWeightGrid(ByRef WeightName As String)
        Dim ResCnt As Integer
        ResCnt = 0
        For i = 1 To 51
            If SDWeight(i) > 0 Then
                ResCnt = ResCnt + 1
            End If
        Next i

        With WeightGridSheet
            .Rows.Clear()
            .RowCount = ResCnt
            ResCnt = 0

            For i = 1 To 51
                If SDWeight(i) > 0 Then
                    ResCnt = ResCnt + 1
                    If WeightName Like "普通丸鋼*" Then
                        .Rows(ResCnt - 1).Label = Right(Str(i), 2)
                    Else
                        .Rows(ResCnt - 1).Label = "D" & Right(Str(i), 2)
                    End If
                    .Cells(ResCnt - 1, 0).Value = SDWeight(i)

                    ' 表示項目
                    .Cells(ResCnt - 1, 1).Locked = True
                End If
            Next i
        End With
    End Sub


#Region "画面制御"

    ''' <summary>
    ''' キー押下時の動作を設定します.
    ''' </summary>
    ''' <remarks>文字列入力の Enter 押下時に, 次の入力可能セルに移動する処理をb定義します.</remarks>
    Private Sub Tekkin_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Me.KeyDown
        ' Enter acts like Tab, and Shift+Enter moves backwards. This form-level handler only sees
        ' the key while KeyPreview is True, which the checkbox edit mode turns off.
        If e.KeyCode = Keys.Enter Then
            ProcessTabKey(Not e.Shift)
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' スプレッド編集開始時の動作を設定します.
    ''' </summary>
    ''' <param name="sender">イベントの発生元. 指定されたスプレッドコントロール.</param>
    ''' <param name="e">イベント引数.</param>
    ''' <remarks>編集モード開始時に, 次の入力可能セルに移動する処理を定義します.</remarks>
    Private Sub TekkinGrid_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles TekkinGrid.EditModeOn
        Dim Row, Col As Integer
        Row = TekkinGridSheet.ActiveRowIndex
        Col = TekkinGridSheet.ActiveColumnIndex
        ' For a checkbox cell, KeyPreview is turned off so the form-level Enter handler above does
        ' not also move focus. Assigning Check connects CheckBox_KeyDown through its Handles
        ' clause. Every other cell type gets EditingControl_KeyDown on its editor.
        If TypeOf (TekkinGridSheet.GetCellType(Row, Col)) Is CheckBoxCellType Then
            KeyPreview = False
            Check = DirectCast(TekkinGrid.EditingControl, FarPoint.Win.FpCheckBox)
            AddHandler KeyDown, AddressOf CheckBox_KeyDown
        Else
            AddHandler TekkinGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
        End If
        ' MoveNext and EditingControl_KeyDown act on curSheet, so it has to name the grid that is
        ' being edited.
        curSheet = TekkinGridSheet
    End Sub

    Private Sub TekkinGrid_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles TekkinGrid.EditModeOff
        Dim Row, Col As Integer
        Row = TekkinGridSheet.ActiveRowIndex
        Col = TekkinGridSheet.ActiveColumnIndex
        ' Reads the cell type from the active cell again to undo exactly what EditModeOn attached,
        ' so the same cell must still be active when edit mode ends.
        If TypeOf (TekkinGridSheet.GetCellType(Row, Col)) Is CheckBoxCellType Then
            KeyPreview = True
            RemoveHandler KeyDown, AddressOf CheckBox_KeyDown
            Check = Nothing
        Else
            RemoveHandler TekkinGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
        End If
    End Sub

    Private Sub CheckBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles Check.KeyDown
        ' Marking the key handled stops the default Enter or Tab behaviour before MoveNext moves
        ' to the next free cell itself.
        If CBool(e.KeyCode() = Keys.Enter) OrElse (e.KeyCode() = Keys.Tab) Then
            e.Handled = True
            MoveNext()
        End If
    End Sub

    ''' <summary>
    ''' Same wiring as the bar grid for text cells. The weight grid has no checkbox branch.
    ''' </summary>
    Private Sub WeightGrid_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles WeightGrid.EditModeOn
        curSheet = WeightGridSheet
        AddHandler WeightGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    Private Sub WeightGrid_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles WeightGrid.EditModeOff
        RemoveHandler WeightGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    ''' <summary>
    ''' Same pattern for the item grid: curSheet is set, and the shared key handler stays attached
    ''' until EditModeOff.
    ''' </summary>
    Private Sub ItemGrid_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles ItemGrid.EditModeOn
        curSheet = ItemGridSheet
        AddHandler ItemGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    Private Sub ItemGrid_EditModeOff(ByVal sender As Object, ByVal e As EventArgs) Handles ItemGrid.EditModeOff
        RemoveHandler ItemGrid.EditingControl.KeyDown, AddressOf EditingControl_KeyDown
    End Sub

    ''' <summary>
    ''' スプレッド入力中の [Enter], [Tab] キー押下時の動作を設定します.
    ''' </summary>
    ''' <param name="sender">イベントの発生元. 指定されたスプレッドコントロール.</param>
    ''' <param name="e">イベント引数.</param>
    ''' <remarks>編集モードでの [Enter], [Tab] 押下時に, 次の入力可能セルに移動する処理を定義します.</remarks>
    Private Sub EditingControl_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' curSheet stays Nothing until some grid has entered edit mode. Without this check,
        ' MoveNext would dereference it.
        If IsNothing(curSheet) Then Exit Sub
        If (e.KeyCode = Keys.Enter) OrElse (e.KeyCode = Keys.Tab) Then
            e.Handled = True
            MoveNext()
        End If
    End Sub

    ''' <summary>
    ''' Scans row by row, going right and wrapping from the last cell to (0, 0), and stops at the
    ''' first cell that is not Locked. The Do…Loop While always steps at least once, so the active
    ''' cell always changes. With 3 columns and the active cell at (0, 2), the next candidate is (1,
    ''' 0); if that cell is locked, (1, 1) comes next.
    ''' </summary>
    Private Sub MoveNext()
        '次の入力可能セルに移動する.

        Dim rwMax As Integer, clMax As Integer
        Dim rw As Integer, cl As Integer
        rw = curSheet.ActiveRowIndex
        cl = curSheet.ActiveColumnIndex
        clMax = curSheet.ColumnCount - 1
        rwMax = curSheet.RowCount - 1
        Do
            If cl = clMax Then
                If rw = rwMax Then
                    rw = 0
                Else
                    rw = rw + 1
                End If
                cl = 0
            Else
                cl = cl + 1
            End If
        Loop While curSheet.Cells(rw, cl).Locked

        '行が違ったら図面データを更新する
        If Not (curSheet.ActiveRowIndex = rw) Then
            ' Runs while the old row is still active, because the active indices are only
            ' reassigned below.
            UpdateTekFigData()
        End If

        curSheet.ActiveColumnIndex = cl
        curSheet.ActiveRowIndex = rw
    End Sub


    '下段のグリッドコントロールの内容を更新
    Private Sub HenkaButton_Click(sender As Object, e As EventArgs) Handles HenkaButton.Click
        Dim WkBuhinSu As String
        Dim WkJurSu As String


        ' Refreshes WkTekTbl from the grid so that the index check below sees the current rows.
        CopySheetToWkTbl()
        ' The active row index is also the index into WkTekTbl, because CopySheetToWkTbl adds one
        ' entry per grid row up to the first blank symbol.
        TekBango = CShort(TekkinGridSheet.ActiveRowIndex)
        ' Rows with no bar number, or a number of 9000 or more, cannot be varied.
        ' A row at or below the first row without a symbol is not in WkTekTbl and cannot be varied either.
        If TekBango >= WkTekTbl.Count OrElse ((WkTekTbl(TekBango).TekkinBango = 0) Or (WkTekTbl(TekBango).TekkinBango >= 9000)) Then
            ' OrElse skips the WkTekTbl lookup when the row lies past the end of the table.
            MsgBox("この行には、鉄筋数量が入力されていません。", vbExclamation + vbOKOnly)
            Exit Sub
        End If

        '変化項目を入力する
        Henka.ShowDialog()

        '長さ
        TekkinGridSheet.SetValue(TekBango, 3, Str(Format(WkTekTbl(TekBango).TekkinTyou, "0")))
        '本数量
        If LKeta(1) = 0 Then
            WkBuhinSu = "0"
        Else
            ' Builds the display format from LKeta(1) decimal places: 0 gives "0" and 3 gives
            ' "0.000". The values written back are read from WkTekTbl after the dialog has closed.
            WkBuhinSu = "0."
            For i = 1 To LKeta(1)
                WkBuhinSu = WkBuhinSu & "0"
            Next i
        End If
        TekkinGridSheet.SetValue(TekBango, 6, Format(WkTekTbl(TekBango).HonJuryo, WkBuhinSu))

        '重量
        If LKeta(3) = 0 Or (LKeta(3) = 4 And WkTekTbl(TekBango).Juryo >= 100) Then
            ' LKeta(3) = 0, 1 or 2 fixes the number of decimals, and any other value except 4
            ' gives three. A value of 4 chooses by magnitude: 250 is shown as "0", 25.3 as "0.0",
            ' 2.5 as "0.00" and 0.5 as "0.000".
            WkJurSu = Format(WkTekTbl(TekBango).Juryo, "0")
        ElseIf LKeta(3) = 1 Or (LKeta(3) = 4 And WkTekTbl(TekBango).Juryo >= 10) Then
            WkJurSu = Format(WkTekTbl(TekBango).Juryo, "0.0")
        ElseIf LKeta(3) = 2 Or (LKeta(3) = 4 And WkTekTbl(TekBango).Juryo >= 1) Then
            WkJurSu = Format(WkTekTbl(TekBango).Juryo, "0.00")
        Else
            WkJurSu = Format(WkTekTbl(TekBango).Juryo, "0.000")
        End If
        TekkinGridSheet.SetValue(TekBango, 7, WkJurSu)
    End Sub

    '図面部品　枠線を表示 
    Private Sub EditButton_Click(sender As Object, e As EventArgs) Handles EditButton.Click
        ' Opens the drawing dialog modally, and this handler does nothing after it closes.
        Dim d As New Draw
        d.ShowDialog()
    End Sub

    ''' <summary>
    ''' Shadows the Visual Basic Left for this class. A length longer than the string returns the
    ''' whole string, so Left("abc", 5) is "abc".
    ''' </summary>
    Public Shared Function Left(ByVal stTarget As String, ByVal iLength As Integer) As String
        Left = ""
        If (iLength <= stTarget.Length) Then
            Left = stTarget.Substring(0, iLength)
        Else
            Left = stTarget
        End If
    End Function

    ''' <summary>
    ''' Also shadows the Visual Basic Right used by SetWeightGrid. Right("abc", 2) is "bc", and
    ''' Right("abc", 9) is "abc".
    ''' </summary>
    Public Shared Function Right(ByVal stTarget As String, ByVal iLength As Integer) As String
        Right = ""
        If (iLength <= stTarget.Length) Then
            Right = stTarget.Substring(stTarget.Length - iLength)
        Else
            Right = stTarget
        End If
    End Function

    'デバック 2009/11/25
    Public Shared Function GetPrivateProfileString(ByRef key1 As String, ByRef key2 As String, ByRef def As String, ByRef outbuff As String, ByVal bufsize As Integer, ByRef WkFileName As String) As Object

        ' Reads the file line by line until it finds a line exactly equal to "[key1]". In that
        ' section, the first line matching the Like pattern "key2=*" sets outbuff to the text
        ' after "key2=", and the function returns its length. If nothing matches, it returns 0 and
        ' leaves outbuff unchanged. Lines are not trimmed, so "Dir = x" does not match key2 "Dir".
        ' For example, "[Paths]" followed by "Dir=abc" gives outbuff "abc" and a return value of
        ' 3.
        Dim buff As String
        Dim FNo As Integer
        Dim FlgRec As Boolean

        FNo = FreeFile()
        FlgRec = False
        Dim target As String = "[" & key1 & "]"
        ' In Like, "[[]" matches a literal "[", so this pattern matches any line that starts with
        ' "[" and ends with "]", which is the next section header.
        Dim NextSect As String = "[[]*]"
        Dim k2 As String = key2 & "=*"

        GetPrivateProfileString = 0

        ' ファイルは一行ずつ読み込む
        FileOpen(FNo, WkFileName, OpenMode.Input)
        Dim lines = New List(Of String)
        While (Not EOF(FNo))
            buff = LineInput(FNo)
            '対象とする項目か判定
            If buff = target Then
                '対象の項目なら対象行設定ONにする
                FlgRec = True
            Else
                '違う項目なら次の項目が来たと判定し対象行設定をOFFにする
                If (FlgRec) AndAlso (buff Like NextSect) Then
                    ' A header only ends the search once the target section has been entered.
                    ' Headers before it are passed over.
                    Exit While
                Else
                    '対象の項目の中なら値を読み込む
                    If FlgRec Then
                        If buff Like k2 Then
                            outbuff = buff.Substring(Len(key2) + 1)
                            GetPrivateProfileString = Len(outbuff)
                            Exit While
                        End If
                    End If
                End If
            End If
        End While
        '読み込み完了
        FileClose(FNo)

    End Function

    'デバック 2009/11/25
    '内容を摘要データにライン
    Public Sub CopySheetToWkTbl()
        ' Rebuilds WkTekTbl from TekkinGridSheet row by row and stops at the first row whose
        ' column 1 (symbol) is empty. Cells are converted with CType, so under Option Strict Off a
        ' non-numeric cell text raises a conversion error.
        Dim Ret As Integer
        Dim Ds As T_TekkinTbl
        Dim strRe As String

        ' 正規表現
        Dim re As Regex = _
            New Regex("(?<kigo>[a-zA-Z]+)(?<no>\d+)(-(?<eda>\d+))?")
        Dim regs As Match

        WkTekTbl.Clear()

        With TekkinGridSheet
            For Ret = 0 To .RowCount - 1
                ' Grows m_FileInc.TekkinTbl to at least one entry per row visited, including the
                ' blank row that ends the loop. The OK handler then compares against g(k - 1) for
                ' every WkTekTbl row.
                If m_FileInc.TekkinTbl.Count < Ret + 1 Then
                    m_FileInc.TekkinTbl.Add(New T_TekkinTbl())
                End If

                Ds = New T_TekkinTbl

                ' The empty-symbol check comes after the growth step, and rows below this one are
                ' never copied.
                If .Cells(Ret, 1).Value = "" Then Exit For
                Ds.TekkinBango = CType(.Cells(Ret, 0).Value, Integer)

                '鉄筋記号と鉄筋記号連番を分離
                strRe = .Cells(Ret, 1).Value
                regs = re.Match(strRe)
                ' When the text has no letters-then-digits part, the symbol and number keep the
                ' defaults of a new T_TekkinTbl.
                If (regs.Success) Then
                    Ds.TekkinKigou = regs.Groups(2).Value
                    Ds.TekkinNo = CInt(regs.Groups(3).Value)
                End If

                Ds.TekkinKei = CType(.Cells(Ret, 2).Value, Integer)
                Ds.TekkinTyou = CType(.Cells(Ret, 3).Value, Single)
                Ds.TekkinHonsu = CType(.Cells(Ret, 4).Value, Integer)
                Ds.TaniJuryo = CType(.Cells(Ret, 5).Value, Single)
                Ds.HonJuryo = CType(.Cells(Ret, 6).Value, Single)
                Ds.Juryo = CType(.Cells(Ret, 7).Value, Single)
                Ds.TekAspect = CType(.Cells(Ret, 8).Value, Single)
                Ds.Henkaflg = CType(.Cells(Ret, 9).Value, Byte)

                WkTekTbl.Add(Ds)
            Next Ret
        End With
    End Sub

    '入力内容をチェックし,　内容を転送
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKBtn.Click
        Dim SvFlg As Integer
        Dim k As Integer
        Dim Cad As CadVector
        Dim h As Graphics
        Dim col As Color
        Dim Rv As T_RecVol
        Dim Tir() As Byte
        Dim g As List(Of T_TekkinTbl)
        Dim tekkinKei1, tekkinKei2 As Integer
        Dim row1, row2 As Integer

        ' Compares column 0 of every pair of rows. The message shows 1-based row numbers, so rows
        ' 0 and 3 appear as 1 and 4.
        For row1 = 0 To TekkinGridSheet.RowCount - 2
            For row2 = row1 + 1 To TekkinGridSheet.RowCount - 1
                tekkinKei1 = CType(TekkinGridSheet.Cells(row1, 0).Value, Integer)
                tekkinKei2 = CType(TekkinGridSheet.Cells(row2, 0).Value, Integer)
                If tekkinKei1 = tekkinKei2 Then
                    System.Windows.Forms.MessageBox.Show(String.Format("鉄筋属性が重複しています。（{0}行目と{1}行目）", row1 + 1, row2 + 1), "エラー", System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
                    ' Nothing is saved while two rows share a bar number; the first pair is reported.
                    Exit Sub
                End If
            Next row2
        Next row1

        CopySheetToWkTbl()

        '確認（作図連動するか？）
        If MessageBox.Show("作図データを鉄筋質量表と連動させますか？" & vbCrLf & _
            "［いいえ］の場合、鉄筋質量表のみ書き換えます。", _
            "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = _
            Windows.Forms.DialogResult.Yes Then

            ' 6 means that the drawing data is also updated to match the table, and 7 means that
            ' only the bar mass table is rewritten. Later steps branch on these two values.
            SvFlg = 6
        Else
            SvFlg = 7
        End If

        '砂時計
        Cursor.Current = Cursors.WaitCursor

        ' Sized RowCount + 1 so that Tir(1)..Tir(RowCount) can be indexed by the 1-based k below.
        ReDim Tir(TekkinGridSheet.RowCount)
        Dim TekkinHyoVol, LoopCount As Integer
        TekkinHyoVol = 0
        LoopCount = 0

        '---------- 追加 ここから ----------

        Rv = m_FileInc.RecVol
        g = m_FileInc.TekkinTbl

        '---------- 追加 ここまで ----------

        For k = 1 To TekkinGridSheet.RowCount
            ' When linking is chosen, builds a bitmask per row of the fields that differ from the
            ' stored TekkinTbl entry at the same position with the same bar number. The bits are 1
            ' for symbol, 2 for symbol number, 4 for TekkinKei, 8 for count and 16 for length, so
            ' a change in both count and length gives 24. LoopCount counts the rows with any bit
            ' set.
            Tir(k) = 0
            If WkTekTbl.Count < k Then Exit For
            If WkTekTbl(k - 1).TekkinBango > 0 Then
                TekkinHyoVol = TekkinHyoVol + 1

                If (TekkinHyoVol <= Rv.TekkinTblVol) And (SvFlg = 6) Then
                    For l = 0 To Rv.TekkinTblVol - 1
                        If WkTekTbl(k - 1).TekkinBango = g(k - 1).TekkinBango Then
                            If Trim(WkTekTbl(k - 1).TekkinKigou) <> Trim(g(k - 1).TekkinKigou) Then
                                Tir(k) = Tir(k) Or 1
                            End If
                            If WkTekTbl(k - 1).TekkinNo <> g(k - 1).TekkinNo Then
                                Tir(k) = Tir(k) Or 2
                            End If
                            If WkTekTbl(k - 1).TekkinKei <> g(k - 1).TekkinKei Then
                                Tir(k) = Tir(k) Or 4
                            End If
                            If WkTekTbl(k - 1).TekkinHonsu <> g(k - 1).TekkinHonsu Then
                                Tir(k) = Tir(k) Or 8
                            End If
                            If WkTekTbl(k - 1).TekkinTyou <> g(k - 1).TekkinTyou Then
                                Tir(k) = Tir(k) Or 16
                            End If
                            If Tir(k) > 0 Then
                                LoopCount = LoopCount + 1
                            End If
                            Exit For
                        End If
                    Next l
                End If

            ElseIf TekkinHyoVol > 0 Then
                Exit For
            End If
        Next k

        ' The stored table is replaced only after the comparison, because the comparison reads the
        ' old values. It is refilled with the first TekkinHyoVol rows of WkTekTbl.
        g.Clear()

        For l = 0 To TekkinHyoVol - 1
            g.Add(New T_TekkinTbl())
        Next l

        For l = 0 To TekkinHyoVol - 1
            copyTekkinTbl(WkTekTbl(l), g(l))
        Next l

        '----- '作図から再編集したデータを転送 -----
        CreateTekkinData()
        '----- '作図から再編集したデータを転送 -----

        Cad = New CadVector
        ' The Graphics object is created from FigPicture and is disposed as soon as the table has
        ' been drawn.
        h = FigPicture.CreateGraphics

        col = FigPicture.BackColor
        Call DrawTekkinHyo(Cad, 2, h, col)
        h.Dispose()

        ReplaceTekkinHyo()
        ReplaceTekiyouTbl()

        ' Drawing parameters are rewritten only when linking was chosen and at least one row
        ' changed. Tir tells ReplaceTekPrm which fields changed in each row.
        If (SvFlg = 6) And (LoopCount > 0) Then
            ReplaceTekPrm(TekkinHyoVol, Tir)
        End If

        Cursor.Current = Cursors.Default

        'DRMtekファイルに保存する
        Call FileSave(m_XmlFile, m_FileInc)

        Call DeleteWorkFile()  'DB作業用テーブル削除

        Me.Close()
        ' An exit code of 0 marks a saved close, and Cancel sets 1.
        Environment.ExitCode = 0

    End Sub


    ''' <summary>
    ''' Builds an entry named after the WeightCombo text from each weight-grid row label, as written
    ''' by SetWeightGrid, and the value in column 0. It replaces the first entry with the same name
    ''' or appends a new one. It then saves SDWeight.xml under UtlPath and reloads the weights for
    ''' that name.
    ''' </summary>
    Private Sub WriteSdWeight()
        Dim c As String
        Dim cnt As Integer
        Dim tobj As ClsSDWeight.tobj
        Dim item As ClsSDWeight.item
        Dim i As Integer
        Dim rep_flg As Boolean

        c = WeightCombo.Text
        m_SDWeight.DefName = c
        tobj = New ClsSDWeight.tobj
        tobj.name = c

        cnt = WeightGridSheet.RowCount
        For i = 0 To cnt - 1
            item = New ClsSDWeight.item
            item.key = WeightGridSheet.GetRowLabel(i, 0)
            item.val = CStr(WeightGridSheet.GetValue(i, 0))
            tobj.items.Add(item)
        Next i

        rep_flg = False
        For i = 0 To m_SDWeight.Weight.Count - 1
            If m_SDWeight.Weight(i).name = c Then
                m_SDWeight.Weight(i) = tobj
                rep_flg = True
                Exit For
            End If
        Next i
        If rep_flg = False Then m_SDWeight.Weight.Add(tobj)

        ClsSDWeight.FileSave(UtlPath & "\SDWeight.xml", m_SDWeight)
        ReadWeightData(c)       ' 登録した単位質量で計算する
    End Sub

    ''' <summary>
    ''' Each pending-change flag asks its own question, and choosing Cancel on either one keeps the
    ''' form open. Work tables are deleted only after both confirmations.
    ''' </summary>
    Private Sub CancelButton_Click(sender As Object, e As EventArgs) Handles CancelBtn.Click
        Dim MsgY As MsgBoxResult

        If bReqSavTek = True Then
            MsgY = MsgBox("変更した鉄筋データを保存していませんが、終了しますか？", vbOKCancel)
            If MsgY <> vbOK Then Exit Sub
        End If

        If bReqSavTei = True Then
            MsgY = MsgBox("変更した摘要図を保存していませんが、終了しますか？", vbOKCancel)
            If MsgY <> vbOK Then Exit Sub
        End If

        Call DeleteWorkFile()  'DB作業用テーブル削除

        Me.Close() 'フォームを閉じる
        Environment.ExitCode = 1
    End Sub

#End Region

    Private Sub KetaValueChanged(sender As Object, e As EventArgs) Handles TextInp0.ValueChanged, TextInp1.ValueChanged, KetaCheck.CheckedChanged
        ' Re-evaluates the control states whenever either digit input or KetaCheck changes.
        UpdateControlStatus()
    End Sub

    Private Sub TekkinGrid_Change(sender As Object, e As ChangeEventArgs) Handles TekkinGrid.Change
        Dim calKakaku As Boolean
        Dim calKingaku As Boolean
        calKakaku = False
        calKingaku = False

        ' Any edit marks the bar data as unsaved, which makes CancelButton_Click ask for
        ' confirmation.
        bReqSavTek = True

        '長さ→丸め単位で切り上げ
        If e.Column = 3 Then TekkinGridSheet.Cells(e.Row, 3).Value = TekRound(Val(TekkinGridSheet.Cells(e.Row, 3).Value), TekLenFlg)

        '鉄筋符号変更→単位質量
        If e.Column = 2 Then
            ' A new value in column 2 looks up the unit mass SDWeight(value) for column 5. This
            ' then triggers the per-bar mass and total mass steps below.
            TekkinGridSheet.Cells(e.Row, 5).Value = SDWeight(CType(TekkinGridSheet.Cells(e.Row, 2).Value, Integer)) '単位質量更新
            calKakaku = True
        End If

        '長さ、本数、単位質量変更→本質量
        If calKakaku = True Or e.Column = 3 Or e.Column = 5 Then
            ' The mass of one bar is length × unit mass / 1000, rounded using LKeta(2) and
            ' LKeta(1). For example, 2000 × 0.995 / 1000 gives 1.99.
            TekkinGridSheet.Cells(e.Row, 6).Value = Round((TekkinGridSheet.Cells(e.Row, 3).Value * TekkinGridSheet.Cells(e.Row, 5).Value) _
                / 1000.0, LKeta(2), LKeta(1))
            calKingaku = True
        End If

        '本重量、本数変更→重量
        If calKingaku = True Or e.Column = 4 Or e.Column = 6 Then
            ' The row mass is count × mass of one bar, rounded using LKeta(4) and LKeta(3). For
            ' example, 10 × 1.99 gives 19.9, so an edit to the count only recomputes this column.
            TekkinGridSheet.Cells(e.Row, 7).Value = Round(TekkinGridSheet.Cells(e.Row, 4).Value * TekkinGridSheet.Cells(e.Row, 6).Value, LKeta(4), LKeta(3))
        End If
    End Sub


    Private Sub TekkinGrid_SelectionChanged(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.SelectionChangedEventArgs) Handles TekkinGrid.SelectionChanged
        ' In row-selection mode the row edit buttons are enabled. Otherwise a selection change
        ' refreshes the figure data for the new row.
        If SelectRowButton.Checked Then
            Dim i As Integer
            i = TekkinGridSheet.Models.Selection.LeadRow - TekkinGridSheet.Models.Selection.AnchorRow + 1
            DeleteRowButton.Enabled = True
            InsertRowButton.Enabled = True
            ClearRowButton.Enabled = True
            CopyRowButton.Enabled = True
            PasteRowButton.Enabled = True
        Else
            UpdateTekFigData()
        End If
    End Sub

    ''' <summary>
    ''' Converts UtlPath\TEKIYO.DAT into tekiyo.xml. Each line whose first field, with quotes
    ''' removed, starts with "TEK_" becomes an entry: field 1 is the type and field 2 the angle. The
    ''' remaining fields are read in pairs, with quotes stripped from the first of each pair. The
    ''' line "TEK_A",1,90,"P",5 gives key TEK_A, type 1, angle 90 and one item with wk1 "P" and wk2
    ''' "5". Every entry is given the icon KAKO_1A.
    ''' </summary>
    Private Sub ConvTekFig()
        Dim Fno As Integer
        Dim buff As String
        Dim datPath As String = UtlPath & "\" & "TEKIYO.DAT"
        Dim tekiyoData As New Tekiyo
        Dim obj As Tekiyo.tobj
        Dim item As Tekiyo.item

        'ファイルは一行ずつ読み込む
        Fno = FreeFile()
        FileOpen(Fno, datPath, OpenMode.Input)

        While (Not EOF(Fno))
            buff = LineInput(Fno)
            Dim tmp() As String = buff.Split(",")
            Dim key As String
            key = tmp(0).Replace("""", "")
            If key.Length >= 4 Then
                Dim sub_key As String = key.Substring(0, 4)
                If sub_key = "TEK_" Then
                    obj = New Tekiyo.tobj
                    obj.key = key
                    obj.type = tmp(1)
                    obj.ang = tmp(2)
                    obj.icon = "KAKO_1A"
                    Dim i = 3
                    While (tmp.Count > i)
                        Dim x = tmp(i).Replace("""", "")
                        i += 1
                        Dim y = tmp(i)
                        i += 1
                        item = New Tekiyo.item
                        item.wk1 = x
                        item.wk2 = y
                        obj.items.Add(item)
                    End While
                    tekiyoData.Tek.Add(obj)
                End If
            End If
        End While

        '保存
        Tekiyo.FileSave(UtlPath & "\tekiyo.xml", tekiyoData)

        FileClose(Fno)
    End Sub

End Class
