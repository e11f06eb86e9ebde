''' <summary>
''' The dialogs and editing jobs of the main window on the sample input: base data, layer colours,
''' baseline fit, pull-out edit, key moves, page change, zoom, printing and back to the first state.
''' </summary>
Public Class EditJobTests

   ''' <summary>
   ''' Runs an event handler of the form by its name, with a Nothing sender and EventArgs.Empty, so
   ''' a test presses buttons such as btOK_Click without real mouse input.
   ''' </summary>
   Private Shared Sub Click(form As Object, handler As String)
      MainWindow.CallOn(form, handler, Nothing, EventArgs.Empty)
   End Sub

   <Fact>
   Public Sub BaseDataOkSavesTheValuesAndResetKeepsOneListOfDiameters()
      MainWindow.Run(
         Sub(w)
            Dim form As New BaseDataForm()
            form.Show()
            ' OK must write the value to both places the asserts check: the global base data and
            ' InputBaseData.xml in the working directory.
            MainWindow.Part(form, "nmTugiInval").Value = 100D
            Click(form, "btOK_Click")
            Assert.Equal(100, MainWindow.Global("g_nInputBaseData").iTugiInval)
            Assert.Contains("<iTugiInval>100</iTugiInval>", File.ReadAllText("InputBaseData.xml"))

            form = New BaseDataForm()
            form.Show()
            ' The answer is armed before the click that asks the question, and answered() then
            ' gives the text of the message box that was answered, which is checked against the
            ' reset question.
            Dim answered = MainWindow.AnswerMessageBox(DialogResult.Yes)
            Click(form, "btInitialize_Click")
            Assert.Equal("初期値に戻しますか？", answered())
            ' After the reset the diameter combo must hold exactly as many entries as
            ' MageSizeInfo.D_TEKKIN, so a reset that appends the list again instead of replacing
            ' it fails here.
            Assert.Equal(MageSizeInfo.D_TEKKIN.Length, MainWindow.Part(form, "cbMageKei").Items.Count)
            form.Close()
         End Sub)
   End Sub

   ' The colour of the first pixel round p that is not white.
   Private Shared Function InkAt(bmp As Bitmap, p As Point) As Color
      ' Looks at the 3x3 block round p and returns the first pixel whose R+G+B is under 700 (white
      ' sums to 765), so near-white edge pixels are passed over. CInt widens R before the adds, so
      ' the Byte sum cannot overflow. p must be at least one pixel inside the bitmap, or GetPixel
      ' throws.
      For dx As Integer = -1 To 1
         For dy As Integer = -1 To 1
            Dim c = bmp.GetPixel(p.X + dx, p.Y + dy)
            If CInt(c.R) + c.G + c.B < 700 Then Return c
         Next
      Next
      Return Color.White
   End Function

   <Fact>
   Public Sub LayerColourChosenInLaySetDrawsTheLayer()
      MainWindow.Run(
         Sub(w)
            Dim form As New LaySet()
            form.Show()
            Dim grid As DataGridView = MainWindow.Part(form, "DataGridLayer")
            ' The colour cells open the colour dialog on a click on their link text.
            Assert.True(grid.Rows(0).Cells(2).ContentBounds.Width > 0)
            ' Setting the cell's BackColor takes the place of picking a colour in the dialog; the
            ' row index is the layer number minus one.
            grid.Rows(FileInc.LY_OLINE - 1).Cells(2).Style.BackColor = Color.Red
            Click(form, "btOK_Click")

            ' The structure drawing is made after OK, so it draws with the colour just saved.
            Assert.True(w.ToolBar.KouzouDrw())
            Dim f = MainWindow.Drawing("g_nKouzouFileInc")
            Dim dp = w.Main.GetLayoutForm().GetDrawProc()
            ' Takes a page-1 row with DataElm 11 on the outline layer and maps its midpoint to
            ' canvas pixels, where the ink must be red.
            Dim r = f.PrmDrwTbl.First(Function(x) x.DataElm = 11 AndAlso x.Layer = FileInc.LY_OLINE AndAlso f.KanriTbl(x.ObjName - 1).PageNo = 1)
            Dim c = InkAt(CType(dp.MainCanvas, Bitmap), MainWindow.CanvasPoint(dp, f, r.ObjName, (r.Prm1 + r.Prm3) / 2, (r.Prm2 + r.Prm4) / 2))
            ' Red is checked with a margin (R over 200, G and B under 100) so that anti-aliasing
            ' does not fail it; the colour found is the failure message.
            Assert.True(c.R > 200 AndAlso c.G < 100 AndAlso c.B < 100, c.ToString())

            ' Closed without OK, the dialog's change is dropped and the saved colours come back.
            form = New LaySet()
            form.Show()
            MainWindow.Part(form, "DataGridLayer").Rows(FileInc.LY_OLINE - 1).Cells(2).Style.BackColor = Color.Blue
            Click(form, "btOK_Click")
            form = New LaySet()
            form.Show()
            ' Lime is set but the form is closed without OK, so the global must still hold the
            ' blue that the OK above saved.
            MainWindow.Part(form, "DataGridLayer").Rows(FileInc.LY_OLINE - 1).Cells(2).Style.BackColor = Color.Lime
            form.Close()
            ' Colours are compared by ToArgb because Color equality also compares the name, and
            ' Color.Blue and a colour read back with the same ARGB value need not be Equal.
            Assert.Equal(Color.Blue.ToArgb(), MainWindow.Global("g_nLayerInfo").m_nLayerColor(FileInc.LY_OLINE - 1).Line1.ToArgb())
         End Sub)
   End Sub

   <Fact>
   Public Sub BaseLineFitMovesTheChosenObjectAndAsksWhenNoneIsChosen()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim ly = form.GetDrawProc().GetNowLayoutList()(1).PtrLyJOUHOUTbl
            Dim y0 = ly.GentenY
            Dim dlg As New BaseLineFit(form)
            dlg.Show()
            ' OK is armed before the click because, with no object chosen, the dialog shows a
            ' message instead of fitting.
            Dim answered = MainWindow.AnswerMessageBox(DialogResult.OK)
            Click(dlg, "btHorizon_Click")
            Assert.Equal("オブジェクトを選択して下さい。", answered())
            ' On that path neither the layout origin moves nor the dialog closes.
            Assert.Equal(y0, ly.GentenY)
            Assert.True(dlg.Visible)

            ' Once an object is chosen, its GentenY in the global drawing must equal DrawProc's
            ' baseline 1 Y, and the dialog hides.
            MainWindow.Part(dlg, "cbObject").SelectedIndex = 1
            Click(dlg, "btHorizon_Click")
            Assert.Equal(form.GetDrawProc().GetBaseLineY(1), MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(ly.ObjName - 1).GentenY)
            Assert.False(dlg.Visible)
         End Sub)
   End Sub

   <Fact>
   Public Sub DraggingAPulloutLineMovesItsStart()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.HaikinDrw())
            Dim form = w.Main.GetLayoutFormHaikin()
            Dim dp = form.GetDrawProc()
            Dim f = MainWindow.Drawing("g_nHaikinFileInc")
            ' The first page-1 HIKIYA row with DataElm 11. Its start (Prm1, Prm2) and end (Prm3,
            ' Prm4) are kept to show which end moved.
            Dim line = f.PrmDrwTbl.First(Function(r) r.DataElm = 11 AndAlso r.DrawParam = FileInc.DRAW_PARAM.HIKIYA AndAlso f.KanriTbl(r.ObjName - 1).PageNo = 1)
            Dim x0 = line.Prm1, y0 = line.Prm2, xe = line.Prm3, ye = line.Prm4
            ' The click point is the line's X midpoint at its start Y, in canvas pixels.
            Dim m = MainWindow.CanvasPoint(dp, f, line.ObjName, (line.Prm1 + line.Prm3) / 2, line.Prm2)

            form.m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT
            MainWindow.Mouse(form, "Background_MouseDown", m.X, m.Y)   ' selects the group
            MainWindow.Mouse(form, "Background_MouseDown", m.X, m.Y)   ' takes its line
            ' The asserts expect a 12-pixel move down the screen to lower Prm2 by
            ' MovePixelToMM(12), to leave Prm1 unchanged within six decimals, and to leave the end
            ' point exactly as it was.
            MainWindow.Mouse(form, "Background_MouseMove", m.X, m.Y + 12)
            MainWindow.Mouse(form, "Background_MouseUp", m.X, m.Y + 12)

            Assert.Equal(x0, line.Prm1, 6)
            Assert.Equal(y0 - dp.MovePixelToMM(12), line.Prm2, 6)
            Assert.Equal(xe, line.Prm3)
            Assert.Equal(ye, line.Prm4)
         End Sub)
   End Sub

   <Fact>
   Public Sub DoubleClickOnADimensionEditsItsTextAndUndoTakesItBack()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim f = MainWindow.Drawing("g_nKouzouFileInc")
            ' The index is kept because after Undo and Redo the row is read again through the
            ' global drawing by index, not through the text variable.
            Dim i = f.PrmDrwTbl.FindIndex(Function(r) r.DataElm = 2 AndAlso r.DrawParam = FileInc.DRAW_PARAM.SUNPO AndAlso r.MojiRETU = "2000")
            ' h is the text height Prm4 times the drawing scale. The double click goes one h right
            ' of the text origin (Prm1, Prm2) and half an h up.
            Dim text = f.PrmDrwTbl(i), h = text.Prm4 * f.RecVol.Scl
            Dim p = MainWindow.CanvasPoint(form.GetDrawProc(), f, text.ObjName, text.Prm1 + h, text.Prm2 + h / 2)

            ' The dialog is modal: it is read, the new value typed and OK pressed once it is up.
            Dim shown As String = Nothing
            form.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT
            ' The first action opens the modal dialog with a left double click at p. The second
            ' action runs against the DimensionEdit once it is shown.
            MainWindow.WithDialog(Of DimensionEdit)(
               Sub() MainWindow.CallOn(form, "Background_MouseDoubleClick", form, New MouseEventArgs(MouseButtons.Left, 2, p.X, p.Y, 0)),
               Sub(dlg)
                  shown = MainWindow.Part(dlg, "txValue").Text
                  MainWindow.Part(dlg, "txValue").Text = "2050"
                  Click(dlg, "btOK_Click")
               End Sub)

            ' shown proves the dialog opened with the current text 2000. OK writes 2050 into the
            ' same row, and then Undo and Redo must step it back and forth.
            Assert.Equal("2000", shown)
            Assert.Equal("2050", text.MojiRETU)
            w.Main.Undo()
            Assert.Equal("2000", MainWindow.Drawing("g_nKouzouFileInc").PrmDrwTbl(i).MojiRETU)
            w.Main.Redo()
            Assert.Equal("2050", MainWindow.Drawing("g_nKouzouFileInc").PrmDrwTbl(i).MojiRETU)
         End Sub)
   End Sub

   <Fact>
   Public Sub KeyMoveShiftsTheObjectByTheStepFields()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim dp = form.GetDrawProc()
            Dim info = dp.GetNowLayoutList()(0)
            Dim ly = info.PtrLyJOUHOUTbl
            Dim x0 = ly.GentenX, y0 = ly.GentenY
            Dim r = info.GetRect()
            ' A press on the centre of the first object selects it before key-move mode starts.
            MainWindow.Mouse(form, "Background_MouseDown", r.X + r.Width \ 2, r.Y + r.Height \ 2)
            Click(form, "MenuItemKeyMove_Click")
            ' The X step field is 8, so each Right press is expected to move the object by CInt(8
            ' * GetLySCL) pixels.
            MainWindow.Part(w.ToolBar, "nmInvalX").Value = 8D

            ' Under Mono the page scroll bar has the focus; in key-move mode it lets the arrows through.
            Dim preview As New PreviewKeyDownEventArgs(Keys.Right)
            MainWindow.CallOn(form, "HScrollBar_PreviewKeyDown", Nothing, preview)
            Assert.True(preview.IsInputKey)
            ' Two Right presses, one Shift+Down and Enter. The asserts expect X to grow by two X
            ' steps. They expect Y to fall by CInt(50 * GetLySCL) pixels for the single
            ' Shift+Down, lower because down on screen lowers the drawing Y. For example, with
            ' GetLySCL 1 that is MovePixelToMM(16) in X and MovePixelToMM(50) in Y.
            For Each k In {Keys.Right, Keys.Right, Keys.Down Or Keys.Shift, Keys.Enter}
               MainWindow.CallOn(form, "LayoutForm_KeyDown", form, New KeyEventArgs(k))
            Next

            Dim stepX As Integer = CInt(8 * dp.GetLySCL())
            Assert.Equal(x0 + dp.MovePixelToMM(2 * stepX), ly.GentenX, 6)
            Assert.Equal(y0 - dp.MovePixelToMM(CInt(50 * dp.GetLySCL())), ly.GentenY, 6)
         End Sub)
   End Sub

   <Fact>
   Public Sub DroppingAnObjectOnAThumbnailMovesItToThatPage()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim info = form.GetDrawProc().GetNowLayoutList()(0)
            Dim count = form.GetDrawProc().GetNowLayoutList().Count
            Dim r = info.GetRect()
            Dim thumb As PictureBox = MainWindow.Part(form, "PicturePage2")
            MainWindow.Mouse(form, "Background_MouseDown", r.X + r.Width \ 2, r.Y + r.Height \ 2)
            ' The release lands over the middle of the PicturePage2 thumbnail, at Y -5 above the
            ' canvas top, with no MouseMove in between.
            MainWindow.Mouse(form, "Background_MouseUp", thumb.Left + thumb.Width \ 2, -5)

            Assert.Equal(2, info.PtrKanriTbl.PageNo)
            ' The moved object leaves page 1's layout list, so the count drops by one.
            Assert.Equal(count - 1, form.GetDrawProc().GetNowLayoutList().Count)
            w.Main.Undo()
            ' After Undo the page number is read from the global KanriTbl row of the object, not
            ' through info.
            Assert.Equal(1, MainWindow.Drawing("g_nKouzouFileInc").KanriTbl(info.PtrLyJOUHOUTbl.ObjName - 1).PageNo)

            ' Scrolled by one, the first thumbnail (the active page's old slot) shows page 2.
            Dim scroll As HScrollBar = MainWindow.Part(form, "HScrollBar")
            scroll.Value = 2
            info = form.GetDrawProc().GetNowLayoutList()(0)
            r = info.GetRect()
            thumb = MainWindow.Part(form, "PicturePage1")
            MainWindow.Mouse(form, "Background_MouseDown", r.X + r.Width \ 2, r.Y + r.Height \ 2)
            ' The same drop on PicturePage1 must again give page 2, which shows that the
            ' thumbnails follow the scroll bar.
            MainWindow.Mouse(form, "Background_MouseUp", thumb.Left + thumb.Width \ 2, -5)
            Assert.Equal(2, info.PtrKanriTbl.PageNo)
         End Sub)
   End Sub

   <Fact>
   Public Sub ZoomEnlargesThePageUpToTwice()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim width0 = form.GetDrawProc().MainCanvas.Width
            ' One ZoomIn is expected to widen the canvas by about 10%.
            form.ZoomIn()
            Assert.InRange(form.GetDrawProc().MainCanvas.Width / width0, 1.05, 1.15)
            ' That makes sixteen ZoomIn calls in all. Uncapped 10% steps would reach 1.1^16, about
            ' 4.6 times, so ending near 2 shows the zoom stops at twice the start.
            For i As Integer = 1 To 15
               form.ZoomIn()
            Next
            Assert.InRange(form.GetDrawProc().MainCanvas.Width / width0, 1.95, 2.05)
            ' Twenty ZoomOut calls from the 2x cap must end near 0.5, the lower stop.
            For i As Integer = 1 To 20
               form.ZoomOut()
            Next
            Assert.InRange(form.GetDrawProc().MainCanvas.Width / width0, 0.45, 0.55)
         End Sub)
   End Sub

   <Fact>
   Public Sub PrintPutsThePagesOnTheGraphicsAndThePrinter()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim dp = w.Main.GetLayoutForm().GetDrawProc()
            ' The print size matches the 1169 x 827 bitmap. PrintDraw returns the page size in pw
            ' and ph ByRef, and for page 1 it must give 297 by 210.
            Dim info As New DrawProc.PrintSetting With {.nWidth = 1169, .nHeight = 827}
            Dim pw, ph As Integer
            Using bmp As New Bitmap(1169, 827), g = Graphics.FromImage(bmp)
               g.Clear(Color.White)
               Assert.True(dp.PrintDraw(g, 1, info, pw, ph))
               Assert.Equal(297, pw)
               Assert.Equal(210, ph)
               Dim inked = 0
               ' Every third pixel in each direction is sampled. More than 100 non-white samples
               ' show that the page was drawn.
               For x As Integer = 0 To bmp.Width - 1 Step 3
                  For y As Integer = 0 To bmp.Height - 1 Step 3
                     If bmp.GetPixel(x, y).ToArgb() <> Color.White.ToArgb() Then inked += 1
                  Next
               Next
               Assert.True(inked > 100, inked.ToString())
               ' An object number the drawing does not have prints nothing.
               Assert.False(dp.ObjectPrintDraw(g, 999, info, pw, ph))
            End Using

            ' 印刷 in the preview of the rebar drawing, OK in the print dialog: its pages reach the
            ' default printer (CUPS PDF from stubs/print-setup.sh, files in ~/PDF), all upright.
            Assert.True(w.ToolBar.HaikinDrw())
            Dim dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
            Dim preview As New PrtPreview()
            preview.SetDrawProc(w.Main.GetLayoutFormHaikin().GetDrawProc())
            preview.Show()
            preview.Refresh()
            ' print presses the preview's print button and accepts the print dialog, first
            ' choosing the page range when one is given. It then waits for a new PDF in dir and
            ' returns its text, or an empty string if none finishes in time.
            Dim print = Function(range As String())
                           ' Files present before printing are kept out, so only the PDF this call
                           ' produces is read.
                           Dim before = If(Directory.Exists(dir), Directory.GetFiles(dir), {})
                           MainWindow.WithDialog(Of Form)(Sub() MainWindow.CallOn(preview, "btPrint_Click", Nothing, EventArgs.Empty),
                                                          Sub(dlg)
                                                             If range IsNot Nothing Then
                                                                Dim box = dlg.Controls.OfType(Of GroupBox)().Single(Function(c) c.Text = "Print range")
                                                                box.Controls.OfType(Of RadioButton)().Single(Function(c) c.Text = "Pa&ges").Checked = True
                                                                Dim pages = box.Controls.OfType(Of TextBox)().ToList()
                                                                pages(0).Text = range(0)
                                                                pages(1).Text = range(1)
                                                             End If
                                                             dlg.AcceptButton.PerformClick()
                                                          End Sub,
                                                          Function(f) f.Modal AndAlso f.AcceptButton IsNot Nothing)
                           Dim pdf As String = ""
                           ' Polls up to 600 times with 100 ms sleeps, about a minute. A file
                           ' still being written is read again on the next pass until its text
                           ' ends with %%EOF.
                           For i As Integer = 1 To 600
                              Dim found = If(Directory.Exists(dir), Directory.GetFiles(dir, "*.pdf").Except(before).FirstOrDefault(), Nothing)
                              ' The text is read as ASCII, which is enough to match the PDF
                              ' structure keywords.
                              If found IsNot Nothing Then pdf = File.ReadAllText(found, Text.Encoding.ASCII)
                              If pdf.TrimEnd().EndsWith("%%EOF") Then Exit For
                              Threading.Thread.Sleep(100)
                           Next
                           Return pdf
                        End Function
            Dim all = print(Nothing)
            ' The \b after Page keeps /Pages, the page tree node, out of the count; 36 page
            ' objects are expected.
            Assert.Equal(36, Text.RegularExpressions.Regex.Matches(all, "/Type\s*/Page\b").Count)
            Assert.DoesNotContain("/Rotate 90", all)
            ' A page range prints those pages; the preview renders every page again afterwards.
            Assert.Equal(2, Text.RegularExpressions.Regex.Matches(print({"2", "3"}), "/Type\s*/Page\b").Count)
            Dim doc = CType(MainWindow.Part(preview, "PreviewCtrl"), PrintPreviewControl).Document
            ' A PreviewPrintController keeps each printed page as an image, so GetPreviewPageInfo
            ' counts what the document renders without a printer.
            Dim render As New Printing.PreviewPrintController
            doc.PrintController = render
            MainWindow.CallOn(preview, "InvalidatePreview")
            doc.Print()
            Assert.Equal(36, render.GetPreviewPageInfo().Length)
            preview.Close()
         End Sub)
   End Sub

   <Fact>
   Public Sub ClosingWithChangesAsksOnceAndCancelKeepsTheDrawing()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Assert.True(w.ToolBar.HaikinDrw())
            ' The drag changes the drawing, so closing must ask whether to save.
            Dim ly = LayoutJobTests.DragFirstObject(w.Main.GetLayoutForm(), 40, 0)
            Dim moved = ly.GentenX
            ' Cancel on the save question must stop the close: the window is not disposed and the
            ' moved origin stays.
            Dim answered = MainWindow.AnswerMessageBox(DialogResult.Cancel)
            w.Main.Close()
            Assert.Equal("現在の描画内容を保存しますか？", answered())
            Assert.False(w.Main.IsDisposed)
            Assert.Equal(moved, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)

            ' No closes without saving, and the window is then disposed.
            MainWindow.AnswerMessageBox(DialogResult.No)
            w.Main.Close()
            Assert.True(w.Main.IsDisposed)
         End Sub)
   End Sub

   <Fact>
   Public Sub InitReturnGoesBackToTheFirstStateEachTime()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Assert.True(w.ToolBar.HaikinDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim x0 = MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX
            ' The loop runs twice, so a return to the first state that works only once fails on
            ' the second pass. Yes is armed before each InitReturn for its message box.
            For i As Integer = 1 To 2
               LayoutJobTests.DragFirstObject(form, 40, 0)
               Assert.NotEqual(x0, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)
               MainWindow.AnswerMessageBox(DialogResult.Yes)
               w.Main.InitReturn()
               Assert.Equal(x0, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)
            Next
         End Sub)
   End Sub

End Class
