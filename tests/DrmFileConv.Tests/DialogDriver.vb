Imports System.Reflection
Imports System.Threading

''' <summary>
''' Opens a plug-in dialog the way Drm2DView does (FileConverter.FileConvert, modal) and drives it
''' from a timer inside its message loop. Message boxes it raises are recorded and closed.
''' </summary>
Public Class DialogDriver
   Public ReadOnly Messages As New List(Of String)

   Public Sub Run(index As Integer, data As FileInc, drive As Action(Of Form))
      Dim failure As Exception = Nothing
      Dim t As New Thread(
         Sub()
            Dim driven As Boolean = False
            Dim timer As New Windows.Forms.Timer With {.Interval = 100}
            AddHandler timer.Tick,
               Sub()
                  Dim forms = Application.OpenForms.Cast(Of Form)().ToArray()
                  Dim box = forms.FirstOrDefault(Function(f) f.GetType().Name = "MessageBoxForm")
                  If box IsNot Nothing Then
                     Messages.Add(CStr(box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(box)))
                     box.Close()
                  ElseIf Not driven AndAlso forms.Length > 0 Then
                     ' Driven from the message loop, not from the tick, so that the timer keeps
                     ' ticking (and closing message boxes) while the dialog works.
                     driven = True
                     Dim dlg = forms.Last()
                     dlg.BeginInvoke(New Action(
                        Sub()
                           Try
                              drive(dlg)
                           Catch ex As Exception
                              failure = ex
                           End Try
                           dlg.Close()
                        End Sub))
                  End If
               End Sub
            timer.Start()
            Try
               Assert.True(New FileConverter().FileConvert(data, index))
            Catch ex As Exception
               failure = ex
            End Try
            timer.Stop()
         End Sub)
      t.SetApartmentState(ApartmentState.STA)
      t.Start()
      Assert.True(t.Join(120000), "dialog did not close")
      If failure IsNot Nothing Then Throw New Exception("dialog run failed", failure)
   End Sub

   Public Shared Function Find(Of T As Control)(form As Form, name As String) As T
      Return CType(form.Controls.Find(name, True).Single(), T)
   End Function

   ''' <summary>The resource text the dialogs show, read from DrmFileConv.dll.</summary>
   Public Shared Function Text(name As String) As String
      Dim rm As New Resources.ResourceManager("DrmFileConv.Resources", GetType(FileConverter).Assembly)
      Return rm.GetString(name)
   End Function
End Class
