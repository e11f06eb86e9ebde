''' <summary>
''' 曲げ加工寸法 (MageSizeForm over g_nInputMageSize) and the printer INI that the input-data print
''' reads through KERNEL32's GetPrivateProfileString (the native stand-in under Mono).
''' </summary>
Public Class MageSizeAndPrinterTests

   ' Runs the menu item's handler; the dialog it shows modally is worked by act once it is up.
   Private Shared Sub WithDialog(w As MainWindow, act As Action(Of MageSizeForm))
      MainWindow.WithDialog(Sub() w.Call("MenuItemInputMageSize_Click", Nothing, EventArgs.Empty), act)
   End Sub

   ' Types a value into the R cell of the bar row of diameter D, as a user edit ends.
   Private Shared Sub SetBarR(f As MageSizeForm, D As Integer, value As String)
      Dim grid As DataGridView = MainWindow.Part(f, "dgTekkin")
      Dim row = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(0).Value) = "D" & D)
      row.Cells(1).Value = value
   End Sub

   <Fact>
   Public Sub ChosenBendSetIsSavedAndDrawsTheRebarBends()
      MainWindow.Run(
         Sub(w)
            Dim ms As MageSizeInfo = MainWindow.Global("g_nInputMageSize")
            WithDialog(w,
               Sub(f)
                  MainWindow.Part(f, "cbType").SelectedIndex = MageSizeInfo.E_TYPE.User1
                  SetBarR(f, 16, "400")
                  MainWindow.Part(f, "btOK").PerformClick()
               End Sub)

            ' Saved: a fresh load of the file (as the next start does) has the set and the value.
            Dim saved As New MageSizeInfo
            Assert.True(saved.FileLoad("MageSizeInfo.xml"))
            Assert.Equal(MageSizeInfo.E_TYPE.User1, CType(saved.m_iSelectIdx, MageSizeInfo.E_TYPE))
            Assert.Equal(400.0F, CType(saved.GetSelectMageSize().nTekkin(16), InputMageSizeData.MageSize).R)
            Assert.Same(ms.GetMageSize(MageSizeInfo.E_TYPE.User1), ms.GetSelectMageSize())

            ' Used: with bends drawn from D16 up, the sample's D16 hoops bend on R + D/2.
            MainWindow.Global("g_nInputBaseData").iMageKei = 16
            Assert.True(w.ToolBar.HaikinDrw())
            Dim f2 = MainWindow.Drawing("g_nHaikinFileInc")
            Dim arcs = f2.PrmDrwTbl.Where(Function(r) r.DataElm = 13 AndAlso r.Layer = FileInc.LY_SBARV).ToList()
            Assert.NotEmpty(arcs)
            Assert.All(arcs, Sub(r) Assert.Equal(408.0, r.Prm3, 3))
         End Sub)
   End Sub

   <Fact>
   Public Sub CancelUndoesTheEditsAndTheChoice()
      MainWindow.Run(
         Sub(w)
            Dim ms As MageSizeInfo = MainWindow.Global("g_nInputMageSize")
            WithDialog(w,
               Sub(f)
                  MainWindow.Part(f, "cbType").SelectedIndex = MageSizeInfo.E_TYPE.Ramen
                  SetBarR(f, 13, "1")
                  MainWindow.Part(f, "btCancel").PerformClick()
               End Sub)
            Assert.Equal(0, ms.m_iSelectIdx)
            Assert.Equal(140.0F, CType(ms.GetMageSize(MageSizeInfo.E_TYPE.Ramen).nTekkin(13), InputMageSizeData.MageSize).R)
         End Sub)
   End Sub

   ' GetPrinterSetupPath as the input-data print calls it (GlobalModule.GetPrivateProfileString).
   Private Shared Function PrinterSetupPath(ByRef path As String) As Integer
      Dim m = MainWindow.GlobalModule.GetMethod("GetPrinterSetupPath")
      Dim args() As Object = {""}
      Dim n = CInt(m.Invoke(Nothing, args))
      path = CStr(args(0))
      Return n
   End Function

   <Fact>
   Public Sub PrinterIniIsReadThroughTheKernel32StandIn()
      Dim dir = Path.Combine(Path.GetTempPath(), "drm2d-ini-" & Guid.NewGuid().ToString("N"))
      Directory.CreateDirectory(dir)
      Dim old = Directory.GetCurrentDirectory()
      Directory.SetCurrentDirectory(dir)
      Try
         Dim value As String = Nothing
         ' No file: the empty default.
         Assert.Equal(0, PrinterSetupPath(value))
         Assert.Equal("", value)

         File.WriteAllText("PrinterSetup.ini", "; printer monitor" & vbCrLf & "[Other]" & vbCrLf & "InstallPath=wrong" & vbCrLf &
                           "[setup]" & vbCrLf & " installpath = ""/opt/printer monitor"" " & vbCrLf)
         Assert.Equal(20, PrinterSetupPath(value))
         Assert.Equal("/opt/printer monitor", value)

         ' Longer than the 256-character buffer: cut to 255.
         File.WriteAllText("PrinterSetup.ini", "[Setup]" & vbLf & "InstallPath=" & New String("x"c, 300) & vbLf)
         Assert.Equal(255, PrinterSetupPath(value))
         Assert.Equal(New String("x"c, 255), value)
      Finally
         Directory.SetCurrentDirectory(old)
      End Try
   End Sub
End Class
