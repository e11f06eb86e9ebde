Imports System.Reflection

''' <summary>
''' The rebar table editor: start-up, a grid edit, and OK's write-back. Needs a display (xvfb-run)
''' and xdotool, for the start-up test to answer the message box of the started program and for clicks.
''' </summary>
<Collection("Tekkin")>
Public Class TekkinTests

   ' Two bars of the rebar drawing, its table object (code 1, HenkTekinNo -1) and the bars' shapes.
   Private Shared Function Drawing(withBars As Boolean) As FileInc
      Dim f As New FileInc
      If withBars Then
         ' S1 is 9350 mm long, with 20 bars at 1.56 per metre: 14.586 = 9.35 × 1.56, and 291.72 =
         ' 14.586 × 20. H1 follows the same rule: 4.85 × 0.995 ≈ 4.826, and 4.826 × 36 = 173.736.
         f.TekkinTblSet(1, "S", 1, 16, 9350, 20, 1.56, 14.586, 291.72, 1, 1, 0)
         f.TekkinTblSet(2, "H", 1, 13, 4850, 36, 0.995, 4.826, 173.736, 2, 1, 0)
      End If
      f.KanriTblSet("鉄筋表", 0, 2, -1, True)
      f.LyJOUHOUTblSet(1, 800, 5000, 0, 0, 0, 0, True)
      f.PrmDrwTblSet(1, 11, 13, 3, 0, 0, 0, 0, 0, 0, 1000, 0, 0, "", 0, 0, 0)
      f.PrmDrwTblSet(1, 11, 13, 3, 0, 0, 0, 0, 0, 0, 0, -500, 0, "", 0, 0, 0)
      ' These are the shape rows per bar: bar 1 has a single piece, and bar 2 has two pieces, the
      ' second starting at 1000, 0, where the first ends.
      f.TekiyouTblSet(1, 1, 0, 0, 9350, 0, 0)
      f.TekiyouTblSet(2, 1, 0, 0, 1000, 0, 0)
      f.TekiyouTblSet(2, 1, 1000, 0, 1000, 800, 0)
      f.RecVol.Scl = 20
      f.RecVol.TekkinTblVol = f.TekkinTbl.Count
      f.RecVol.KanriTblVol = f.KanriTbl.Count
      f.RecVol.PrmDrwTblVol = f.PrmDrwTbl.Count
      Return f
   End Function

   Private Shared Function Member(frm As Form, name As String) As Object
      ' WithEvents controls of a VB form are properties, so they are read with GetProperty; a
      ' misspelt name makes GetProperty return Nothing, and the call then throws.
      Return frm.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(frm)
   End Function

   ' The form as the program opens it. The test host's own argument is no FileInc, so the
   ' constructor keeps the drawing set here, as it keeps any drawing it cannot replace.
   Private Shared Function Open(withBars As Boolean, path As String) As Tekkin
      ' The shared m_FileInc must be set before New, since the constructor keeps it. The same
      ' drawing is written to path, so assertions can reload what the form later writes there.
      m_FileInc = Drawing(withBars)
      FileInc.FileSave(path, m_FileInc)
      Dim frm As New Tekkin()
      ' m_XmlFile is set after the constructor, which handles the host's own argument; from here
      ' on, the form's file is path.
      m_XmlFile = path
      frm.Show()
      ' DoEvents runs the messages that Show queued, such as Load and the first paint, before a
      ' test touches the controls.
      Application.DoEvents()
      Return frm
   End Function

   ' Answers the next message boxes (count of them) with the given button, as a user would (Mono's
   ' buttons carry only their text); a box without that button is closed. Gives back their captions.
   Private Shared Function Answer(result As DialogResult, Optional count As Integer = 1) As List(Of String)
      ' The list is returned at once and filled later by the timer, so callers read it only after
      ' the action that shows the boxes has returned.
      Dim captions As New List(Of String)
      Dim seen As New List(Of Form)
      ' A WinForms timer ticks on the UI thread, including inside the modal loop of a message box,
      ' so Answer must be called before the call that shows the box.
      Dim t As New Timer With {.Interval = 200}
      AddHandler t.Tick, Sub()
                            For Each f As Form In Application.OpenForms
                               ' seen keeps a box from being handled twice while its close is
                               ' still pending, and each tick handles at most one new box.
                               If f.GetType().Name <> "MessageBoxForm" OrElse seen.Contains(f) Then Continue For
                               seen.Add(f)
                               captions.Add(f.Text)
                               ' The timer stops once count boxes have been seen, but the box in
                               ' hand is still answered; if fewer boxes appear, it keeps ticking.
                               If seen.Count = count Then t.Stop()
                               For Each c As Control In f.Controls
                                  ' Matching on the text as well covers buttons whose DialogResult
                                  ' is not set.
                                  If TypeOf c Is Button AndAlso (CType(c, Button).DialogResult = result Or c.Text = result.ToString()) Then
                                     CType(c, Button).PerformClick()
                                     Return
                                  End If
                               Next
                               f.Close()
                               Return
                            Next
                         End Sub
      t.Start()
      Return captions
   End Function

   Private Shared Sub Click(frm As Form, handler As String)
      ' The handler runs with the form as sender and EventArgs.Empty. The name must be that of a
      ' non-public instance method, or GetMethod returns Nothing and Invoke throws.
      frm.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, EventArgs.Empty})
   End Sub

   ' A folder for the files the program keeps beside itself (SDWeight.xml, DRAFTMAN.INI).
   Private Shared Function UtlFolder() As String
      ' UtlPath is shared and is not restored here; callers delete the folder with its contents in
      ' their Finally.
      UtlPath = System.IO.Path.Combine(System.IO.Path.GetTempPath(), System.IO.Path.GetRandomFileName())
      Directory.CreateDirectory(UtlPath)
      Return UtlPath
   End Function

   <Fact>
   Public Sub GridEdit_RecomputesUnitAndTotalMass()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      ' LKeta is shared, so its value is kept here and written back in Finally for the tests that
      ' follow.
      Dim keta As Integer = LKeta(3)
      Try
         ' Diameter 19 is typed into column 2 of S1's row, so the unit mass comes from
         ' SDWeight(19): 9.35 × 2.25 = 21.0375, shown as 21.038, and 21.038 × 20 bars = 420.76.
         SDWeight(19) = 2.25
         Dim grid As DataGridView = Member(frm, "TekkinGrid")
         ' The edit goes through the DataGridView's editing control, as typing would. EndEdit
         ' commits it, and DoEvents lets the recalculation run before the FarPoint sheet is read.
         grid.CurrentCell = grid(2, 0)
         grid.BeginEdit(True)
         grid.EditingControl.Text = "19"
         grid.EndEdit()
         Application.DoEvents()

         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         Assert.Equal(2.25, CDbl(sheet.GetValue(0, 5)))
         Assert.Equal(21.038, CDbl(sheet.GetValue(0, 6)), 3)
         Assert.Equal(420.76, CDbl(sheet.GetValue(0, 7)), 2)

         ' With three significant digits, 20 × 50.03 = 1000.6 rounds to tens.
         LKeta(3) = 4
         ' The 50.03 per bar comes from 9.35 × 5.3508 = 50.02998.
         SDWeight(22) = 5.3508
         grid.CurrentCell = grid(2, 0)
         grid.BeginEdit(True)
         grid.EditingControl.Text = "22"
         grid.EndEdit()
         Application.DoEvents()
         Assert.Equal(1000.0, CDbl(sheet.GetValue(0, 7)))
      Finally
         LKeta(3) = keta
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub OK_WritesTheTableObjectBack()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      ' The count label of H1, the last bar, in the rebar drawing (object 2).
      m_FileInc.PrmDrwTblSet(2, 2, 13, 45, 2, 1, 0, 0, 0, 0, 0, 0, 0, "36", 0, 0, 0)
      Try
         Dim grid As DataGridView = Member(frm, "TekkinGrid")
         ' Column 4 of row 1 is H1's count, raised here from 36 to 40. The label "36" was added to
         ' m_FileInc after Open, and the saved file shows that the form works on that shared
         ' drawing.
         grid.CurrentCell = grid(4, 1)
         grid.BeginEdit(True)
         grid.EditingControl.Text = "40"
         grid.EndEdit()
         ' Yes: the drawing follows the table.
         Answer(DialogResult.Yes)
         Click(frm, "OKButton_Click")
         Assert.Equal(0, Environment.ExitCode)

         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         ' Object 1 is the rebar table itself: after OK it holds lines on layer 13 and texts,
         ' among them the title and S1's length. Trim lets a padded text still match.
         Dim table = saved.PrmDrwTbl.Where(Function(p) p.ObjName = 1).ToList()
         Assert.Contains(table, Function(p) p.DataElm = 11 And p.Layer = 13)
         Dim texts = table.Where(Function(p) p.DataElm = 2).Select(Function(p) Trim(p.MojiRETU)).ToList()
         Assert.Contains("鉄筋質量表", texts)
         Assert.Contains("9350", texts)
         ' Single requires exactly one row in object 2, so the count label is rewritten in place
         ' rather than added again.
         Assert.Equal("40", saved.PrmDrwTbl.Single(Function(p) p.ObjName = 2).MojiRETU)
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub OK_DrawsTheColumnEdgesUnderAHeaderThatASubtotalFollows()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Dim height As Integer = ListH(1, 1)
      Try
         ' Four rows a table: S1, its subtotal, a blank row and H1; the second table starts with
         ' H1's subtotal.
         ListH(1, 1) = ListH(1, 2) + 4 * ListH(1, 3)
         Answer(DialogResult.Yes)
         Click(frm, "OKButton_Click")

         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         Dim lines = saved.PrmDrwTbl.Where(Function(p) p.ObjName = 1 And p.DataElm = 11).ToList()
         ' Horizontal lines have equal y at both ends (Prm2 = Prm4). Their distinct heights,
         ' highest first, give the row borders, and rows(0) and rows(1) are the two topmost.
         Dim rows = lines.Where(Function(p) p.Prm2 = p.Prm4).Select(Function(p) p.Prm2).Distinct().OrderByDescending(Function(y) y).ToList()
         ' The column edges 1 to 7 of the second table's header, from its top to its bottom.
         Assert.Equal(7, lines.Where(Function(p) p.Prm1 = p.Prm3 And Math.Max(p.Prm2, p.Prm4) = rows(0) And Math.Min(p.Prm2, p.Prm4) = rows(1)).Count())
      Finally
         ' ListH is shared, so the table height is restored for later tests.
         ListH(1, 1) = height
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub CopyAndPasteRow_TakeTheWholeRow()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         ' Column 9 of S1 gets "1", so the pasted row shows that cells past the mark and length
         ' are copied as well.
         sheet.SetValue(0, 9, "1")
         sheet.SetActiveCell(0, 1)
         ' EditButtons works on the active cell's row: index 3 copies row 0, then index 4 pastes
         ' over row 1.
         frm.EditButtons(sheet, 1, 3, Nothing, EventArgs.Empty)
         sheet.SetActiveCell(1, 1)
         frm.EditButtons(sheet, 1, 4, Nothing, EventArgs.Empty)

         Assert.Equal("S1", sheet.GetValue(1, 1))
         Assert.Equal(9350.0, CDbl(sheet.GetValue(1, 3)))
         Assert.Equal(1.0, CDbl(sheet.GetValue(1, 9)))
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub StartWithoutBars_Refuses()
      Dim path As String = System.IO.Path.GetTempFileName()
      FileInc.FileSave(path, Drawing(False))
      ' The program runs as its own process under mono, with the drawing's path as its argument.
      ' MONO_IOMAP=all makes Mono map Windows-style paths, including their case.
      Dim psi As New ProcessStartInfo("mono", """" & GetType(Tekkin).Assembly.Location & """ """ & path & """")
      psi.UseShellExecute = False
      psi.EnvironmentVariables("MONO_IOMAP") = "all"
      Using p As Process = Process.Start(psi)
         ' "鉄筋質量表データがありません": answered with Enter, then the program ends.
         Dim answered As Boolean = False
         ' The loop makes up to 120 waits of 500 ms, about a minute. Each round ends the loop if
         ' the program has exited; otherwise it looks for a visible window titled exactly
         ' DrmTekkin and sends Return to the first one found.
         For i As Integer = 1 To 120
            If p.WaitForExit(500) Then Exit For
            Dim find As Process = Process.Start(New ProcessStartInfo("xdotool", "search --onlyvisible --name ^DrmTekkin$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim win As String = find.StandardOutput.ReadToEnd().Trim()
            find.WaitForExit()
            If win <> "" Then
               Process.Start(New ProcessStartInfo("xdotool", "key --window " & win.Split(vbLf)(0) & " Return") With {.UseShellExecute = False, .RedirectStandardError = True}).WaitForExit()
               answered = True
            End If
         Next
         ' A program still running after the loop is killed, so the assertions fail rather than
         ' hang; exit code 1 is the refusal.
         If Not p.HasExited Then p.Kill()
         Assert.True(answered)
         Assert.Equal(1, p.ExitCode)
      End Using
      File.Delete(path)
   End Sub

   <Fact>
   Public Sub StartWithBarsWithoutShapes_ClearsTheFigure()
      Dim path As String = System.IO.Path.GetTempFileName()
      m_FileInc = Drawing(True)
      ' The bars remain, but TekiyouTbl is emptied, so no bar has a shape.
      m_FileInc.TekiyouTbl.Clear()
      FileInc.FileSave(path, m_FileInc)
      ' A message box from the start is noted and closed; the timer stops with the test.
      Dim shown As New List(Of String)
      ' The timer lets the test see a box shown during New, which would otherwise block it. It is
      ' stopped in Finally, because it would keep ticking into later tests.
      Dim t As New Timer With {.Interval = 200}
      AddHandler t.Tick, Sub()
                            For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToList()
                               shown.Add(f.Text)
                               f.Close()
                            Next
                         End Sub
      t.Start()
      ' This is New without Open: the constructor keeps the m_FileInc set above, and m_XmlFile is
      ' left as earlier tests set it.
      Dim frm As New Tekkin()
      Try
         Application.DoEvents()
         Assert.Empty(shown)
         ' The figure box must hold an image even when there is no shape to draw.
         Assert.NotNull(CType(Member(frm, "FigPicture"), PictureBox).Image)
      Finally
         t.Stop()
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub InsertClearAndDeleteRows()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         CType(Member(frm, "SelectRowButton"), ToolStripButton).PerformClick()    ' 選択
         sheet.SetActiveCell(0, 1)
         Answer(DialogResult.Yes)
         ' Index 1 inserts a blank row above the active row after a confirmation answered Yes,
         ' giving three rows with S1 moved to row 1.
         frm.EditButtons(sheet, 1, 1, Nothing, EventArgs.Empty)
         Assert.Equal(3, sheet.RowCount)
         Assert.Null(sheet.GetValue(0, 1))
         Assert.Equal("S1", sheet.GetValue(1, 1))

         sheet.SetActiveCell(1, 1)
         Answer(DialogResult.Yes)
         ' Index 2 clears the active row but keeps it, so the count stays at three.
         frm.EditButtons(sheet, 1, 2, Nothing, EventArgs.Empty)
         Assert.Equal(3, sheet.RowCount)
         Assert.Null(sheet.GetValue(1, 1))

         sheet.SetActiveCell(0, 1)
         Answer(DialogResult.Yes)
         ' Index 0 deletes the active row 0, the inserted blank, leaving the cleared row and H1.
         frm.EditButtons(sheet, 1, 0, Nothing, EventArgs.Empty)
         Assert.Equal(2, sheet.RowCount)
         Assert.Equal("H1", sheet.GetValue(1, 1))
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub Sort_MarkLettersDescendingThenNumbers()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         sheet.RowCount = 3
         ' Row 2 gets number 3 in column 0, so the number can be seen moving with its mark.
         sheet.SetValue(2, 0, 3)
         sheet.SetValue(0, 1, "H10")
         sheet.SetValue(1, 1, "S1")
         sheet.SetValue(2, 1, "H2")
         frm.TekkinGridSort()
         ' S comes before H, and within H the numeric parts compare as numbers, 2 before 10,
         ' whereas a text comparison would put H10 first.
         Assert.Equal({"S1", "H2", "H10"}, {sheet.GetValue(0, 1), sheet.GetValue(1, 1), sheet.GetValue(2, 1)})
         ' The 3 in H2's row travels with it to row 1.
         Assert.Equal(3, CInt(sheet.GetValue(1, 0)))
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub UnitMass_SavedReloadedAndTotalledPerDiameter()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Dim folder As String = UtlFolder()
      Try
         ' The deformed-bar table of the shipped SDWeight.xml: D6, D10, D13, ... D13 is its third row.
         ClsSDWeight.FileLoad(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(GetType(TekkinTests).Assembly.Location), "SDWeight.xml"), m_SDWeight)
         frm.ReadWeightData("異形棒鋼")
         frm.SetWeightGrid("異形棒鋼")
         Dim weights As FarPoint.Win.Spread.SheetView = Member(frm, "WeightGridSheet")
         ' The combo's text names the table being saved, and row 2 of the weight grid, D13 by the
         ' comment above, gets 1.05.
         CType(Member(frm, "WeightCombo"), ComboBox).Text = "試験用"
         weights.SetValue(2, 0, 1.05)
         Answer(DialogResult.Yes)
         Click(frm, "WeightSave_Click")
         ' Saving also updates the lookup array, so SDWeight(13) holds the new value at once.
         Assert.Equal(1.05, SDWeight(13))

         Dim saved As New ClsSDWeight
         ' The file is written into the folder that UtlFolder made, with the new table as the
         ' default and its values kept as text.
         Assert.True(ClsSDWeight.FileLoad(System.IO.Path.Combine(folder, "SDWeight.xml"), saved))
         Assert.Equal("試験用", saved.DefName)
         Dim table = saved.Weight.Single(Function(w) w.name = "試験用")
         Assert.Equal("1.05", table.items.Single(Function(i) i.key = "D13").val)

         ' The handler is invoked by reflection rather than through Click, so the event arguments
         ' can be Nothing. The per-diameter totals come from the bars' stored masses, 173.736 for
         ' D13 from H1 and 291.720 for D16 from S1, not from the 1.05 just saved.
         GetType(Tekkin).GetMethod("WeightGrid_CellClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {frm, Nothing})
         Assert.Equal("173.736", weights.GetValue(2, 1))
         Assert.Equal("291.720", weights.GetValue(3, 1))
      Finally
         frm.Dispose()
         File.Delete(path)
         Directory.Delete(folder, True)
      End Try
   End Sub

   <Fact>
   Public Sub Settings_SavedReadBackAndUsed()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Dim folder As String = UtlFolder()
      Try
         CType(Member(frm, "Title"), TextBox).Text = "配筋表"
         Dim items As FarPoint.Win.Spread.SheetView = Member(frm, "ItemGridSheet")
         items.SetValue(2, 0, 40)
         items.SetValue(2, 1, "延長")
         CType(Member(frm, "LengOpt_5"), RadioButton).Checked = True
         Answer(DialogResult.Yes)
         Click(frm, "SaveButton_Click")

         ' As at the next start.
         ListTitle(1) = "" : ListD(1, 3).HST1 = "" : ListD(1, 3).HWIT = 0 : TekLenFlg = 0
         ' ListIniRead01 reads the settings back from the file written into UtlPath: item row 2
         ' comes back as ListD(1, 3), and option 5 as TekLenFlg 4.
         frm.ListIniRead01()
         Assert.Equal("配筋表", ListTitle(1))
         Assert.Equal("延長", ListD(1, 3).HST1)
         Assert.Equal(40.0F, ListD(1, 3).HWIT)
         Assert.Equal(4, TekLenFlg)

         ' A length entered is rounded up to the 100 mm chosen.
         Dim grid As DataGridView = Member(frm, "TekkinGrid")
         ' 9352 is rounded up to the next 100, giving 9400, and column 3's label then begins with
         ' the new item name.
         grid.CurrentCell = grid(3, 0)
         grid.BeginEdit(True)
         grid.EditingControl.Text = "9352"
         grid.EndEdit()
         Application.DoEvents()
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         Assert.Equal(9400.0, CDbl(sheet.GetValue(0, 3)))
         Assert.StartsWith("延長", sheet.Columns(3).Label)
      Finally
         frm.Dispose()
         File.Delete(path)
         Directory.Delete(folder, True)
      End Try
   End Sub

   <Fact>
   Public Sub OK_ReportsDuplicateBarNumbers()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         ' Row 1's number is made 1, the same as row 0's.
         sheet.SetValue(1, 0, 1)
         ' One Answer covers both clicks: its timer stays on until two boxes have been seen, and
         ' it answers each with No.
         Dim captions As List(Of String) = Answer(DialogResult.No, 2)
         Click(frm, "OKButton_Click")
         ' Nothing goes on while two rows share a number; once the row is mended, OK asks on.
         Assert.Equal({"エラー"}, captions)
         sheet.SetValue(1, 0, 2)
         Click(frm, "OKButton_Click")
         ' After the row is mended, the second click reaches the 確認 box, which is answered No like
         ' the first.
         Assert.Equal({"エラー", "確認"}, captions)
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   ' Printing needs a printer (stubs/print-setup.sh); the page goes to a file here.
   <Fact>
   Public Sub Print_DrawsTheTableOnThePage()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Dim ps As String = path & ".ps"
      Try
         ' The table data is built first; TekkinH and PrevData are shared values set before the
         ' preview is made.
         frm.CreateTekkinData()
         TekkinH = frm
         PrevData = 1
         Using pv As New PreView(1)
            pv.Show()
            ' pd is the preview's private PrintDocument. StandardPrintController prints without a
            ' progress dialog, and PrintToFile with PrintFileName sends the page to ps.
            Dim pd As System.Drawing.Printing.PrintDocument = GetType(PreView).GetField("pd", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(pv)
            pd.PrintController = New System.Drawing.Printing.StandardPrintController
            pd.PrinterSettings.PrintToFile = True
            pd.PrinterSettings.PrintFileName = ps
            pd.Print()
         End Using
         ' The page as PostScript: about 1 KB when it is blank, well over 50 KB with the table on it.
         Assert.True(New FileInfo(ps).Length > 50000)
      Finally
         frm.Dispose()
         File.Delete(path)
         File.Delete(ps)
      End Try
   End Sub

   ' The Henka dialog of the first bar with the given rows (mark, diameter, count, a, b).
   Private Shared Function OpenHenka(path As String, ParamArray rows()() As Object) As Henka
      TekBango = 0
      Dim h As New Henka()
      h.Show()
      Application.DoEvents()
      ' The dialog's first use of the main form's default instance reads the host's arguments.
      m_XmlFile = path
      Fill(h, rows)
      Return h
   End Function

   Private Shared Sub Fill(h As Henka, ParamArray rows()() As Object)
      Dim sheet As FarPoint.Win.Spread.SheetView = Member(h, "HenkaGridSheet")
      ' AddRows inserts the rows at the top. Columns 0 to 4 take the mark, diameter, count, a and
      ' b, and column 9 gets a + b, for example 1000 + 200 = 1200.
      sheet.AddRows(0, rows.Length)
      For r As Integer = 0 To rows.Length - 1
         For c As Integer = 0 To 4
            sheet.SetValue(r, c, rows(r)(c))
         Next
         sheet.SetValue(r, 9, rows(r)(3) + rows(r)(4))
      Next
   End Sub

   <Fact>
   Public Sub HenkaOK_WritesTheBarsRowsBackAndKeepsOtherBars()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      ' A Henka row for bar 2 is added and saved, so the file holds another bar's row that the
      ' Henka OK must keep.
      m_FileInc.HenkaTblSet(1, 2, 13, 1, 2, 700, 0, 0, 0, 0)
      FileInc.FileSave(path, m_FileInc)
      Dim h As Henka = OpenHenka(path, {"S1-1", 16, 4, 1000, 200}, {"S1-2", 16, 6, 1200, 200})
      Try
         Answer(DialogResult.Yes)
         Click(h, "OKButton_Click")

         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         ' Three rows are expected: bar 2's one, untouched, and bar 1's two from the grid, whose a
         ' values and counts come back as TekkinTyouA and TekkinKOTEI.
         Assert.Equal(3, saved.HenkaTbl.Count)
         Dim other = saved.HenkaTbl.Single(Function(r) r.TekkinNo = 2)
         Assert.Equal(13, other.TekkinKei)
         Assert.Equal(700.0F, other.TekkinTyouA)
         Dim bar = saved.HenkaTbl.Where(Function(r) r.TekkinNo = 1).ToList()
         Assert.Equal({1000.0F, 1200.0F}, bar.Select(Function(r) r.TekkinTyouA))
         Assert.Equal({4.0F, 6.0F}, bar.Select(Function(r) r.TekkinKOTEI))
         Assert.All(bar, Sub(r) Assert.Equal(16, r.TekkinKei))
      Finally
         h.Dispose()
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   ' 変化筋表 as the main table opens it for S1: two rows (L 1200 × 4, 900 × 6), OK and Yes.
   <Fact>
   Public Sub HenkaButton_OK_SetsTheAverageLengthAndDrawsTheTable()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         sheet.SetActiveCell(0, 1)
         ' HenkaButton_Click opens Henka modally, so the test's code waits inside it. This timer,
         ' ticking in the modal loop, fills the dialog, arms Answer and clicks the dialog's OK.
         Dim t As New Timer With {.Interval = 200}
         AddHandler t.Tick, Sub()
                               Dim h As Henka = Application.OpenForms.OfType(Of Henka)().FirstOrDefault()
                               If h Is Nothing Then Return
                               t.Stop()
                               ' m_XmlFile is set again after the dialog has opened, for the
                               ' reason OpenHenka gives.
                               m_XmlFile = path
                               Fill(h, {"S1-1", 19, 4, 1000, 200}, {"S1-2", 19, 6, 700, 200})
                               Answer(DialogResult.Yes)
                               Click(h, "OKButton_Click")
                            End Sub
         t.Start()
         Click(frm, "HenkaButton_Click")

         ' 1020 = (1200 × 4 + 900 × 6) / 10, the average of the lengths weighted by count. 1.591 =
         ' 1.020 × 1.56, S1's unit mass, and 31.82 = 1.591 × 20 bars.
         Assert.Equal(1020.0, CDbl(sheet.GetValue(0, 3)))
         Assert.Equal(1.591, CDbl(sheet.GetValue(0, 6)), 3)
         Assert.Equal(31.82, CDbl(sheet.GetValue(0, 7)), 2)
         ' The table is an object of its own on the rebar table's page, titled as the form is.
         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         Assert.Equal(2, saved.KanriTbl.Count)
         Assert.Equal(2, saved.LyJOUHOUTbl.Count)
         ' KanriTbl(1) is the new object, with HenkTekinNo 1 for the first bar and page 2, the
         ' page of the rebar table's object.
         Assert.Equal({1, 2}, {saved.KanriTbl(1).HenkTekinNo, saved.KanriTbl(1).PageNo})
         Assert.True(saved.LyJOUHOUTbl(1).YuukouMaxX > saved.LyJOUHOUTbl(1).YuukouMinX)
         Dim texts = saved.PrmDrwTbl.Where(Function(p) p.ObjName = 2 And p.DataElm = 2).Select(Function(p) Trim(p.MojiRETU)).ToList()
         Assert.Contains("変化筋表", texts)
         Assert.Contains("1020", texts)
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   ' With the table 80 mm high, the first block takes 4 rows and each further block 14, so 17
   ' bars and the averages row fill two blocks exactly.
   <Fact>
   Public Sub HenkaOK_DrawsATableThatFillsItsBlocksExactly()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      ' The rows have count 1 and a values from 1001 to 1017, so their lengths a + b run from 1201
      ' to 1217.
      Dim rows = Enumerable.Range(1, 17).Select(Function(i) New Object() {"S1-" & i, 16, 1, 1000 + i, 200}).ToArray()
      Dim h As Henka = OpenHenka(path, rows)
      Try
         ListH(2, 1) = 800
         Answer(DialogResult.Yes)
         Click(h, "OKButton_Click")

         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         Dim texts = saved.PrmDrwTbl.Where(Function(p) p.ObjName = 2 And p.DataElm = 2).Select(Function(p) Trim(p.MojiRETU)).ToList()
         ' Two 記号 headers mean two blocks. The last texts form the averages row: 平均, the count 17,
         ' and 1209 = (1201 + 1217) / 2.
         Assert.Equal(2, texts.Where(Function(s) s = "記号").Count())
         Assert.Equal({"平均", "17", "1209"}, texts.Skip(texts.Count - 3))
      Finally
         h.Dispose()
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub HenkaSort_OrdersRowsByLength()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      ' The lengths a + b are 1200, 1400 and 1000, so descending gives S1-2, S1-1, S1-3 and
      ' ascending gives the reverse; each sort is confirmed with Yes.
      Dim h As Henka = OpenHenka(path, {"S1-1", 16, 4, 1000, 200}, {"S1-2", 16, 6, 1200, 200}, {"S1-3", 16, 2, 800, 200})
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(h, "HenkaGridSheet")
         Answer(DialogResult.Yes)
         Click(h, "SortDescButton_Click")
         Assert.Equal({"S1-2", "S1-1", "S1-3"}, Enumerable.Range(0, 3).Select(Function(r) CStr(sheet.GetValue(r, 0))))
         Answer(DialogResult.Yes)
         Click(h, "SortAscButton_Click")
         Assert.Equal({"S1-3", "S1-1", "S1-2"}, Enumerable.Range(0, 3).Select(Function(r) CStr(sheet.GetValue(r, 0))))
      Finally
         h.Dispose()
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub HenkaButton_RefusesBarNumbers0And9000AndRowsPastTheTable()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         Dim sheet As FarPoint.Win.Spread.SheetView = Member(frm, "TekkinGridSheet")
         sheet.SetActiveCell(0, 1)
         ' Numbers 0 and 9000 are refused outright; for 1, the active row is moved to row 1 and
         ' row 0's mark is emptied.
         For Each number As Integer In {0, 9000, 1}
            sheet.SetValue(0, 0, number)
            ' Number 1 is good, but a first row without a symbol ends the table above row 1.
            If number = 1 Then sheet.SetActiveCell(1, 1) : sheet.SetValue(0, 1, "")
            ' The warning is answered; a dialog of any other kind would be a Henka that opened.
            Dim shown As String = ""
            ' Each round makes a new timer, which closes the first modal form it sees and records
            ' that form's type.
            Dim t As New Timer With {.Interval = 200}
            AddHandler t.Tick, Sub()
                                  For Each f As Form In Application.OpenForms
                                     If f.Modal Then shown = f.GetType().Name : t.Stop() : f.Close() : Return
                                  Next
                               End Sub
            t.Start()
            Click(frm, "HenkaButton_Click")
            Assert.Equal("MessageBoxForm", shown)
         Next
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

   ' A left click (or two) as the user's, through xdotool on the test's display, at a point of a control.
   Private Shared Sub MouseClick(c As Control, at As System.Drawing.Point, Optional clicks As Integer = 1)
      ' The point is converted to screen coordinates for xdotool, and --delay 80 spaces the
      ' repeated clicks so that two of them make a double click.
      Dim p As System.Drawing.Point = c.PointToScreen(at)
      Process.Start(New ProcessStartInfo("xdotool", String.Format("mousemove {0} {1} click --repeat {2} --delay 80 1", p.X, p.Y, clicks)) With {.UseShellExecute = False}).WaitForExit()
      ' About half a second of message pumping lets the X events reach the form before the test
      ' goes on.
      For i As Integer = 1 To 20
         Application.DoEvents()
         Threading.Thread.Sleep(25)
      Next
   End Sub

   <Fact>
   Public Sub Decide_StoresTheShapeForTheBar()
      Dim path As String = System.IO.Path.GetTempFileName()
      Dim frm As Tekkin = Open(True, path)
      Try
         ' Shape 2 of tekiyo.xml (L: 10, turn 90, 4), shipped beside the program.
         UtlPath = System.IO.Path.GetDirectoryName(GetType(Tekkin).Assembly.Location)
         ' The second bar's row is clicked (its cell editor opens), then shape 2 of the list is
         ' double-clicked, which draws it.
         Dim grid As DataGridView = Member(frm, "TekkinGrid")
         ' The offset of 10, 5 puts the click inside the cell rather than on its border.
         MouseClick(grid, grid.GetCellDisplayRectangle(1, 1, False).Location + New System.Drawing.Size(10, 5))
         ' FigList's first child control is the DataGridView of shapes, in which row 1 is shape 2.
         Dim list As DataGridView = CType(Member(frm, "FigList"), Control).Controls(0)
         MouseClick(list, list.GetCellDisplayRectangle(0, 1, False).Location + New System.Drawing.Size(10, 5), 2)
         Answer(DialogResult.Yes)
         Click(frm, "DecideButton_Click")
         ' Decide is confirmed with Yes, and OK's question is answered No, yet the shape still
         ' reaches the saved file.
         Answer(DialogResult.No)
         Click(frm, "OKButton_Click")

         Dim saved As New FileInc
         Assert.True(FileInc.FileLoad(path, saved))
         ' Rows with TekiyouCODE 2 belong to the second bar, and both are lines, with FDT 1.
         Dim t = saved.TekiyouTbl.Where(Function(e) e.TekiyouCODE = 2).ToList()
         Assert.Equal({1, 1}, t.Select(Function(e) CInt(e.FDT)))
         ' The two legs meet, and the second is 0.4 of the first (0.8 before), at a right angle.
         Assert.Equal(t(0).FP1, t(1).FX1, 6)
         Assert.Equal(t(0).FP2, t(1).FY1, 6)
         Dim l1 As Double = Math.Sqrt((t(0).FP1 - t(0).FX1) ^ 2 + (t(0).FP2 - t(0).FY1) ^ 2)
         Dim l2 As Double = Math.Sqrt((t(1).FP1 - t(1).FX1) ^ 2 + (t(1).FP2 - t(1).FY1) ^ 2)
         ' 0.4 is 4 / 10, the leg lengths of the shape's L.
         Assert.Equal(0.4, l2 / l1, 6)
         Assert.Equal(0.0, (t(0).FP1 - t(0).FX1) * (t(1).FP1 - t(1).FX1) + (t(0).FP2 - t(0).FY1) * (t(1).FP2 - t(1).FY1), 6)
      Finally
         frm.Dispose()
         File.Delete(path)
      End Try
   End Sub

End Class
