Public Class LayerInfoTests
   <Fact>
   Public Sub Smoke()
      Assert.True(True)
   End Sub
End Class
