' Shows a startup splash that plays splash.swf from the application folder in a WebBrowser when
' the Flash class ID has an InprocServer32 registry entry and the file exists; otherwise the form
' shows without the browser and closes when Timer1 fires. In Flash mode the timer starts only
' after Navigated sees a loaded Document, so the display time counts from a ready page. A
' left-button release reaching WndProc closes the form early at any time.
Option Strict On
Option Explicit On

Imports Microsoft.Win32
Imports System.IO

Public NotInheritable Class Splash
    Private Const FLASH_CLSID As String = "d27cdb6e-ae6d-11cf-96b8-444553540000"
    Private Const SWF_NAME As String = "splash.swf"
    Private mstrURL As String
    Private mstrHTML As String
    Private mblnFlash As Boolean

    Private Sub Splash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
                Handles MyBase.Load

        mstrURL = Application.StartupPath & "\" & SWF_NAME
        lblViewer.Visible = False
        Timer1.Enabled = False  'ﾀｲﾏｰは無効（有効にするとウィンドウが消滅、再表示を繰り返す）    

        'flashのclsid確認
        'HKEY_LOCAL_MACHINE-->SOFTWARE-->Classes-->CLSID-->{d27cdb6e-ae6d-11cf-96b8-444553540000}-->InprocServer32
        Dim objRegFlash As RegistryKey = _
            Registry.LocalMachine.OpenSubKey("SOFTWARE\Classes\CLSID\{" & _
                                               FLASH_CLSID & "}\InprocServer32", False)

        '確認ができた場合、flashを使用する。
        'できない場合は、従来のマスクを使用する。

        mblnFlash = Not objRegFlash Is Nothing AndAlso File.Exists(mstrURL)

        ' The key may be Nothing when the class ID is not registered, so it is closed only when it
        ' was opened.
        If Not objRegFlash Is Nothing Then
            objRegFlash.Close()
        End If

        WebBrowser1.Visible = mblnFlash

        If mblnFlash Then
            WebBrowser1.Location = New Point(0, 0)
            WebBrowser1.Navigate(mstrURL)
        Else
            Timer1.Enabled = True
        End If

        ' Capturing the mouse sends the button-up message to this form's WndProc even over the
        ' browser or outside the form, so a click anywhere dismisses the splash.
        Me.Capture = True
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As System.Object, _
                                              ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) _
                                              Handles WebBrowser1.DocumentCompleted
        If mblnFlash Then
            Dim oDoc As HtmlDocument = WebBrowser1.Document
            WebBrowser1.Refresh()
        End If
    End Sub

    Private Sub WebBrowser1_Navigated(ByVal sender As Object, _
                                      ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) _
                                      Handles WebBrowser1.Navigated
        If mblnFlash Then
            ' DoEvents keeps pumping messages so the browser can load; Load and further code wait
            ' here until Document is no longer Nothing.
            Do
                Call Application.DoEvents()
            Loop While WebBrowser1.Document Is Nothing
            Timer1.Enabled = True
        End If
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Call Me.Close()
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Const WM_LBUTTONUP As Integer = &H202

        ' The base handler runs first, so the form processes the message normally before Close is
        ' called.
        MyBase.WndProc(m)

        If m.Msg = WM_LBUTTONUP Then
            Call Me.Close()
        End If
    End Sub
End Class
