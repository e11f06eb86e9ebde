''' <summary>
''' Round-trips and queries a FileInc drawing that MakeDrawing builds through the table setters:
''' five PrmDrwTbl rows split over two objects, two KanriTbl and two LyJOUHOUTbl rows, two TekkinTbl
''' rows and one HenkaTbl row. A save followed by a load must restore every table and counter, while
''' a truncated or missing file must leave the caller's drawing as it was. YuukouSet writes each
''' object's extent into its layer row, CreateTekiyouTbl builds shape rows from the drawing, and
''' DeepCopy must share no rows with its source.
''' </summary>
Public Class FileIncTests

   ' One drawing object (1) with a line, a circle, an arc and a text, and two bars; object 2 repeats
   ' bar 1 on the bending layer.
   Private Shared Function MakeDrawing() As FileInc
      Dim f As New FileInc
      f.RecVolSet("BOX", 0, New Date(2026, 1, 2), "A3", 50, 297, 420, 1, 2, 3)
      f.KanriTblSet("1", 1, 1, 0, True)
      f.KanriTblSet("2", 2, 1, -1, True)
      f.LyJOUHOUTblSet(1, 10, 20, 0, 0, 0, 0, True)
      f.LyJOUHOUTblSet(2, 30, 40, 0, 0, 0, 0, False)
      f.PrmDrwTblSet(1, 11, FileInc.LY_KAKO, 0, 1, 1, 1, 0, -100, -50, 300, 80, 0, "", 0, FileInc.DRAW_PARAM.NORMAL, 0)
      f.PrmDrwTblSet(1, 3, FileInc.LY_KAKO, 0, 1, 1, 1, 0, 500, 0, 40, 0, 0, "", 0, FileInc.DRAW_PARAM.NORMAL, 0)
      f.PrmDrwTblSet(1, 13, FileInc.LY_KAKO, 0, 2, 2, 0, 0, 0, 0, 10, 0, Math.PI / 2, "", 0, FileInc.DRAW_PARAM.NORMAL, 0)
      f.PrmDrwTblSet(2, 2, FileInc.LY_HNUM, 0, 0, 0, 0, 0, 5, 5, 0, 2, 0, "D13", 0, FileInc.DRAW_PARAM.MOJI, 0)
      f.PrmDrwTblSet(2, 11, FileInc.LY_KAKO, 0, 1, 1, 1, 0, 0, 0, 1, 1, 0, "", 0, FileInc.DRAW_PARAM.NORMAL, 0)
      f.TekkinTblSet(1, "A", 1, 13, 1500, 4, 0.995, 1.49, 5.97, 1, 1, 0)
      f.TekkinTblSet(2, "B", 2, 16, 2000, 2, 1.56, 3.12, 6.24, 2, 1, 0.5)
      f.HenkaTblSet(3, 1, 13, 2, 1.2, 100, 200, 0, 0, 0)
      Return f
   End Function

   <Fact>
   Public Sub SavedDrawingLoadsBackWithItsTablesAndCounters()
      Dim f = MakeDrawing()
      ' MakeDrawing does not fill lKijyunX, so setting index 3 checks that this array is saved and
      ' loaded too.
      f.lKijyunX(3) = 77
      Dim path = IO.Path.GetTempFileName()
      Try
         Assert.True(FileInc.FileSave(path, f))
         Dim g As New FileInc
         Assert.True(FileInc.FileLoad(path, g))
         ' Each Vol counter equals the number of Set calls for its table in MakeDrawing: five,
         ' two, two, two and one.
         Assert.Equal(5, g.RecVol.PrmDrwTblVol)
         Assert.Equal(2, g.RecVol.KanriTblVol)
         Assert.Equal(2, g.RecVol.LyJOUHOUTblVol)
         Assert.Equal(2, g.RecVol.TekkinTblVol)
         Assert.Equal(1, g.RecVol.HenkaTblVol)
         Assert.Equal("D13", g.PrmDrwTbl(3).MojiRETU)
         Assert.Equal(300.0, g.PrmDrwTbl(0).Prm3)
         Assert.Equal(1, g.TekkinTbl(1).Henkaflg)
         Assert.Equal(-1, g.KanriTbl(1).HenkTekinNo)
         Assert.Equal(1, g.KanriTbl(0).OrgPage)
         Assert.Equal(10.0, g.LyJOUHOUTbl(0).OrgX)
         ' Row 1 gets OrgX 10 from its setter, while row 2, with 30 in the same argument place but
         ' False last, reads back 0.
         Assert.Equal(0.0, g.LyJOUHOUTbl(1).OrgX)
         Assert.Equal(77L, g.lKijyunX(3))
         Assert.Equal("BOX", g.RecVol.Title)
      Finally
         IO.File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub LoadOfMissingOrBadFileKeepsTheCallersDrawing()
      Dim f = MakeDrawing()
      Dim path = IO.Path.GetTempFileName()
      Try
         IO.File.WriteAllText(path, "<FileInc><RecVol>")
         ' The first call reads a file cut off after <RecVol>, and the second a path that does not
         ' exist; both return False, and f keeps its five drawing rows.
         Assert.False(FileInc.FileLoad(path, f))
         Assert.False(FileInc.FileLoad(path & ".none", f))
         Assert.Equal(5, f.PrmDrwTbl.Count)
      Finally
         IO.File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub YuukouSetGivesEachLayerRowTheExtentOfItsObject()
      Dim f = MakeDrawing()
      f.YuukouSet()
      ' Object 1: line (-100,-50)-(300,80), circle at (500,0) r40, quarter arc r10 at the origin.
      Assert.Equal(540.0, f.LyJOUHOUTbl(0).YuukouMaxX)
      Assert.Equal(-100.0, f.LyJOUHOUTbl(0).YuukouMinX)
      Assert.Equal(80.0, f.LyJOUHOUTbl(0).YuukouMaxY)
      Assert.Equal(-50.0, f.LyJOUHOUTbl(0).YuukouMinY)
      ' Object 2: a text "D13" of height 2 * 50 at (5,5), then a line from the origin.
      Assert.Equal(305.0, f.LyJOUHOUTbl(1).YuukouMaxX)
      Assert.Equal(105.0, f.LyJOUHOUTbl(1).YuukouMaxY)
      Assert.Equal(0.0, f.LyJOUHOUTbl(1).YuukouMinX)

      ' The arc moved to (0,100) runs from 7π/4 through 0 on to 3π/4, so it passes its top at π/2.
      f.PrmDrwTbl(2).Prm2 = 100
      f.PrmDrwTbl(2).Prm4 = 7 * Math.PI / 4
      f.PrmDrwTbl(2).Prm5 = Math.PI
      f.YuukouSet()
      ' 110 is the centre's 100 plus the radius 10, whereas the arc's end points alone would reach
      ' only 100 + 10·sin(3π/4) ≈ 107.07.
      Assert.Equal(110.0, f.LyJOUHOUTbl(0).YuukouMaxY)
   End Sub

   <Fact>
   Public Sub TekiyouTableTakesBendingShapesOfTheFirstObjectOfEachBar()
      Dim f = MakeDrawing()
      f.CreateTekiyouTbl()
      ' Bar 1's line and circle from object 1 (pen 1); the arc is pen 0 and object 2's line repeats
      ' bar 1 in another object.
      Assert.Equal(2, f.TekiyouTbl.Count)
      Assert.Equal(2, f.RecVol.TekiyouTblVol)
      Assert.Equal(1, f.TekiyouTbl(0).FDT)
      Assert.Equal(300.0, f.TekiyouTbl(0).FP1)
      Assert.Equal(2, f.TekiyouTbl(1).FDT)
      Assert.Equal(40.0, f.TekiyouTbl(1).FP1)
      Assert.All(f.TekiyouTbl, Sub(t) Assert.Equal(1, t.TekiyouCODE))
   End Sub

   <Fact>
   Public Sub DeepCopySharesNoRowsWithTheOriginal()
      Dim f = MakeDrawing()
      Dim c = f.DeepCopy()
      c.PrmDrwTbl(0).Prm1 = 999
      c.TekkinTbl.Clear()
      Assert.Equal(-100.0, f.PrmDrwTbl(0).Prm1)
      Assert.Equal(2, f.TekkinTbl.Count)
      Assert.Equal(f.RecVol.PrmDrwTblVol, c.RecVol.PrmDrwTblVol)
      Assert.Equal("D13", c.PrmDrwTbl(3).MojiRETU)
   End Sub

End Class
