''' <summary>
''' The drawing jobs of the main window, run as a user runs them on the sample input: the two
''' drawings, moving an object, the baselines, dimension editing, undo and redo, and the drawing
''' file.
''' </summary>
Public Class LayoutJobTests

   ' True when a pixel round p is drawn (darker than light grey).
   Private Shared Function Inked(bmp As Bitmap, p As Point) As Boolean
      ' A pixel counts as drawn when R+G+B is under 600, a stricter cut than InkAt's 700. CInt
      ' widens before the Byte adds, and p must lie at least one pixel inside the bitmap.
      For dx As Integer = -1 To 1
         For dy As Integer = -1 To 1
            Dim c = bmp.GetPixel(p.X + dx, p.Y + dy)
            If CInt(c.R) + c.G + c.B < 600 Then Return True
         Next
      Next
      Return False
   End Function

   ' Every line of the layer on page 1 shows on the page canvas at its midpoint.
   Private Shared Sub AssertLinesOnCanvas(form As LayoutForm, f As FileInc, layer As Integer)
      Dim dp = form.GetDrawProc()
      ' Page-1 rows with DataElm 11 on the given layer. NotEmpty stops the check from passing with
      ' no rows at all.
      Dim rows = f.PrmDrwTbl.Where(Function(r) r.DataElm = 11 AndAlso r.Layer = layer AndAlso f.KanriTbl(r.ObjName - 1).PageNo = 1).ToList()
      Assert.NotEmpty(rows)
      For Each r In rows
         Dim p = MainWindow.CanvasPoint(dp, f, r.ObjName, (r.Prm1 + r.Prm3) / 2, (r.Prm2 + r.Prm4) / 2)
         Assert.True(Inked(CType(dp.MainCanvas, Bitmap), p), String.Format("line of object {0} not drawn at {1}", r.ObjName, p))
      Next
   End Sub

   <Fact>
   Public Sub TheApplicationShowsTheSplashScreenAtStart()
      ' The true argument lets Activator use the non-public constructor of My.MyApplication. The
      ' splash hook is then called directly, without starting the application.
      Dim app = Activator.CreateInstance(GetType(MDIMain).Assembly.GetType("Drm2DView.My.MyApplication"), True)
      MainWindow.CallOn(app, "OnCreateSplashScreen")
      Dim splash = CType(app.GetType().GetProperty("SplashScreen").GetValue(app), Form)
      Assert.IsType(Of Splash)(splash)
      ' The splash form is created but never shown, so it is disposed here.
      splash.Dispose()
   End Sub

   <Fact>
   Public Sub KouzouDrwPutsTheStructureDrawingOnThePage()
      MainWindow.Run(
         Sub(w)
            Dim form = w.Main.GetLayoutForm()
            ' No DrawProc exists until KouzouDrw runs.
            Assert.Null(form.GetDrawProc())
            Assert.True(w.ToolBar.KouzouDrw())
            AssertLinesOnCanvas(form, MainWindow.Drawing("g_nKouzouFileInc"), FileInc.LY_OLINE)
            ' The top-left corner must stay blank, which fails if the whole canvas is inked.
            Assert.False(Inked(CType(form.GetDrawProc().MainCanvas, Bitmap), New Point(1, 1)))
         End Sub)
   End Sub

   <Fact>
   Public Sub HaikinDrwPutsTheRebarDrawingOnThePage()
      MainWindow.Run(
         Sub(w)
            Dim form = w.Main.GetLayoutFormHaikin()
            Assert.True(w.ToolBar.HaikinDrw())
            Dim f = MainWindow.Drawing("g_nHaikinFileInc")
            AssertLinesOnCanvas(form, f, FileInc.LY_SBARV)
            ' The objects on later pages show in their thumbnails only.
            Assert.Equal(f.KanriTbl.Where(Function(k) k.PageNo = 1).Count(), form.GetDrawProc().GetNowLayoutList().Count)
         End Sub)
   End Sub

   ' Drags the first object of the structure drawing by (dx, dy) canvas pixels.
   Friend Shared Function DragFirstObject(form As LayoutForm, dx As Integer, dy As Integer) As FileInc.T_LyJOUHOUTbl
      Dim dp = form.GetDrawProc()
      Dim info = dp.GetNowLayoutList()(0)
      Dim r = info.GetRect()
      ' The centre of the object's rectangle in canvas pixels. The Same check proves that the hit
      ' test there finds this object, so the drag moves it and not a neighbour.
      Dim c As New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)
      Assert.Same(info.PtrLyJOUHOUTbl, dp.IsLayoutInclude(c).PtrLyJOUHOUTbl)
      MainWindow.Mouse(form, "Background_MouseDown", c.X, c.Y)
      MainWindow.Mouse(form, "Background_MouseMove", c.X + dx, c.Y + dy)
      MainWindow.Mouse(form, "Background_MouseUp", c.X + dx, c.Y + dy)
      ' Returns the moved object's table row so callers can read its new origin.
      Return info.PtrLyJOUHOUTbl
   End Function

   <Fact>
   Public Sub DraggingAnObjectMovesItsOrigin()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim dp = form.GetDrawProc()
            ' Pixel (1,1) lies outside every object, so the hit test gives Nothing.
            Assert.Null(dp.IsLayoutInclude(New Point(1, 1)))
            Dim before = dp.GetNowLayoutList()(0).GetRect()
            Dim ly = dp.GetNowLayoutList()(0).PtrLyJOUHOUTbl
            Dim x0 = ly.GentenX, y0 = ly.GentenY
            ' A drag of 30 pixels right and 20 up. GentenY must grow by MovePixelToMM(20), because
            ' up on screen raises the drawing Y.
            DragFirstObject(form, 30, -20)
            Assert.Equal(x0 + dp.MovePixelToMM(30), ly.GentenX, 6)
            Assert.Equal(y0 + dp.MovePixelToMM(20), ly.GentenY, 6)
            ' The object is found again by its table row rather than by index 0, so the check does
            ' not rely on the list order after the move.
            Dim after = dp.GetNowLayoutList().First(Function(i) i.PtrLyJOUHOUTbl Is ly).GetRect()
            ' The on-screen rectangle must move by the same pixels, within one pixel for rounding.
            Assert.InRange(after.X - before.X, 29, 31)
            Assert.InRange(after.Y - before.Y, -21, -19)
         End Sub)
   End Sub

   <Fact>
   Public Sub UndoAndRedoStepThroughTheMove()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim x0 = MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX
            DragFirstObject(form, 40, 0)
            Dim x1 = MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX
            Assert.NotEqual(x0, x1)
            w.Main.Undo()
            ' Undo must restore both the global table and the row that the layout list points to.
            Assert.Equal(x0, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)
            Assert.Equal(x0, form.GetDrawProc().GetNowLayoutList()(0).PtrLyJOUHOUTbl.GentenX)
            w.Main.Redo()
            Assert.Equal(x1, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)
         End Sub)
   End Sub

   <Fact>
   Public Sub ObjectMovesOntoTheBaselineCross()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim dp = form.GetDrawProc()
            Dim f = MainWindow.Drawing("g_nKouzouFileInc")
            Dim info = dp.GetNowLayoutList()(0)
            ' MoveCross must put the object's origin (0, 0) on the canvas point of baseline 1,
            ' within one pixel each way.
            form.MoveCross(info)
            Dim origin = MainWindow.CanvasPoint(dp, f, info.PtrLyJOUHOUTbl.ObjName, 0, 0)
            Assert.InRange(origin.X - dp.SclChgX(f.lKijyunX(1)), -1, 1)
            Assert.InRange(origin.Y - dp.SclChgY(f.lKijyunY(1)), -1, 1)
         End Sub)
   End Sub

   <Fact>
   Public Sub DraggingADimensionLineTakesItsExtensionLinesAndValue()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Dim form = w.Main.GetLayoutForm()
            Dim dp = form.GetDrawProc()
            Dim f = MainWindow.Drawing("g_nKouzouFileInc")
            ' The longest horizontal dimension line of page 1 and the rest of its group.
            Dim line = f.PrmDrwTbl.Where(Function(r) r.DataElm = 11 AndAlso r.DrawParam = FileInc.DRAW_PARAM.SUNPO AndAlso r.Prm2 = r.Prm4 AndAlso
                                            f.KanriTbl(r.ObjName - 1).PageNo = 1).OrderByDescending(Function(r) Math.Abs(r.Prm3 - r.Prm1)).First()
            ' text is the DataElm 2 row of the same object and group. ext is that group's vertical
            ' line (Prm1 = Prm3).
            Dim text = f.PrmDrwTbl.First(Function(r) r.DataElm = 2 AndAlso r.ObjName = line.ObjName AndAlso r.Group = line.Group)
            Dim ext = f.PrmDrwTbl.First(Function(r) r.DataElm = 11 AndAlso r.ObjName = line.ObjName AndAlso r.Group = line.Group AndAlso r.Prm1 = r.Prm3)
            ' The extension line's start Y is kept to show that only its end moves.
            Dim y0 = line.Prm2, textY0 = text.Prm2, extY0 = ext.Prm4, extStart0 = ext.Prm2
            Dim m = MainWindow.CanvasPoint(dp, f, line.ObjName, (line.Prm1 + line.Prm3) / 2, line.Prm2)

            form.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT
            MainWindow.Mouse(form, "Background_MouseDown", m.X, m.Y)   ' selects the group
            MainWindow.Mouse(form, "Background_MouseDown", m.X, m.Y)   ' takes its line
            MainWindow.Mouse(form, "Background_MouseMove", m.X, m.Y + 10)
            MainWindow.Mouse(form, "Background_MouseUp", m.X, m.Y + 10)

            ' Both Y values of the dimension line, the text Y and the extension line's end must
            ' all drop by MovePixelToMM(10), while the extension line's start stays where it was.
            Dim d = dp.MovePixelToMM(10)
            Assert.Equal(y0 - d, line.Prm2, 6)
            Assert.Equal(y0 - d, line.Prm4, 6)
            Assert.Equal(textY0 - d, text.Prm2, 6)
            Assert.Equal(extY0 - d, ext.Prm4, 6)
            Assert.Equal(extStart0, ext.Prm2)
         End Sub)
   End Sub

   <Fact>
   Public Sub DrawingFileSavesAndOpensBack()
      MainWindow.Run(
         Sub(w)
            Assert.True(w.ToolBar.KouzouDrw())
            Assert.True(w.ToolBar.HaikinDrw())
            Dim form = w.Main.GetLayoutForm()
            DragFirstObject(form, 25, 15)
            Dim moved = MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX
            Dim drawn As New MemoryStream()
            form.GetDrawProc().MainCanvas.Save(drawn, Imaging.ImageFormat.Png)
            Dim rows = MainWindow.Drawing("g_nHaikinFileInc").PrmDrwTbl.Count

            Dim file = Path.Combine(Directory.GetCurrentDirectory(), "drawing.drm")
            ' The non-public m_nOpenFile field is set so that FileSave has this path to write to.
            GetType(MDIMain).GetField("m_nOpenFile", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(w.Main, file)
            Assert.True(CBool(w.Call("FileSave", False)))
            ' NewLayoutForm(False) clears the drawing, as the Null check confirms, so whatever
            ' shows after OpenFile can only come from the file.
            w.Main.NewLayoutForm(False)
            Assert.Null(form.GetDrawProc())

            Assert.True(CBool(w.Call("OpenFile", file)))
            Assert.Equal(moved, MainWindow.Drawing("g_nKouzouFileInc").LyJOUHOUTbl(0).GentenX)
            Assert.Equal(rows, MainWindow.Drawing("g_nHaikinFileInc").PrmDrwTbl.Count)
            Dim back As New MemoryStream()
            form.GetDrawProc().MainCanvas.Save(back, Imaging.ImageFormat.Png)
            ' The PNG bytes of the canvas after reopening must equal those taken before saving.
            Assert.Equal(drawn.ToArray(), back.ToArray())
         End Sub)
   End Sub

End Class
