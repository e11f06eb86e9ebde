' Stand-in for the outside calculation program that starts the viewer (not part of the product):
' its input module (IInput) for a single-cell box section. No member throws, and no list or
' errors argument is replaced, because the viewer calls them without Try and uses them after.
Imports System.Drawing.Printing
Imports System.IO
Imports System.Reflection
Imports System.Xml.Serialization

''' <summary>
''' Implements IInput for a box section held as a BoxInput. Two jagged tables drive both the input
''' button lists and the edit dialogs. In each row, entry 0 is the caption, and the entries after it
''' pair a BoxInput field name with its label, read and written by reflection. The structure check
''' result gates the rebar list and its buttons, and both checks come from BoxCheck.
''' ConvertDataToDrawData copies the input into a BoxDrawData and builds a BoxModel only when the
''' structure check and then the rebar check report no errors. Files are XML through XmlSerializer.
''' Printing draws a text summary of the same tables and model figures, and shows it as an on-screen
''' page image when no printer is installed for a preview or the preview fails.
''' </summary>
Public Class BoxInputPlugin
   Implements IInput

   ' item fields and captions, per input button (index = position)
   Private Shared ReadOnly KouzouItems()() As String = {
      New String() {"内空寸法", "Title", "名称", "B", "内空幅 B (mm)", "H", "内空高 H (mm)"},
      New String() {"部材厚", "T", "部材厚 T (mm)"},
      New String() {"延長", "L", "延長 L (mm)"}}
   Private Shared ReadOnly HaikinItems()() As String = {
      New String() {"かぶり", "Cover", "かぶり (mm)"},
      New String() {"主鉄筋", "MainDia", "径 D", "MainPitch", "ピッチ (mm)"},
      New String() {"配力筋", "DistDia", "径 D", "DistPitch", "ピッチ (mm)"}}

   Public Function CreateDataInstance() As Object Implements IInput.CreateDataInstance
      Return New BoxInput
   End Function

   Public Function GetFileExtension() As String Implements IInput.GetFileExtension
      Return "ボックス入力ファイル (*.box)|*.box"
   End Function

   Public Function GetInputListKouzou(ByRef data As Object, ByRef list As List(Of InputItem)) As Boolean Implements IInput.GetInputListKouzou
      Return FillList(list, KouzouItems, True)
   End Function

   Public Function GetInputListHaikin(ByRef data As Object, ByRef list As List(Of InputItem)) As Boolean Implements IInput.GetInputListHaikin
      Return FillList(list, HaikinItems, IsInputCheckKouzou(data, -1))
   End Function

   Private Function FillList(list As List(Of InputItem), items()() As String, enabled As Boolean) As Boolean
      If list Is Nothing Then Return False
      list.Clear()
      For i As Integer = 0 To items.Length - 1
         list.Add(New InputItem With {.name = items(i)(0), .index = CShort(i), .enabled = enabled})
      Next
      Return True
   End Function

   Public Function IsInputCheckKouzou(ByRef data As Object, index As Integer, Optional ByRef errors As List(Of String) = Nothing) As Boolean Implements IInput.IsInputCheckKouzou
      Return Report(BoxCheck.KouzouErrors(TryCast(data, BoxInput), index), errors)
   End Function

   Public Function IsInputCheckHaikin(ByRef data As Object, index As Integer, Optional ByRef errors As List(Of String) = Nothing) As Boolean Implements IInput.IsInputCheckHaikin
      Return Report(BoxCheck.HaikinErrors(TryCast(data, BoxInput), index), errors)
   End Function

   Private Function Report(errs As List(Of String), errors As List(Of String)) As Boolean
      If errors IsNot Nothing Then errors.AddRange(errs)
      Return errs.Count = 0
   End Function

   Public Function IsInputEnableKouzou(ByRef data As Object, index As Integer) As Boolean Implements IInput.IsInputEnableKouzou
      Return True
   End Function

   Public Function IsInputEnableHaikin(ByRef data As Object, index As Integer) As Boolean Implements IInput.IsInputEnableHaikin
      Return IsInputCheckKouzou(data, -1)
   End Function

   Public Function OpenInputDialogKouzou(ByRef data As Object, index As Integer, bCheck As Boolean) As Boolean Implements IInput.OpenInputDialogKouzou
      Return OpenDialog(data, KouzouItems, index, bCheck)
   End Function

   Public Function OpenInputDialogHaikin(ByRef data As Object, index As Integer, bCheck As Boolean) As Boolean Implements IInput.OpenInputDialogHaikin
      Return OpenDialog(data, HaikinItems, index, bCheck)
   End Function

   ''' <summary>A small dialog with one text box per value of the item; OK writes them into data.
   ''' bCheck shows the values read-only.</summary>
   Private Function OpenDialog(data As Object, items()() As String, index As Integer, bCheck As Boolean) As Boolean
      Dim inp As BoxInput = TryCast(data, BoxInput)
      If inp Is Nothing Or index < 0 Or index >= items.Length Then Return False
      Try
         Dim item() As String = items(index)
         Dim boxes As New List(Of TextBox)
         Using f As New Form
            f.Text = item(0)
            f.FormBorderStyle = FormBorderStyle.FixedDialog
            f.StartPosition = FormStartPosition.CenterParent
            f.MinimizeBox = False
            f.MaximizeBox = False
            Dim y As Integer = 12
            For k As Integer = 1 To item.Length - 1 Step 2
               Dim fi As FieldInfo = GetType(BoxInput).GetField(item(k))
               f.Controls.Add(New Label With {.Text = item(k + 1), .Left = 12, .Top = y + 3, .Width = 110})
               Dim tb As New TextBox With {.Left = 125, .Top = y, .Width = 140, .Tag = fi, .ReadOnly = bCheck}
               tb.Text = CStr(fi.GetValue(inp))
               f.Controls.Add(tb)
               boxes.Add(tb)
               y += 28
            Next
            Dim ok As New Button With {.Text = "OK", .Left = 110, .Top = y + 8, .Width = 75, .Visible = Not bCheck}
            Dim cancel As New Button With {.Text = "キャンセル", .Left = 190, .Top = y + 8, .Width = 75, .DialogResult = DialogResult.Cancel}
            f.Controls.Add(ok)
            f.Controls.Add(cancel)
            f.AcceptButton = ok
            f.CancelButton = cancel
            f.ClientSize = New Size(280, y + 42)
            AddHandler ok.Click, Sub()
                                    For Each tb As TextBox In boxes
                                       Dim fi As FieldInfo = CType(tb.Tag, FieldInfo)
                                       Dim v As Integer
                                       If fi.FieldType Is GetType(Integer) AndAlso Not Integer.TryParse(tb.Text.Trim, v) Then
                                          MsgBox("整数を入力してください。", MsgBoxStyle.Exclamation)
                                          tb.Focus()
                                          Return
                                       End If
                                    Next
                                    f.DialogResult = DialogResult.OK
                                 End Sub
            If f.ShowDialog() <> DialogResult.OK Or bCheck Then Return False
            For Each tb As TextBox In boxes
               Dim fi As FieldInfo = CType(tb.Tag, FieldInfo)
               If fi.FieldType Is GetType(Integer) Then fi.SetValue(inp, Integer.Parse(tb.Text.Trim)) Else fi.SetValue(inp, tb.Text)
            Next
            Return True
         End Using
      Catch ex As Exception
         MsgBox(ex.Message, MsgBoxStyle.Critical)
         Return False
      End Try
   End Function

   Public Function Load(ByRef data As Object, path As String) As Boolean Implements IInput.Load
      Try
         Using fs As New FileStream(path, FileMode.Open, FileAccess.Read)
            data = CType(New XmlSerializer(GetType(BoxInput)).Deserialize(fs), BoxInput)
         End Using
         Return True
      Catch ex As Exception
         Return False
      End Try
   End Function

   Public Function Save(ByRef data As Object, path As String) As Boolean Implements IInput.Save
      Try
         Using fs As New FileStream(path, FileMode.Create)
            Call New XmlSerializer(GetType(BoxInput)).Serialize(fs, CType(data, BoxInput))
         End Using
         Return True
      Catch ex As Exception
         MsgBox("入力ファイルを保存できません。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
         Return False
      End Try
   End Function

   ''' <summary>Copies the input into the drawing data and computes the model when the input is valid.</summary>
   Public Function ConvertDataToDrawData(ByRef data As Object, ByRef drawData As Object) As Boolean Implements IInput.ConvertDataToDrawData
      Try
         Dim dd As BoxDrawData = TryCast(drawData, BoxDrawData)
         If dd Is Nothing Then
            dd = New BoxDrawData
            drawData = dd
         End If
         Dim inp As BoxInput = TryCast(data, BoxInput)
         dd.Input = If(inp Is Nothing, New BoxInput, inp.Copy())
         dd.Errors = BoxCheck.KouzouErrors(dd.Input, -1)
         If dd.Errors.Count = 0 Then dd.Errors = BoxCheck.HaikinErrors(dd.Input, -1)
         dd.Model = If(dd.Errors.Count = 0, New BoxModel(dd.Input), Nothing)
         Return dd.Model IsNot Nothing
      Catch ex As Exception
         Return False
      End Try
   End Function

   Public Function Print(ByRef data As Object, ByRef baseData As InputBaseData, nPrinterPath As String, Optional isDirect As Boolean = False) As Boolean Implements IInput.Print
      Dim lines As List(Of String) = PrintLines(TryCast(data, BoxInput))
      ' Mono reports a missing printer only in its own message box, so that case goes
      ' straight to the image preview below.
      If Not isDirect AndAlso PrinterSettings.InstalledPrinters.Count = 0 Then Return ShowPageImage(lines)
      Try
         Using doc As New PrintDocument
            doc.DocumentName = GetApplicationTitle()
            AddHandler doc.PrintPage, Sub(s, e) DrawPage(e.Graphics, e.MarginBounds, lines)
            If isDirect Then
               doc.Print()
            Else
               Using dlg As New PrintPreviewDialog With {.Document = doc, .Width = 800, .Height = 900}
                  dlg.ShowDialog()
               End Using
            End If
         End Using
         Return True
      Catch ex As Exception
         If isDirect Then
            MsgBox("印刷できません。" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation)
            Return False
         End If
         Return ShowPageImage(lines)
      End Try
   End Function

   Private Function PrintLines(inp As BoxInput) As List(Of String)
      Dim ls As New List(Of String)
      If inp Is Nothing Then inp = New BoxInput
      ls.Add(GetApplicationTitle() & "  入力データ")
      ls.Add("名称: " & inp.Title)
      ls.Add("")
      For Each items()() As String In {KouzouItems, HaikinItems}
         For Each item() As String In items
            ls.Add("[" & item(0) & "]")
            For k As Integer = 1 To item.Length - 1 Step 2
               ls.Add("    " & item(k + 1) & " : " & CStr(GetType(BoxInput).GetField(item(k)).GetValue(inp)))
            Next
         Next
      Next
      ls.Add("")
      Dim errs As List(Of String) = BoxCheck.KouzouErrors(inp, -1)
      If errs.Count = 0 Then errs = BoxCheck.HaikinErrors(inp, -1)
      If errs.Count = 0 Then
         Dim m As New BoxModel(inp)
         ls.Add("外形寸法 Bo x Ho : " & m.Bo & " x " & m.Ho & " mm")
         ls.Add("主鉄筋本数 : " & m.HoopZ.Count & " 組")
         ls.Add("配力筋本数 : 外側 " & m.DistOuter.Count & " 本, 内側 " & m.DistInner.Count & " 本")
         ls.Add("コンクリート体積 : " & m.Concrete.ToString("0.00") & " m3")
      Else
         For Each s As String In errs
            ls.Add("エラー: " & s)
         Next
      End If
      Return ls
   End Function

   Private Sub DrawPage(g As Graphics, r As Rectangle, lines As List(Of String))
      Using fnt As New Font(FontFamily.GenericSansSerif, 11)
         Dim y As Single = r.Top
         For Each s As String In lines
            g.DrawString(s, fnt, Brushes.Black, r.Left, y)
            y += fnt.GetHeight(g) * 1.2F
         Next
      End Using
   End Sub

   Private Function ShowPageImage(lines As List(Of String)) As Boolean
      Try
         Using bmp As New Bitmap(620, 877)
            Using g As Graphics = Graphics.FromImage(bmp)
               g.Clear(Color.White)
               DrawPage(g, New Rectangle(50, 50, 520, 777), lines)
            End Using
            Using f As New Form With {.Text = GetApplicationTitle() & " 印刷プレビュー", .ClientSize = New Size(640, 700), .AutoScroll = True}
               f.Controls.Add(New PictureBox With {.Image = bmp, .SizeMode = PictureBoxSizeMode.AutoSize})
               f.ShowDialog()
            End Using
         End Using
         Return True
      Catch ex As Exception
         MsgBox(ex.Message, MsgBoxStyle.Critical)
         Return False
      End Try
   End Function

   Public Function GetApplicationTitle() As String Implements IInput.GetApplicationTitle
      Return "ボックス断面スタンドイン"
   End Function

   Public Function GetLinkedKey() As String Implements IInput.GetLinkedKey
      Return "BOX-STANDIN-1"
   End Function
End Class
