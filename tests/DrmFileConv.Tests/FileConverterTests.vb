Imports System.Text

''' <summary>
''' Each test gets a fresh instance, so each has its own temporary folder: the constructor creates
''' it and Dispose deletes it. The tests drive the converter dialogs through DialogDriver and then
''' read back the files they wrote.
''' </summary>
Public Class FileConverterTests
   Implements IDisposable

   ''' <summary>
   ''' The GUID suffix keeps the folder unique to this instance, so repeated or parallel runs never
   ''' share output files.
   ''' </summary>
   Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "DrmFileConvTests-" & Guid.NewGuid().ToString("N"))

   Public Sub New()
      Directory.CreateDirectory(Dir)
   End Sub

   Public Sub Dispose() Implements IDisposable.Dispose
      ' The recursive flag removes the exported DXF, SFC and P21 files along with the folder.
      Directory.Delete(Dir, True)
   End Sub

   ''' <summary>
   ''' Page 1 holds two objects: a line and a circle (origin 1000, 2000), an arc of 0 to 90
   ''' degrees and a text (origin 3000, 500). Scale 1/10.
   ''' </summary>
   Private Shared Function Drawing() As FileInc
      Dim d As New FileInc
      d.RecVol.Scl = 10
      d.RecVol.PaperSize = "A3"
      ' Each origin becomes one object. Its KanriTbl name is the 1-based count on page 1, and its
      ' LyJOUHOUTbl entry has the same number, so object 1 sits at (1000, 2000) and object 2 at
      ' (3000, 500).
      For Each o In {New Double() {1000, 2000}, New Double() {3000, 500}}
         d.KanriTbl.Add(New FileInc.T_KanriTbl With {.ObjName = CStr(d.KanriTbl.Count + 1), .PageNo = 1})
         d.LyJOUHOUTbl.Add(New FileInc.T_LyJOUHOUTbl With {.ObjName = d.KanriTbl.Count, .GentenX = o(0), .GentenY = o(1)})
      Next
      ' Line: Prm1/Prm2 is the start offset and Prm3/Prm4 the end offset, so in full-scale DXF it
      ' runs from (1000, 2000) to (1500, 2300).
      d.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 1, .DataElm = 11, .Layer = 8, .Prm1 = 0, .Prm2 = 0, .Prm3 = 500, .Prm4 = 300})
      ' Circle: its centre is offset (100, 200) from the origin and its radius is 50, giving
      ' (1100, 2200) r 50 in DXF.
      d.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 1, .DataElm = 3, .Layer = 8, .Prm1 = 100, .Prm2 = 200, .Prm3 = 50})
      ' Arc centred on the origin with radius 100. Its angles are in radians (0 to π/2) and come
      ' out as 0 and 90 degrees.
      d.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 2, .DataElm = 13, .Layer = 8, .Prm3 = 100, .Prm4 = 0, .Prm5 = Math.PI / 2})
      ' Text at offset (10, 20) with height Prm4 = 5. At scale 10 the DXF height is 50.
      d.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 2, .DataElm = 2, .Layer = 14, .Prm1 = 10, .Prm2 = 20, .Prm4 = 5, .MojiRETU = "D13"})
      Return d
   End Function

   ''' <summary>The ENTITIES section of a DXF file, one code/value list per entity.</summary>
   Private Shared Function Entities(file As String) As List(Of List(Of KeyValuePair(Of Integer, String)))
      ' The file is read as Shift_JIS and walked in pairs of lines, group code then value. A
      ' trailing unpaired line is never read.
      Dim lines = IO.File.ReadAllLines(file, Encoding.GetEncoding("shift_jis"))
      Dim result As New List(Of List(Of KeyValuePair(Of Integer, String)))
      Dim inEntities As Boolean = False
      For i As Integer = 0 To lines.Length - 2 Step 2
         Dim code = CInt(lines(i).Trim()), value = lines(i + 1).Trim()
         ' A code 2 "ENTITIES" pair opens the section and "0 ENDSEC" closes it. ENDSEC itself is
         ' dropped because the flag is already false at the Continue.
         If code = 2 AndAlso value = "ENTITIES" Then inEntities = True
         If code = 0 AndAlso value = "ENDSEC" Then inEntities = False
         If Not inEntities Then Continue For
         ' Every code 0 starts a new entity, so e(0) of each list is its type pair, such as "0
         ' LINE".
         If code = 0 Then result.Add(New List(Of KeyValuePair(Of Integer, String)))
         ' Pairs before the first code 0 in the section, including the "2 ENTITIES" pair itself,
         ' have no entity to join and are dropped.
         If result.Count > 0 Then result.Last().Add(New KeyValuePair(Of Integer, String)(code, value))
      Next
      Return result
   End Function

   Private Shared Function Num(entity As List(Of KeyValuePair(Of Integer, String)), code As Integer) As Double
      ' Takes the first pair with that group code and throws if the entity has none.
      Return Double.Parse(entity.First(Function(p) p.Key = code).Value)
   End Function

   ''' <summary>
   ''' Selects the first title in the list, sets the output name and presses convert. DialogDriver
   ''' closes the dialog once this returns.
   ''' </summary>
   Private Shared Sub ExportDxf(drive As DialogDriver, data As FileInc, fileName As String)
      drive.Run(FileConverter.TypeDxf, data,
         Sub(dlg)
            DialogDriver.Find(Of ListBox)(dlg, "lstTitle").SetSelected(0, True)
            DialogDriver.Find(Of TextBox)(dlg, "txDxfFilename").Text = fileName
            DialogDriver.Find(Of Button)(dlg, "btnDxfConvert").PerformClick()
         End Sub)
   End Sub

   <Fact>
   Public Sub DxfExportWritesEachEntityAtItsPlace()
      Dim file = Path.Combine(Dir, "plan.dxf")
      Dim driver As New DialogDriver
      ExportDxf(driver, Drawing(), file)

      ' No recorded message means the conversion raised no message box.
      Assert.Empty(driver.Messages)
      Dim ents = Entities(file)
      Dim line = ents.Single(Function(e) e(0).Value = "LINE")
      Assert.Equal({1000.0, 2000.0, 1500.0, 2300.0}, {Num(line, 10), Num(line, 20), Num(line, 11), Num(line, 21)})
      Dim circle = ents.Single(Function(e) e(0).Value = "CIRCLE")
      Assert.Equal({1100.0, 2200.0, 50.0}, {Num(circle, 10), Num(circle, 20), Num(circle, 40)})
      Dim arc = ents.Single(Function(e) e(0).Value = "ARC")
      Assert.Equal({3000.0, 500.0, 100.0, 0.0, 90.0}, {Num(arc, 10), Num(arc, 20), Num(arc, 40), Num(arc, 50), Num(arc, 51)})
      Dim text = ents.Single(Function(e) e(0).Value = "TEXT")
      Assert.Equal("D13", text.First(Function(p) p.Key = 1).Value)
      ' Full scale (the default): text height is multiplied by the scale.
      Assert.Equal({3010.0, 520.0, 50.0}, {Num(text, 10), Num(text, 20), Num(text, 40)})
      ' With the default options, layer 8 maps to DXF layer "OLINE".
      Assert.Equal("OLINE", line.First(Function(p) p.Key = 8).Value)
   End Sub

   <Fact>
   Public Sub DxfExportKeepsLayerZeroAndSkipsObjectsPastTheTable()
      Dim file = Path.Combine(Dir, "zero.dxf")
      Dim data = Drawing()
      ' Layer 0 goes to DXF layer "0", whose colour (3) the default options look up.
      data.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 1, .DataElm = 11, .Layer = 0, .Prm3 = 100})
      ' Object 3 has no KanriTbl or LyJOUHOUTbl entry, so its line must be skipped. That leaves
      ' two LINEs: the original and the layer-0 one.
      data.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 3, .DataElm = 11, .Layer = 8, .Prm3 = 100})
      Dim driver As New DialogDriver
      ExportDxf(driver, data, file)

      Assert.Empty(driver.Messages)
      Dim lines = Entities(file).Where(Function(e) e(0).Value = "LINE").ToList()
      Assert.Equal(2, lines.Count)
      Dim zero = lines.Single(Function(e) e.First(Function(p) p.Key = 8).Value = "0")
      ' Group code 62 holds the entity's colour number.
      Assert.Equal(3.0, Num(zero, 62))
   End Sub

   <Fact>
   Public Sub DxfExportWithoutFileNameShowsMessageAndWritesNothing()
      Dim driver As New DialogDriver
      ExportDxf(driver, Drawing(), "")

      ' An empty name must give exactly one message, the resource text for a missing file name.
      Assert.Equal({DialogDriver.Text("ErrMsgNoConvertFilename")}, driver.Messages)
      ' The folder stays empty, so no file was written under any name.
      Assert.Empty(Directory.GetFiles(Dir))
   End Sub

   <Fact>
   Public Sub SxfExportWritesSfcAndP21ThroughTheLibrary()
      ' A frame title on an object without a page (0) is no page's title.
      Dim data = Drawing()
      ' Object 3 is on page 0 and carries a layer 15 text.
      data.KanriTbl.Add(New FileInc.T_KanriTbl With {.ObjName = "3", .PageNo = 0})
      data.PrmDrwTbl.Add(New FileInc.T_PrmDrwTbl3 With {.ObjName = 3, .DataElm = 2, .Layer = 15, .MojiRETU = "T"})
      Dim driver As New DialogDriver
      driver.Run(FileConverter.TypeSxf, data,
         Sub(dlg)
            Dim pathText = DialogDriver.Find(Of TextBox)(dlg, "PathText")
            pathText.Text = Path.Combine(Dir, "plan.sfc")
            DialogDriver.Find(Of Button)(dlg, "ExecButton").PerformClick()
            ' Switching the output type rewrites the extension in the chosen folder.
            DialogDriver.Find(Of RadioButton)(dlg, "OutputType2Radio").Checked = True
            Assert.Equal(Path.Combine(Dir, "plan.P21"), pathText.Text)
            DialogDriver.Find(Of Button)(dlg, "ExecButton").PerformClick()
         End Sub)

      Dim done = DialogDriver.Text("MsgEndConvert")
      ' One completion message per conversion: the SFC run and the P21 run.
      Assert.Equal({done, done}, driver.Messages)
      For Each name In {"plan.sfc", "plan.P21"}
         Dim sxf = IO.File.ReadAllText(Path.Combine(Dir, name), Encoding.GetEncoding("shift_jis"))
         Assert.StartsWith("ISO-10303-21;", sxf)
         Assert.EndsWith("END-ISO-10303-21;" & vbLf, sxf)
         ' Each file must declare exactly 17 layer features.
         Assert.Equal(17, sxf.Split({"layer_feature("}, StringSplitOptions.None).Length - 1)
         ' Paper coordinates: (origin + offset) / scale; layer 8 is the 8th layer code.
         Assert.Contains("line_feature(8,", sxf)
         ' Paper coordinates divide by scale 10: (1000, 2000)–(1500, 2300) becomes (100,
         ' 200)–(150, 230).
         Assert.Contains(",100.0,200.0,150.0,230.0)", sxf)
         ' Circle (1100, 2200) r 50 becomes (110, 220) r 5.
         Assert.Contains(",110.0,220.0,5.0)", sxf)
         ' The arc: centre (300, 50), radius 10, counter-clockwise from 0 to 90 degrees.
         Assert.Contains(",300.0,50.0,10.0,0,0.0,90.0)", sxf)
         ' Text: y moved up half its height (left-middle base), width = height x bytes / 2.
         Assert.Contains("'D13',301.0,54.5,5.0,7.5,", sxf)
         Assert.Contains("sfig_org_feature('GROUP-2',3)", sxf)
         Assert.Contains("sfig_locate_feature(0,'GROUP-1',", sxf)
      Next
      ' The AP202 marker is checked in the P21 output only.
      Assert.Contains("AP202", IO.File.ReadAllText(Path.Combine(Dir, "plan.P21")))
   End Sub

   <Fact>
   Public Sub ConversionParametersAreSavedAndLoadedBack()
      ' Initialize fills the default layer, pen and style lists, which the indexing below relies
      ' on.
      Dim saved As New DxfConvertInfo
      saved.Initialize()
      saved.m_lstDxfLayer(3).Name = "WALL"
      saved.m_lstConvPen(2).DxfColorNumber = "5"
      saved.m_otherConvStyle = "NOTE"
      Dim file = Path.Combine(Dir, "param.xml")
      saved.FileSave(file)

      Dim loaded As New DxfConvertInfo
      Assert.True(loaded.FileLoad(file))
      Assert.Equal("WALL", loaded.m_lstDxfLayer(3).Name)
      Assert.Equal("5", loaded.m_lstConvPen(2).DxfColorNumber)
      Assert.Equal("NOTE", loaded.m_otherConvStyle)
      ' Equal counts show the style list was neither dropped nor duplicated by the save and load
      ' round trip.
      Assert.Equal(saved.m_lstConvStyle.Count, loaded.m_lstConvStyle.Count)
   End Sub

   <Fact>
   Public Sub DxfStyleGridEditIsKeptAndRenameReachesTheMappings()
      Dim driver As New DialogDriver
      Dim styleNames As String() = Nothing, firstName As String = Nothing
      driver.Run(FileConverter.TypeDxf, Drawing(),
         Sub(dlg)
            Dim tabs = DialogDriver.Find(Of TabControl)(dlg, "tabCtrlDxfOut")
            Dim grid = DialogDriver.Find(Of DataGridView)(dlg, "dgDxfStyleSetting")
            ' Tab 4 holds the DXF style grid. Tab 1 is read afterwards to see whether the edits
            ' reached the style mapping grid.
            tabs.SelectedIndex = 4
            firstName = CStr(grid.Rows(0).Cells("colDxfStyleName").Value)
            Edit(grid, 0, "colDxfStyleName", "RENAMED")
            Edit(grid, 2, "colDxfStyleName", "ADDED")
            Edit(grid, 2, "colDxfStyleHeight", "2.5")
            tabs.SelectedIndex = 1
            styleNames = DialogDriver.Find(Of DataGridView)(dlg, "dgStyleSetting").Rows.Cast(Of DataGridViewRow)().
               Select(Function(r) CStr(r.Cells(1).Value)).ToArray()
            ' Coming back to tab 4 checks that leaving the tab did not lose the three edits.
            tabs.SelectedIndex = 4
            Assert.Equal("RENAMED", grid.Rows(0).Cells("colDxfStyleName").Value)
            Assert.Equal("ADDED", grid.Rows(2).Cells("colDxfStyleName").Value)
            Assert.Equal("2.5", grid.Rows(2).Cells("colDxfStyleHeight").Value)
         End Sub)

      Assert.Contains("RENAMED", styleNames)
      ' A rename must replace the old name in the mappings, not add beside it.
      Assert.DoesNotContain(firstName, styleNames)
   End Sub

   Private Shared Sub Edit(grid As DataGridView, row As Integer, column As String, value As String)
      ' The grids edit on enter: making the cell current starts the edit.
      grid.CurrentCell = grid.Rows(row).Cells(column)
      ' Without edit mode there would be no EditingControl to type into.
      Assert.True(grid.IsCurrentCellInEditMode)
      grid.EditingControl.Text = value
      ' EndEdit commits the typed text to the cell and returns True only if the commit succeeded.
      Assert.True(grid.EndEdit())
   End Sub
End Class
