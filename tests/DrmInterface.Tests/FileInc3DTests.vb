Imports OpenTK

Public Class FileInc3DTests

   <Fact>
   Public Sub SavedModelLoadsBackWithItsObjects()
      Dim m As New FileInc3D
      Dim wall As New FileInc3D.T_ObjectInfo
      wall.Initialize()
      wall.Vertex.Add(New Vector3(0, 0, 0))
      wall.Vertex.Add(New Vector3(1, 0, 0))
      wall.Vertex.Add(New Vector3(1, 1, 0))
      wall.Normal.Add(New Vector3(0, 0, 1))
      Dim p As New FileInc3D.T_PolygonInfo
      p.Initialize()
      p.Add(0, 0, 0)
      p.Add(1, 0, 0)
      p.Add(2, 0, 0)
      wall.Polygon.Add(p)
      Dim bar As New FileInc3D.T_ObjectInfo
      bar.Initialize()
      ' The bar has two vertices and no polygon, so its round trip checks the cylinder fields and
      ' the far end point at Z 2.5.
      bar.Type = FileInc3D.OBJECT_TYPE.TEKKIN
      bar.VertexType = FileInc3D.VERTEX_TYPE.CYLINDER
      bar.CylinderDiameter = 0.013F
      bar.ColorIndex = 2
      bar.Vertex.Add(New Vector3(0, 0, 0))
      bar.Vertex.Add(New Vector3(0, 0, 2.5F))
      m.LstObject.Add(wall)
      m.LstObject.Add(bar)

      ' GetTempFileName creates an empty file in the temp folder; the Finally block deletes it
      ' whether or not an assertion fails.
      Dim path = IO.Path.GetTempFileName()
      Try
         Assert.True(FileInc3D.FileSave(path, m))
         Dim back As New FileInc3D
         Assert.True(FileInc3D.FileLoad(path, back))
         Assert.Equal(2, back.LstObject.Count)
         ' The wall's Type is never set, so this checks that the type it has after Initialize
         ' comes back as KUTAI.
         Assert.Equal(FileInc3D.OBJECT_TYPE.KUTAI, back.LstObject(0).Type)
         Assert.Equal(3, back.LstObject(0).Polygon(0).V.Count)
         Assert.Equal(New Vector3(1, 1, 0), back.LstObject(0).Vertex(2))
         Assert.Equal(FileInc3D.VERTEX_TYPE.CYLINDER, back.LstObject(1).VertexType)
         Assert.Equal(0.013F, back.LstObject(1).CylinderDiameter)
         Assert.Equal(2.5F, back.LstObject(1).Vertex(1).Z)
         ' Overwriting the same file with text that is not XML makes FileLoad fail, yet back must
         ' still hold the two objects from the good load.
         IO.File.WriteAllText(path, "not xml")
         Assert.False(FileInc3D.FileLoad(path, back))
         Assert.Equal(2, back.LstObject.Count)
      Finally
         IO.File.Delete(path)
      End Try
   End Sub

End Class
