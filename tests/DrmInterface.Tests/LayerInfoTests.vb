''' <summary>
''' Tests LayerInfo's XML persistence: FileLoad of a missing path or of truncated XML returns False
''' and keeps the 17 colour rows that Initialize made. A changed Line1 colour and the mono flag must
''' survive FileSave and a load into a freshly initialized instance.
''' </summary>
Public Class LayerInfoTests

   <Fact>
   Public Sub LoadOfMissingOrBadFileFailsAndLeavesTheDefaults()
      Dim info As New LayerInfo
      info.Initialize()
      Dim first = info.m_nLayerColor(0).Line1ColorValue
      Assert.False(info.FileLoad(IO.Path.Combine(IO.Path.GetTempPath(), "no-such-layerinfo.xml")))
      Dim path = IO.Path.GetTempFileName()
      Try
         IO.File.WriteAllText(path, "<LayerInfo><m_nLayerColor>")
         Assert.False(info.FileLoad(path))
         Assert.Equal(17, info.m_nLayerColor.Count)
         Assert.Equal(first, info.m_nLayerColor(0).Line1ColorValue)
      Finally
         IO.File.Delete(path)
      End Try
   End Sub

   <Fact>
   Public Sub SavedColoursLoadBack()
      Dim info As New LayerInfo
      info.Initialize()
      info.m_nLayerColor(4).Line1 = Drawing.Color.FromArgb(255, 10, 20, 30)
      info.m_bMonoOutput = True
      Dim path = IO.Path.GetTempFileName()
      Try
         Assert.True(info.FileSave(path))
         Dim back As New LayerInfo
         back.Initialize()
         Assert.True(back.FileLoad(path))
         ' The colours are compared through ToArgb, since Color equality also weighs how a colour
         ' was made, not only its value.
         Assert.Equal(Drawing.Color.FromArgb(255, 10, 20, 30).ToArgb(), back.m_nLayerColor(4).Line1.ToArgb())
         Assert.True(back.m_bMonoOutput)
      Finally
         IO.File.Delete(path)
      End Try
   End Sub

End Class
