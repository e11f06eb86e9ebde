Imports System.Reflection
Imports System.Threading

''' <summary>
''' Starts the main window as the linked program does (its plug-in list, the sample input and the
''' key in DRAFT_MAN_LINKED_KEY) on a UI thread of its own, and reaches the window's parts.
''' </summary>
Friend Class MainWindow
   Public ReadOnly Main As MDIMain

   Private Sub New(main As MDIMain)
      Me.Main = main
   End Sub

   Public Shared Sub Run(body As Action(Of MainWindow))
      Dim failure As Exception = Nothing
      Dim t As New Thread(
         Sub()
            Try
               Dim dir = Path.Combine(Path.GetTempPath(), "drm2d-" & Guid.NewGuid().ToString("N"))
               Directory.CreateDirectory(dir)
               Dim dll = GetType(BoxStandIn.BoxInputPlugin).Assembly.Location
               File.WriteAllText(Path.Combine(dir, "ExtensionDll.xml"),
                  "<ExtensionDll><HelpFile/>" &
                  "<InputDll><FileName>" & dll & "</FileName><ClassName>BoxStandIn.BoxInputPlugin</ClassName></InputDll>" &
                  "<Draw2DDll><FileName>" & dll & "</FileName><ClassName>BoxStandIn.BoxDraw2D</ClassName></Draw2DDll>" &
                  "<Draw3DDll><FileName/><ClassName/></Draw3DDll><FileConvDll><FileName/><ClassName/></FileConvDll></ExtensionDll>")
               File.Copy(Path.Combine(Path.GetDirectoryName(GetType(MainWindow).Assembly.Location), "samples", "box-ok.box"), Path.Combine(dir, "box-ok.box"))
               Environment.SetEnvironmentVariable("DRAFT_MAN_LINKED_KEY", New BoxStandIn.BoxInputPlugin().GetLinkedKey())
               Directory.SetCurrentDirectory(dir)
               Dim main As New MDIMain()
               main.Show()
               Application.DoEvents()
               Try
                  Dim w As New MainWindow(main)
                  Assert.True(CBool(w.Call("OpenFileInput", Path.Combine(dir, "box-ok.box"))))
                  body(w)
               Finally
                  main.Dispose()
               End Try
            Catch ex As Exception
               failure = ex
            End Try
         End Sub)
      t.SetApartmentState(ApartmentState.STA)
      t.Start()
      t.Join()
      If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
   End Sub

   ' A private member of the program, called the way its own menus and buttons call it.
   Public Function [Call](name As String, ParamArray args() As Object) As Object
      Return CallOn(Main, name, args)
   End Function

   Public Shared Function CallOn(target As Object, name As String, ParamArray args() As Object) As Object
      Dim m = target.GetType().GetMethods(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).
         First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
      Return m.Invoke(target, args)
   End Function

   Public ReadOnly Property ToolBar As MainToolBar
      Get
         Return CType(GetType(MDIMain).GetField("m_MainToolBar", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Main), MainToolBar)
      End Get
   End Property

   ' The program's GlobalModule (a Friend module).
   Public Shared ReadOnly GlobalModule As Type = GetType(MDIMain).Assembly.GetType("Drm2DView.GlobalModule")

   ' The drawings the program holds (GlobalModule.g_nKouzouFileInc / g_nHaikinFileInc).
   Public Shared Function Drawing(name As String) As FileInc
      Return CType([Global](name), FileInc)
   End Function

   ' A global of the program (GlobalModule), e.g. g_nInputBaseData.
   Public Shared Function [Global](name As String) As Object
      Return GlobalModule.GetField(name).GetValue(Nothing)
   End Function

   ' A control of a form (designer fields are Friend WithEvents properties).
   Public Shared Function Part(form As Object, name As String) As Object
      Return form.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)
   End Function

   ' Answers the program's message boxes from now on with the given button, until the function
   ' returned is called: it gives the texts shown, joined by "|" (Mono shows a message box as a form
   ' of its own).
   Public Shared Function AnswerMessageBox(answer As DialogResult) As Func(Of String)
      Dim texts As New List(Of String)
      Dim t As New Windows.Forms.Timer With {.Interval = 50}
      AddHandler t.Tick,
         Sub()
            Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm" AndAlso f.DialogResult = DialogResult.None)
            If box Is Nothing Then Return
            texts.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)))
            box.DialogResult = answer
         End Sub
      t.Start()
      Return Function()
                t.Stop()
                Return String.Join("|", texts)
             End Function
   End Function

   ' Runs show; the first open form of type T that matches, once it is up (a modal dialog that show
   ' opens), is worked by act.
   Public Shared Sub WithDialog(Of T As Form)(show As Action, act As Action(Of T), Optional match As Func(Of T, Boolean) = Nothing)
      Dim timer As New Windows.Forms.Timer With {.Interval = 50}
      AddHandler timer.Tick,
         Sub()
            Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible AndAlso (match Is Nothing OrElse match(x)))
            If f Is Nothing Then Return
            timer.Stop()
            act(f)
         End Sub
      timer.Start()
      show()
      timer.Dispose()
   End Sub

   ' A mouse press, move or release on the page canvas of a layout form.
   Public Shared Sub Mouse(form As LayoutForm, handler As String, x As Integer, y As Integer)
      CallOn(form, handler, form, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
   End Sub

   ' The canvas point of a drawing element's point (object origin + offset, real mm).
   Public Shared Function CanvasPoint(dp As DrawProc, f As FileInc, obj As Integer, wx As Double, wy As Double) As Point
      Dim ly = f.LyJOUHOUTbl(obj - 1)
      Return New Point(dp.SclChgX((ly.GentenX + wx) / f.RecVol.Scl), dp.SclChgY(f.RecVol.PaperH - (ly.GentenY + wy) / f.RecVol.Scl))
   End Function
End Class
