' Acts as the MDI main window of a drawing viewer that depends on an extension DLL and an input
' DLL. On load it reads the command line, loads and initializes through Drm2DView, and refuses to
' run unless an environment variable matches the linked key. In 3D mode it hands the input to a
' separate 3D viewer process and closes; otherwise it docks a MainToolBar and two LayoutForm
' documents and opens any input file given. Menu and toolbar handlers serve two file families,
' each with its own path field that SetTitle and the history menus read: drawing files go through
' FileIO with undo/redo save points, and input files go through g_nInputDll. After any change to
' g_nUndoRedo or to m_nActiveFrom, EnableMenuAndButton must run to resync menus and buttons.
Option Explicit On

Imports DrmInterface
Imports WeifenLuo.WinFormsUI.Docking


''' <summary>
''' The only instance is registered in a shared field once startup has passed every check, so other
''' code can reach the window through MDIMainInstance.
''' </summary>
Public Class MDIMain

    ' 現在のインスタンス
    Private Shared _MDIMain As MDIMain

    ''' <summary>
    ''' Set only in MDIMain_Load after the DLL, linked-key and 3D-mode checks, so it stays Nothing
    ''' whenever the form closes early.
    ''' </summary>
    Public Shared Property MDIMainInstance() As MDIMain
        Get
            Return _MDIMain
        End Get
        Set(ByVal value As MDIMain)
            _MDIMain = value
        End Set
    End Property

    ' 最後に生成したフォーム番号

    Private m_ChildFormNumber As Integer

    ''' <summary>
    ''' Created with the form; its initial Size is captured in Load and fixes the left dock width
    ''' for the whole session.
    ''' </summary>
    Private m_MainToolBar As New MainToolBar

    ''' <summary>
    ''' Stays at width 0 until Load assigns it, which lets MDIMain_SizeChanged skip resizing before
    ''' the tool bar size is known.
    ''' </summary>
    Dim m_MainToolBarSize As Size                       ' メインツールバーのサイズ


    ' 作図領域フォームインスタンス  

    Private m_LayoutForm As New LayoutForm
    ''' <summary>
    ''' The two layout forms are always reset, drawn and redrawn together: m_LayoutForm from
    ''' g_nKouzouFileInc and m_LayoutFormHaikin from g_nHaikinFileInc.
    ''' </summary>
    Private m_LayoutFormHaikin As New LayoutForm

    ' 選択フォーム
    Private m_nActiveFrom As LayoutForm

    ' 図面登録用変数
    Private m_nOpenFile As String

    ' 入力用ファイル

    Private m_nInputOpenFile As String

    ''
    ' インスタンスの存在を確認します。
    ''
    Public Shared Function IsInstance() As Boolean
        ' True once MDIMain_Load has registered the instance, and false for any run that closed
        ' during startup.
        Return _MDIMain IsNot Nothing
    End Function

    ''
    ' エラーメッセージを作成して返します。
    ''
    Public Shared Function MakeErrorMessage(ByRef errs As List(Of String))
        ' Builds the message by joining the entries, each prefixed with "- " and separated by a
        ' blank line, under a header that states the count. For {"A","B"} the result is the
        ' header, a blank line, "- A", a blank line, "- B". An empty list gives the header with 0
        ' and nothing below it.
        Dim body As String = ""
        For Each err As String In errs
            ' The separator goes only between entries, so the body never starts with blank lines.
            If body.Length > 0 Then
                body += vbNewLine & vbNewLine
            End If
            body += "- " & err
        Next
        Return String.Format("入力データに{0}件のエラーがあります。", errs.Count) & vbNewLine & _
                vbNewLine & body
    End Function

    Private Sub MDIMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The wait cursor is reset only at the end of the full startup path; every early exit
        ' closes the form instead.
        Me.Cursor = Cursors.WaitCursor

        ' args(0) is the executable path, so user arguments start at index 1.
        Dim args = Environment.GetCommandLineArgs()

        Dim ExtensionDll = My.Settings.ExtensionDll
        Dim InputFileName As String = Nothing
        Dim Is3DView As Boolean = False
        ' There are two argument layouts. If args(1) is an existing file named exactly as the
        ' ExtensionDll setting, it overrides the DLL path; args(2) is then the input file, and a
        ' 4th argument equal to "StartUp3D" selects 3D mode. Otherwise args(1) itself is the input
        ' file. With five or more arguments, only the DLL override is taken.
        If args.Length >= 2 Then
            If System.IO.File.Exists(args(1)) And
               System.IO.Path.GetFileName(args(1)) = My.Settings.ExtensionDll Then
                ExtensionDll = args(1)
                If args.Length = 3 Then
                    InputFileName = args(2)
                ElseIf args.Length = 4 Then
                    InputFileName = args(2)
                    ' CompareTo returns 0 only for an exact match, so any other text leaves
                    ' Is3DView False.
                    If args(3).CompareTo("StartUp3D") = 0 Then
                        Is3DView = True
                    End If
                End If
            Else
                InputFileName = args(1)
            End If
        End If

        ' 古いパネル配置情報を削除する
        System.IO.File.Delete(My.Settings.PanelLayoutFileName)

        ' DLLのロード
        If Not Drm2DView.DllLoad(ExtensionDll) Then
            ' If the extension DLL cannot be loaded, nothing else is set up; the window closes
            ' straight from Load.
            Me.Close()
            Exit Sub
        End If

        If Not Drm2DView.Initialize() Then
            Me.Close()
            Exit Sub
        End If

        ' Scans every environment variable for DRAFT_MAN_LINKED_KEY with a value equal to
        ' g_nInputDll.GetLinkedKey(). This check runs after the DLL loads, because the expected
        ' key comes from that DLL.
        Dim bExist As Boolean = False
        Dim de As System.Collections.DictionaryEntry
        Dim e2 As System.Collections.IDictionaryEnumerator
        e2 = Environment.GetEnvironmentVariables().GetEnumerator()
        While e2.MoveNext()
            de = CType(e2.Current, System.Collections.DictionaryEntry)
            If de.Key = "DRAFT_MAN_LINKED_KEY" Then
                If (g_nInputDll.GetLinkedKey.CompareTo(de.Value) = 0) Then
                    bExist = True
                    Exit While
                End If
            End If
        End While

        ' 単独起動の場合は起動できない
        If Not bExist Then
            ' Without a matching key the program refuses to start, which blocks launching it
            ' directly.
            MsgBox("単独で起動できません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Me.Close()
            Exit Sub
        End If

        ' In 3D mode the input is loaded and, if both checks pass, converted to draw data and
        ' handed to the 3D viewer. The main window then closes whatever happened, so the MDI
        ' interface never appears.
        If Is3DView Then
            ' inputファイルオープン
            If Not g_nInputDll.Load(Drm2DView.g_nInputData, InputFileName) Then
                MsgBox("ファイルのオープンに失敗しました。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Else
                m_nInputOpenFile = InputFileName

                ' 2D図面作成
                If g_nInputDll.IsInputCheckKouzou(Drm2DView.g_nInputData, -1, Nothing) And
                   g_nInputDll.IsInputCheckHaikin(Drm2DView.g_nInputData, -1, Nothing) Then
                    ' The conversion fills g_nDrawInputData, which StartUp3DView reads when it
                    ' builds the 3D file.
                    g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)

                    ' 3Dビュー起動
                    StartUp3DView(ExtensionDll)
                End If
            End If
            Me.Close()
            Exit Sub
        End If

        ' Registered only here, after the 3D branch, so MDIMainInstance is Nothing during a
        ' 3D-only run.
        Me.MDIMainInstance = Me

        ' Create MainToolBar
        Me.m_MainToolBar.MdiParent = Me

        ' LayoutForm
        Me.m_LayoutForm.MdiParent = Me
        Me.m_LayoutFormHaikin.MdiParent = Me
        Me.m_LayoutForm.Text = My.Resources.KouzouLayoutEditTitle
        Me.m_LayoutFormHaikin.Text = My.Resources.HaikinLayoutEditTitle

        ' The size-input menu starts hidden; MenuItemSizeInput_Click temporarily reveals the
        ' matching tool bar button when it needs it.
        Me.MenuSizeInput.Visible = False

        Me.m_MainToolBarSize = Me.m_MainToolBar.Size
        ' DockLeftPortion is a fraction of the window width, so the tool bar keeps its pixel
        ' width. For example, a 200 px tool bar in a 1000 px window gives 0.2.
        Me.DockPanel.DockLeftPortion = CDbl(Me.m_MainToolBarSize.Width) / CDbl(Me.Size.Width)

        ' The layout file is deleted at the start of Load, so LoadFromXml normally throws here and
        ' the default layout is used.
        Dim bLoad As Boolean = True
        Try
            ' The callback maps each persisted string back to an existing instance instead of
            ' letting the dock panel create new ones.
            Dim m_deserializeDockContent As New DeserializeDockContent(AddressOf GetDockContentFromPersistString)
            Me.DockPanel.LoadFromXml(My.Settings.PanelLayoutFileName, m_deserializeDockContent)

            ' Recomputed after loading because the restored XML may carry its own left portion.
            Me.DockPanel.DockLeftPortion = CDbl(Me.m_MainToolBarSize.Width) / CDbl(Me.Size.Width)
        Catch ex As Exception
            ' Any exception, such as a missing or unreadable file, falls back to the default
            ' layout below.
            bLoad = False
            ' ファイルが存在しなければ初期化する
        End Try

        ' After a successful restore the tool bar returns to its saved dock state; otherwise it is
        ' docked left explicitly.
        If bLoad Then
            Me.m_MainToolBar.Show(Me.DockPanel)
            Me.m_LayoutForm.Show(Me.DockPanel, DockState.Document)
            Me.m_LayoutFormHaikin.Show(Me.DockPanel, DockState.Document)
        Else
            Me.m_MainToolBar.Show(Me.DockPanel, DockState.DockLeft)
            Me.m_LayoutForm.Show(Me.DockPanel, DockState.Document)
            Me.m_LayoutFormHaikin.Show(Me.DockPanel, DockState.Document)
        End If

        Me.WindowState = FormWindowState.Maximized

        ' Drw Initialize
        Me.m_LayoutForm.m_nModeType = DrawProc.MODE_TYPE.NORMAL
        ' Both forms start in NORMAL mode; EnableMenuAndButton reads the active form's mode to set
        ' the edit-mode check marks.
        Me.m_LayoutFormHaikin.m_nModeType = DrawProc.MODE_TYPE.NORMAL

        Me.m_LayoutForm.Activate()

        ' EnableMenuAndButton reads m_nActiveFrom, which is assigned only through SetActiveFrom.
        Me.EnableMenuAndButton()

        ' Passing Nothing rebuilds both history menus from the stored lists without adding an
        ' entry.
        Me.SetFileHistoryMenu(Nothing)
        Me.SetFileInputHistoryMenu(Nothing)

        Me.SetTitle()

        ' A command-line input file is opened only if it exists; after a successful open the tool
        ' bar draws both layouts from the converted data.
        If InputFileName IsNot Nothing Then
            If System.IO.File.Exists(InputFileName) Then
                If OpenFileInput(InputFileName) Then
                    Me.m_MainToolBar.KouzouDrw()
                    Me.m_MainToolBar.HaikinDrw()
                End If

            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    ' 新規作成
    Private Sub ShowNewForm(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemNew.Click
        ' NewLayoutForm may ask whether to save the current drawing; the title is refreshed
        ' whether or not the user cancels.
        Me.NewLayoutForm(True)

        Call Me.SetTitle()
    End Sub

    Private Sub OpenFile(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOpen.Click
        Dim fd As OpenFileDialog = New OpenFileDialog()   ' インスタンスの作成
        'はじめに表示されるフォルダを指定する
        fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        '[ファイルの種類]に表示される選択肢を指定する
        fd.Filter = My.Resources.FileExtension
        ' The open proceeds only when the dialog is confirmed; the overload below does the work
        ' and reports failures itself.
        If fd.ShowDialog(Me) = DialogResult.OK Then
            Call Me.OpenFile(fd.FileName)
        End If
    End Sub

    ''
    ' 指定されたファイルを開きます。
    ''
    Private Function OpenFile(ByVal nFilePath As String) As Boolean
        ' Any exception during the load is shown in a message box, and the method returns False.
        Try
            Dim m_FileIO As FileIO = New FileIO
            ' NewLayoutForm returns Cancel when the user cancels the save prompt or the save
            ' dialog; the open then stops and the current drawing is left as it is.
            If Me.NewLayoutForm(True) <> MsgBoxResult.Ok Then
                Return False
            End If

            m_nOpenFile = nFilePath
            Me.m_LayoutForm.m_nModeType = DrawProc.MODE_TYPE.NORMAL
            Me.m_LayoutFormHaikin.m_nModeType = DrawProc.MODE_TYPE.NORMAL

            ' FileLoad
            m_FileIO.FileLoad(m_nOpenFile)

            ' The loaded contents are published to the globals that drawing, undo/redo and
            ' FileSave read.
            g_nKouzouFileInc = m_FileIO.m_nKouzouFileInc
            g_nHaikinFileInc = m_FileIO.m_nHaikinFileInc

            ' 図面更新
            Me.m_LayoutForm.Draw(g_nKouzouFileInc)
            Me.m_LayoutFormHaikin.Draw(g_nHaikinFileInc)

            ' 保存ポイント
            g_nUndoRedo.Initialize()
            Me.SavePoint()

            ' SetFileSavePoint records this state as the saved one; NewLayoutForm's save prompt
            ' depends on g_nUndoRedo.IsFileSave.
            g_nUndoRedo.SetFileSavePoint()

            ' 最近使ったファイル
            Me.SetFileHistoryMenu(m_nOpenFile)

            Call Me.SetTitle()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return False
        End Try

        Return True
    End Function


    Private Sub SaveAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveAs.Click
        Call Me.FileSave(True)
    End Sub

    Private Sub MenuItemSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSave.Click
        Call Me.FileSave(False)
    End Sub

    ' ファイルの保存
    Private Function FileSave(ByVal bSaveAs As Boolean) As Boolean

        ' A dialog is shown when no path is known yet or for Save As. Cancelling returns False,
        ' which NewLayoutForm treats as Cancel.
        If m_nOpenFile Is Nothing Or bSaveAs Then
            Dim sfd As New SaveFileDialog
            sfd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            sfd.Filter = My.Resources.FileExtension
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                m_nOpenFile = sfd.FileName
            Else
                ' キャンセル
                Return False
            End If
        End If

        If Not m_nOpenFile Is Nothing Then

            Dim m_FileIO As FileIO = New FileIO
            ' FileIO starts empty, so the current globals are copied into it before writing.
            m_FileIO.m_nKouzouFileInc = g_nKouzouFileInc
            m_FileIO.m_nHaikinFileInc = g_nHaikinFileInc

            ' FileSave
            m_FileIO.FileSave(m_nOpenFile)

            ' Marks the just-written state as saved, then records the path in the history file and
            ' menu.
            g_nUndoRedo.SetFileSavePoint()

            ' 最近使ったファイル
            Me.SetFileHistoryMenu(m_nOpenFile)

            Call Me.SetTitle()
        End If

        ' Reaching here means the drawing was written to m_nOpenFile.
        Return True
    End Function

    Private Sub ExitToolsStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Me.Close()
    End Sub

    Private Sub ToolBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarToolStripMenuItem.Click
        ' The menu item's Checked state (presumably toggled on click) drives visibility, so the
        ' menu and the tool strip stay in step.
        Me.ToolStrip.Visible = Me.ToolBarToolStripMenuItem.Checked
    End Sub

    Private Sub MainToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MainToolStripMenuItem.Click
        If Me.MainToolStripMenuItem.Checked Then
            ' Hidden rather than closed, so the same instance can be shown again.
            Me.m_MainToolBar.Show(Me.DockPanel)
        Else
            Me.m_MainToolBar.Hide()
        End If
    End Sub

    Private Sub StatusBarToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles StatusBarToolStripMenuItem.Click
        Me.StatusStrip.Visible = Me.StatusBarToolStripMenuItem.Checked
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    ''' <summary>
    ''' Printing works on the active layout form and only if IsDrawMsg allows it; the preview
    ''' receives that form's DrawProc.
    ''' </summary>
    Private Sub MenuItemPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPrint.Click
        ' 印刷プレビュー
        If Not m_nActiveFrom.IsDrawMsg() Then
            Return
        End If

        Dim nDrawProc As DrawProc = Me.m_nActiveFrom.GetDrawProc
        Dim PrtPreview As PrtPreview = New PrtPreview
        PrtPreview.SetDrawProc(nDrawProc)
        PrtPreview.ShowDialog()
        PrtPreview.Dispose()
    End Sub

    ' 印刷設定
    Private Sub MenuItemPrintSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPrintSetup.Click


        Dim dlg = New PrintDialog

        dlg.ShowDialog()
        dlg.Dispose()
    End Sub

    ' 寸法入力
    Private Sub MenuItemSizeInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSizeInput.Click

        ' PerformClick raises Click only when the button can be selected, which requires it to be
        ' visible. The hidden button is made visible just for the call, with layout suspended so
        ' the brief change does not redraw.
        If Not m_MainToolBar.btSizeInput.Visible Then
            Me.SuspendLayout()
            Me.m_MainToolBar.btSizeInput.Visible = True


            Me.m_MainToolBar.btSizeInput.PerformClick()

            Me.m_MainToolBar.btSizeInput.Visible = False
            Me.ResumeLayout()
        Else
            ' When the button is already visible, it is clicked directly.
            Me.m_MainToolBar.btSizeInput.PerformClick()
        End If

    End Sub

    ' 寸法入力終了メニュー
    Private Sub MenuItemInputExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemInputExit.Click
        ' This menu item, like the two below, clicks the matching tool bar button so that menu and
        ' tool bar share one handler.
        Me.m_MainToolBar.btSizeCancel.PerformClick()
    End Sub

    ' ユーティリティバー
    Private Sub MenuItemUtility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemUtility.Click
        Me.m_MainToolBar.btUtility.PerformClick()
    End Sub

    ' メインバー
    Private Sub MenuItemMainBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMainBar.Click
        Me.m_MainToolBar.btMainBar.PerformClick()
    End Sub

    Private Sub MDIMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        ' The dock layout is saved and the layout forms disposed only when m_LayoutForm.IsClose
        ' returns True.
        If Not m_LayoutForm.IsClose Then
            Return
        End If

        ' パネル配置をファイルに保存する
        Me.DockPanel.SaveAsXml(My.Settings.PanelLayoutFileName)

        ' Both layout forms are disposed before the main form disposes itself.
        Me.m_LayoutForm.Dispose()
        Me.m_LayoutForm.Close()

        Me.m_LayoutFormHaikin.Dispose()
        Me.m_LayoutFormHaikin.Close()

        Me.Dispose()
    End Sub

    ' ヘルプ目次
    Private Sub MenuItemContents_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MenuItemContents.Click, ToolBarHelp.Click, MenuItemInputContents.Click

        ' Help opens only when the file named by g_nHelpFile exists.
        If Not System.IO.File.Exists(g_nHelpFile) Then
            MsgBox("ヘルプファイルが見つかりません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return
        End If

        System.Windows.Forms.Help.ShowHelp(Me, g_nHelpFile)
    End Sub

    ' マニュアル
    Private Sub MenuItemManual_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemManual.Click, MenuItemInputManual.Click
        ' マニュアル起動
        Dim nManual As String = CnvFilePath(My.Settings.LinkedManual)
        ' The manual path comes from the LinkedManual setting through CnvFilePath and is opened
        ' with the program associated with its file type.
        If Not System.IO.File.Exists(nManual) Then
            MsgBox("マニュアルが見つかりません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return
        End If

        System.Diagnostics.Process.Start(nManual)
    End Sub

    ' Webページ 修正プログラム履歴(R)
    Private Sub MenuItemInputWebHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemWebHistory.Click, MenuItemInputWebHistory.Click
        ' Both the main menu and the input menu items are routed here, and this handler opens the
        ' UrlHomepage setting.
        System.Diagnostics.Process.Start(My.Settings.UrlHomepage)
    End Sub

    ' Webページ FAQ(F)
    Private Sub MenuItemInputWebFAQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemWebFAQ.Click, MenuItemInputWebFAQ.Click
        System.Diagnostics.Process.Start(My.Settings.UrlFAQ)
    End Sub

    ' Webページ 修正プログラムダウンロードコーナー(D)
    Private Sub MenuItemInputWebDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemWebDownload.Click, MenuItemInputWebDownload.Click
        System.Diagnostics.Process.Start(My.Settings.UrlDownload)
    End Sub

    ' Webページ ホームページ(H)
    Private Sub MenuItemInputWebHomepage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles MenuItemWebHomepage.Click, MenuItemInputWebHomepage.Click
        System.Diagnostics.Process.Start(My.Settings.UrlHomepage)
    End Sub

    ' バージョン情報
    Private Sub MenuItemAbout_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemAbout.Click, MenuItemInputAbout.Click
        Dim AboutDialog As AboutForm = New AboutForm
        AboutDialog.ShowDialog()
        AboutDialog.Dispose()
    End Sub

    ' レイヤ文字色設定
    Private Sub MenuItemLaySet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemLaySet.Click

        Dim LayerSetForm As LaySet = New LaySet
        LayerSetForm.ShowDialog()
        LayerSetForm.Dispose()
    End Sub

    ' 新規作成（入力）
    Private Sub MenuItemInputNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemInputNew.Click
        ' The user is asked about the input file first. Yes saves it, and a failed or cancelled
        ' save aborts. The drawing reset that follows may ask about the drawing separately.
        Dim ret As MsgBoxResult = MsgBox("現在の入力内容を保存しますか？", MsgBoxStyle.YesNoCancel, My.Resources.MsgBoxTitle)
        If ret = MsgBoxResult.Cancel Then
            Return
        End If

        If ret = MsgBoxResult.Yes Then
            If Not Me.FileSaveInput(False) Then
                Return
            End If
        End If

        If Me.NewLayoutForm(True) <> MsgBoxResult.Ok Then
            Return
        End If

        ' A fresh data instance from the input DLL replaces the old one, and clearing the path
        ' makes the next save ask for a file name.
        Drm2DView.g_nInputData = g_nInputDll.CreateDataInstance()
        Me.m_nInputOpenFile = Nothing
    End Sub

    ' 開く（入力）
    Private Sub MenuItemInputOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputOpen.Click

        Dim fd As OpenFileDialog = New OpenFileDialog()   ' インスタンスの作成
        'はじめに表示されるフォルダを指定する
        fd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        '[ファイルの種類]に表示される選択肢を指定する
        fd.Filter = Drm2DView.g_nInputDll.GetFileExtension()
        ' The filter comes from the input DLL, so the dialog lists that DLL's file types.
        If fd.ShowDialog(Me) = DialogResult.OK Then
            Call Me.OpenFileInput(fd.FileName)
        End If
    End Sub


    Private Sub MenuItemInputSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputSave.Click
        Call Me.FileSaveInput(False)
    End Sub

    Private Sub MenuItemInputSaveAs_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputSaveAs.Click
        Call Me.FileSaveInput(True)
    End Sub

    Private Sub MenuItemInputPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputPrint.Click
        ' The path is filled in by Drm2DView.GetPrinterSetupPath. The last argument of Print is
        ' True for printing here and False for the preview below.
        Dim nPrinterSetupPath As String = ""
        Drm2DView.GetPrinterSetupPath(nPrinterSetupPath)
        g_nInputDll.Print(Drm2DView.g_nInputData, Drm2DView.g_nInputBaseData, nPrinterSetupPath, True)
    End Sub

    Private Sub MenuItemInputPrintPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputPrintPreview.Click
        Dim nPrinterSetupPath As String = ""
        Drm2DView.GetPrinterSetupPath(nPrinterSetupPath)
        g_nInputDll.Print(Drm2DView.g_nInputData, Drm2DView.g_nInputBaseData, nPrinterSetupPath, False)
    End Sub


    Private Sub ToolBarNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolBarNew.Click
        ' Tool bar commands follow whichever menu is showing: the drawing menu when MenuMain is
        ' visible, the input menu otherwise.
        If Me.MenuMain.Visible Then
            Me.MenuItemNew.PerformClick()
        Else
            Me.MenuItemInputNew.PerformClick()
        End If
    End Sub

    Private Sub ToolBarOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarOpen.Click
        If Me.MenuMain.Visible Then
            Me.MenuItemOpen.PerformClick()
        Else
            Me.MenuItemInputOpen.PerformClick()
        End If
    End Sub

    Private Sub ToolBarSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarSave.Click
        If Me.MenuMain.Visible Then
            Me.MenuItemSave.PerformClick()
        Else
            Me.MenuItemInputSave.PerformClick()
        End If
    End Sub

    Private Sub ToolBarPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolBarPrint.Click
        If Me.MenuMain.Visible Then
            Me.MenuItemPrint.PerformClick()
        Else
            Me.MenuItemInputPrint.PerformClick()
        End If
    End Sub

    Private Sub MDIMain_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged

        ' Skipped until Load has captured the tool bar size, which keeps the tool bar at a fixed
        ' pixel width as the window resizes.
        If Me.m_MainToolBarSize.Width > 0 Then
            Me.DockPanel.DockLeftPortion = CDbl(Me.m_MainToolBarSize.Width) / CDbl(Me.Size.Width)
        End If

    End Sub

    ''
    ' DockContentを取得します。
    ''
    Private Function GetDockContentFromPersistString(ByVal persistString As String) As IDockContent
        ' Only the MainToolBar's persisted string is mapped back to the existing instance; any
        ' other string yields Nothing.
        Select Case persistString
            Case "Drm2DView.MainToolBar"
                Return Me.m_MainToolBar
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Called when the tool bar is closed. It unchecks the menu and hides the tool bar instead of
    ''' disposing it, so MainToolStripMenuItem can show it again.
    ''' </summary>
    Public Sub MainToolBarClosed()
        Me.MainToolStripMenuItem.Checked = False
        Me.m_MainToolBar.Hide()
    End Sub

    ' 新規作成
    Public Function NewLayoutForm(ByVal bMsg As Boolean) As MsgBoxResult
        ' The save prompt appears only when bMsg is True and IsFileSave reports True. Yes saves
        ' through FileSave(False), and a cancel or failure there returns Cancel. No discards the
        ' drawing, and the reset below runs.
        If bMsg And g_nUndoRedo.IsFileSave(m_nOpenFile) Then
            Dim ret As MsgBoxResult = MsgBox("現在の描画内容を保存しますか？", MsgBoxStyle.YesNoCancel, My.Resources.MsgBoxTitle)
            If ret = MsgBoxResult.Cancel Then
                Return ret
            End If

            If ret = MsgBoxResult.Yes Then
                If Not Me.FileSave(False) Then
                    Return MsgBoxResult.Cancel
                End If
            End If
        End If

        ' データ初期化
        Drm2DView.Initialize()

        ' 図面更新
        Me.m_LayoutForm.NewLayout()
        ' Both forms are cleared after Drm2DView.Initialize resets the shared data.
        Me.m_LayoutFormHaikin.NewLayout()

        ' Only the drawing path is cleared; m_nInputOpenFile keeps its value, so the title still
        ' shows the input file.
        m_nOpenFile = Nothing

        ' Undo,Redoボタンの制御
        EnableMenuAndButton()
        ' The buttons are refreshed after the reset so they match the emptied undo state.
        Me.m_MainToolBar.EnableButton()

        Return MsgBoxResult.Ok
    End Function

    ' 図面フォームインスタンスを取得します。
    Public Function GetLayoutForm() As LayoutForm
        ' Other forms reach the two layouts through these accessors rather than through the
        ' fields.
        Return m_LayoutForm
    End Function

    Public Function GetLayoutFormHaikin() As LayoutForm
        Return m_LayoutFormHaikin
    End Function


    ''' <summary>
    ''' Records an undo point and then re-enables Undo/Redo. Call it after each edit, or Undo stays
    ''' disabled for that change.
    ''' </summary>
    Public Sub SavePoint()
        g_nUndoRedo.SavePoint()

        EnableMenuAndButton()
    End Sub

    ''' <summary>
    ''' Sets the form that print, zoom, file conversion, base-line and mode commands act on, then
    ''' resyncs the mode check marks.
    ''' </summary>
    Public Sub SetActiveFrom(ByRef form As LayoutForm)
        m_nActiveFrom = form
        EnableMenuAndButton()
    End Sub


    ''
    ' Undoを実行します。
    ''
    Public Sub Undo()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        ' Both forms are then redrawn from g_nKouzouFileInc and g_nHaikinFileInc, so the globals
        ' are where the undone state is read.
        g_nUndoRedo.Undo()

        ' 図面再描画
        GetLayoutForm().UndoRedoDraw(g_nKouzouFileInc)
        GetLayoutFormHaikin().UndoRedoDraw(g_nHaikinFileInc)

        ' Undo,Redoボタンの制御
        EnableMenuAndButton()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default


    End Sub

    Private Sub btUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btUndo.Click, MenuItemUndo.Click
        Me.Undo()
    End Sub

    Public Sub Redo()

        ' Mirrors Undo: step forward, redraw both layouts from the globals, and refresh the
        ' enabled states.
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


        g_nUndoRedo.Redo()

        ' 図面再描画

        GetLayoutForm().UndoRedoDraw(g_nKouzouFileInc)
        GetLayoutFormHaikin().UndoRedoDraw(g_nHaikinFileInc)

        ' Undo,Redoボタンの制御
        EnableMenuAndButton()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub

    Private Sub btRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btRedo.Click, MenuItemRedo.Click
        Me.Redo()
    End Sub

    ''' <summary>
    ''' Asks for confirmation; only Yes rolls back through g_nUndoRedo.InitReturn and redraws both
    ''' layouts.
    ''' </summary>
    Public Sub InitReturn()
        ' 初期状態に戻す

        If MsgBox("初期状態に戻しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Resources.MsgBoxTitle) = MsgBoxResult.Yes Then

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            g_nUndoRedo.InitReturn()

            ' 図面再描画
            GetLayoutForm().UndoRedoDraw(g_nKouzouFileInc)
            GetLayoutFormHaikin().UndoRedoDraw(g_nHaikinFileInc)
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

        End If

    End Sub

    Private Sub MenuItemInitReturn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInitReturn.Click
        Me.InitReturn()
    End Sub


    Private Sub MenuItemInputBase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemInputBase.Click
        ' The base data and bend size forms are modal dialogs disposed as soon as they close.
        Dim form As New BaseDataForm
        form.ShowDialog()
        form.Dispose()
    End Sub

    Private Sub MenuItemInputMageSize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemInputMageSize.Click


        Dim form As MageSizeForm = New MageSizeForm
        form.ShowDialog()
        form.Dispose()


    End Sub

    ''' <summary>
    ''' Copies the ToolBarInfo fields into the tool bar text boxes, converting the numbers with
    ''' CStr.
    ''' </summary>
    Public Sub SetMainToolBarInfo(ByRef info As MainToolBar.ToolBarInfo)
        Me.m_MainToolBar.txPage.Text = CStr(info.iPage)
        Me.m_MainToolBar.txObjNum.Text = CStr(info.iObjNum)
        Me.m_MainToolBar.txObjName.Text = info.nObjectName
        Me.m_MainToolBar.txObjPointX.Text = CStr(info.iObjPointX)
        Me.m_MainToolBar.txObjPointY.Text = CStr(info.iObjPointY)
    End Sub

    Public Sub SetStatusBarInfo(ByVal x As Integer, ByVal y As Integer)
        ' The labels use a full-width colon to match the rest of the UI text.
        Me.StatusLabelX.Text = "X：" & CStr(x)
        Me.StatusLabelY.Text = "Y：" & CStr(y)
    End Sub

    Public Sub SetStatusBarMsg(ByVal msg As String)
        Me.StatusLabelMain.Text = msg
    End Sub

    ''' <summary>
    ''' With a drawing present, the message reflects the active form's mode. With no active form or
    ''' no drawing, the status text is cleared.
    ''' </summary>
    Public Sub SetStatusBarMsgDefault()
        If Not m_nActiveFrom Is Nothing Then
            If m_nActiveFrom.IsDraw Then
                If m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
                    Me.StatusLabelMain.Text = My.Resources.PulloutEditStart
                ElseIf m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
                    Me.StatusLabelMain.Text = My.Resources.DimensionEditStart
                Else
                    Me.StatusLabelMain.Text = My.Resources.DrawDefault
                End If
                Return
            End If
        End If
        Me.StatusLabelMain.Text = ""
    End Sub


    ''' <summary>
    ''' NumericUpDown values are Decimal, and Convert.ToInt32 rounds to the nearest even number, so
    ''' 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    Public Function GetKeyMoveInval() As Point
        Dim ret As Point

        ret.X = Convert.ToInt32(Me.m_MainToolBar.nmInvalX.Value)
        ret.Y = Convert.ToInt32(Me.m_MainToolBar.nmInvalY.Value)

        Return ret
    End Function


    Private Sub MenuItemTekkinEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemTekkinEdit.Click
        ' This edit always targets m_LayoutFormHaikin, whichever form is active.
        If Not m_LayoutFormHaikin.IsDrawMsg() Then
            Return
        End If


        ' 鉄筋編集　背筋
        Me.m_LayoutFormHaikin.TekkinEdit()


    End Sub


    Private Sub MenuItemFileConv_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemFileConv.Click
        ' File conversion acts on the active form, guarded by that form's IsDrawMsg.
        If Not m_nActiveFrom.IsDrawMsg() Then
            Return
        End If


        ' ファイルコンバーター
        Me.m_nActiveFrom.FileConvert()


    End Sub


    ' ３Ｄ配筋図
    Private Sub MenuItem3DView_Click(sender As Object, e As EventArgs) Handles MenuItem3DView.Click
        ' The check's return value is not used here; the input is converted to draw data before
        ' the 3D viewer is launched.
        Call g_nInputDll.IsInputCheckHaikin(Drm2DView.g_nInputData, -1, Nothing)
        g_nInputDll.ConvertDataToDrawData(Drm2DView.g_nInputData, Drm2DView.g_nDrawInputData)
        StartUp3DView(ExtensionDllPath)
    End Sub

    ' 基準線設定
    Private Sub MenuItemBaseLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBaseLine.Click
        ' The base-line dialog is given the active form to work on.
        If Not m_nActiveFrom.IsDrawMsg() Then
            Exit Sub
        End If


        Dim BaseLineForm As BaseLineFit = New BaseLineFit(Me.m_nActiveFrom)


        BaseLineForm.ShowDialog()
        BaseLineForm.Dispose()


    End Sub

    ' Undo,Redoのボタン制御
    Public Sub EnableMenuAndButton()
        ' Undo and Redo enabled states are copied to three places each: the menu, the window's
        ' tool strip, and the MainToolBar buttons.
        Dim bEnable As Boolean = g_nUndoRedo.IsUndo()
        Me.MenuItemUndo.Enabled = bEnable
        Me.btUndo.Enabled = bEnable
        Me.m_MainToolBar.btUndo.Enabled = bEnable

        bEnable = g_nUndoRedo.IsRedo()
        Me.MenuItemRedo.Enabled = bEnable
        Me.btRedo.Enabled = bEnable
        Me.m_MainToolBar.btRedo.Enabled = bEnable

        ' Pullout and dimension edit are mutually exclusive; in NORMAL mode both menu items and
        ' both tool bar buttons are unchecked.
        If Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
            Me.MenuItemPulloutEdit.Checked = True
            Me.MenuItemDimensionEdit.Checked = False
            Me.ToolBarPulloutEdit.Checked = True
            Me.ToolBarDimensionEdit.Checked = False

        ElseIf Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
            Me.MenuItemPulloutEdit.Checked = False
            Me.MenuItemDimensionEdit.Checked = True
            Me.ToolBarPulloutEdit.Checked = False
            Me.ToolBarDimensionEdit.Checked = True
        Else
            Me.MenuItemPulloutEdit.Checked = False
            Me.MenuItemDimensionEdit.Checked = False
            Me.ToolBarPulloutEdit.Checked = False
            Me.ToolBarDimensionEdit.Checked = False
        End If

        ' The main-bar menu is disabled while the size input button is visible, and the utility
        ' menu is disabled while the main-bar button is visible.
        Me.MenuItemMainBar.Enabled = Not Me.m_MainToolBar.btSizeInput.Visible
        Me.MenuItemUtility.Enabled = Not Me.m_MainToolBar.btMainBar.Visible

    End Sub

    ' 最近使ったファイル　作図ファイル
    Public Sub SetFileHistoryMenu(ByVal nFilePath As String)
        ' ファイルパスをファイル履歴精錬の先頭に追加し、ファイルに保存する
        If Not nFilePath Is Nothing Then
            ' A Nothing path skips adding and saving and only rebuilds the menu. An empty list
            ' returns without clearing the menu.
            g_nFileHistory.Add(nFilePath)
            g_nFileHistory.FileSave(My.Settings.FileHistoryFileName)
        End If

        Dim nCount As Integer = g_nFileHistory.m_nFileList.Count
        If nCount = 0 Then
            Return
        End If

        Me.MenuItemFileHistory.DropDownItems.Clear()

        Dim item As ToolStripMenuItem
        ' Items are added from the list's last element down to its first, so the last entry
        ' appears at the top. With three entries, indices 2, 1 and 0 become menu items in that
        ' order.
        For i As Integer = nCount - 1 To 0 Step -1
            item = New ToolStripMenuItem()
            item.Text = g_nFileHistory.m_nFileList(i)

            ' Each new item gets the click handler; clearing the menu beforehand drops the old
            ' items.
            AddHandler item.Click, AddressOf MenuItemFileHistory_Click
            Me.MenuItemFileHistory.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub MenuItemFileHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' The item text is the full file path, so it is passed straight to OpenFile.
        Call Me.OpenFile(item.Text)
    End Sub

    ' ファイル入力からファイルを開く
    Private Function OpenFileInput(ByVal nFilePath As String) As Boolean

        ' The drawing is reset first, which may ask to save it, so a failed load below still
        ' leaves an empty drawing.
        If Me.NewLayoutForm(True) <> MsgBoxResult.Ok Then
            Return False
        End If


        ' FileLoad
        If Not g_nInputDll.Load(Drm2DView.g_nInputData, nFilePath) Then
            MsgBox("ファイルのオープンに失敗しました。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return False
        End If

        ' The path is recorded only after a successful load, so a failed open keeps the previous
        ' input path.
        m_nInputOpenFile = nFilePath

        ' FileLoad
        g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)

        Me.SetFileInputHistoryMenu(m_nInputOpenFile)
        SetTitle()

        Me.m_MainToolBar.EnableButton()

        Return True
    End Function

    Private Function FileSaveInput(ByVal bSaveAs As Boolean) As Boolean
        ' Same dialog rule as FileSave, but with the input DLL's filter; cancelling returns False,
        ' which MenuItemInputNew treats as an abort.
        If m_nInputOpenFile Is Nothing Or bSaveAs Then
            Dim sfd As New SaveFileDialog
            sfd.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
            sfd.Filter = Drm2DView.g_nInputDll.GetFileExtension()
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                m_nInputOpenFile = sfd.FileName
            Else
                ' キャンセル
                Return False
            End If
        End If

        If Not m_nInputOpenFile Is Nothing Then
            g_nInputDll.Save(Drm2DView.g_nInputData, m_nInputOpenFile)

            Me.SetFileInputHistoryMenu(m_nInputOpenFile)
            SetTitle()
        End If

        Return True
    End Function

    ''' <summary>
    ''' Same as SetFileHistoryMenu, but for the input-file list; both lists are saved to the same
    ''' history file.
    ''' </summary>
    Public Sub SetFileInputHistoryMenu(ByVal nFilePath As String)
        ' ファイルパスをファイル履歴精錬の先頭に追加し、ファイルに保存する
        If Not nFilePath Is Nothing Then
            g_nFileHistory.AddInput(nFilePath)
            g_nFileHistory.FileSave(My.Settings.FileHistoryFileName)
        End If

        Dim nCount As Integer = g_nFileHistory.m_nFileInputList.Count
        If nCount = 0 Then
            Return
        End If

        Me.MenuItemFileHistoryInput.DropDownItems.Clear()

        Dim item As ToolStripMenuItem
        For i As Integer = nCount - 1 To 0 Step -1
            item = New ToolStripMenuItem()
            item.Text = g_nFileHistory.m_nFileInputList(i)

            AddHandler item.Click, AddressOf MenuItemFileInputHistory_Click
            Me.MenuItemFileHistoryInput.DropDownItems.Add(item)
        Next
    End Sub

    Private Sub MenuItemFileInputHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim item As ToolStripMenuItem = CType(sender, ToolStripMenuItem)

        ' The item text is the path, which is opened as an input file.
        Call Me.OpenFileInput(item.Text)
    End Sub

    Private Sub MenuItemPulloutEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemPulloutEdit.Click, ToolBarPulloutEdit.Click
        ' Clicking again returns to NORMAL, and switching from dimension edit goes straight to
        ' pullout edit. The check marks are updated before ChangeMode so the menu and the form
        ' agree.
        If Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
            Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.NORMAL
        Else
            Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT
        End If
        EnableMenuAndButton()
        Me.m_nActiveFrom.ChangeMode()

        Me.SetStatusBarMsgDefault()

    End Sub

    Private Sub MenuItemDimensionEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemDimensionEdit.Click, ToolBarDimensionEdit.Click
        ' Mirror of the pullout toggle for dimension edit mode.
        If Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
            Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.NORMAL
        Else
            Me.m_nActiveFrom.m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT
        End If
        EnableMenuAndButton()
        Me.m_nActiveFrom.ChangeMode()

        Me.SetStatusBarMsgDefault()

    End Sub

    Private Sub btZoomIn_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btZoomIn.Click, MenuItemZoomIn.Click
        ' Zoom acts only on the active layout form.
        Me.m_nActiveFrom.ZoomIn()
    End Sub

    Private Sub btZoomOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btZoomOut.Click, MenuItemZoomOut.Click
        Me.m_nActiveFrom.ZoomOut()
    End Sub

    Private Sub SetTitle()
        ' The title is the input DLL's application title plus a suffix, followed by "[drawing /
        ' input]", with 無題 standing for whichever path is missing. With only a drawing "a" open,
        ' it ends in " [a / 無題]"; with neither open, no bracket is added.
        Dim nTitle As String = g_nInputDll.GetApplicationTitle()
        nTitle += "（連動版）"
        If Not m_nOpenFile Is Nothing And Me.m_nInputOpenFile Is Nothing Then
            Me.Text = nTitle + String.Format(" [{0} / 無題]", m_nOpenFile)
        ElseIf m_nOpenFile Is Nothing And Not Me.m_nInputOpenFile Is Nothing Then
            Me.Text = nTitle + String.Format(" [無題 / {0}]", Me.m_nInputOpenFile)
        ElseIf Not m_nOpenFile Is Nothing And Not Me.m_nInputOpenFile Is Nothing Then
            Me.Text = nTitle + String.Format(" [{0} / {1}]", m_nOpenFile, Me.m_nInputOpenFile)
        Else
            Me.Text = nTitle
        End If
    End Sub

    ''
    ' ３Dビューを起動させます。
    ''
    Public Sub StartUp3DView(ByVal nDllXml As String)
        ' ３Dビュー起動
        Dim nFileInc3D As New FileInc3D

        ' Launch needs both the 3D draw DLL and the 3D viewer executable; either one missing stops
        ' with a message.
        If g_n3DDrawDll Is Nothing Or Not System.IO.File.Exists(g_n3DViewExe) Then
            MsgBox("3D配筋図プログラムが見つかりません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Exit Sub
        End If

        Try
            ' GetTempFileName creates an empty file and returns its path, which the FileInc3D data
            ' is then written into.
            Dim nTempFilePath As String = System.IO.Path.GetTempFileName()

            ' The 3D file is built from the converted draw data, the base data and the selected
            ' bend size.
            g_n3DDrawDll.CreateFileInc3D(g_nDrawInputData, g_nInputBaseData, g_nInputMageSize.GetSelectMageSize(), nFileInc3D)

            If Not FileInc3D.FileSave(nTempFilePath, nFileInc3D) Then
                MsgBox(String.Format("一時ファイルの保存に失敗しました。[{0}]", nTempFilePath), MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
                Exit Sub
            End If

            ' Paths are quoted so that spaces survive. A non-empty DLL path is placed first,
            ' giving arguments of the form "<dll>" "<temp file>".
            nTempFilePath = """" & nTempFilePath & """"

            If Not nDllXml Is Nothing AndAlso nDllXml.Length > 0 Then
                nTempFilePath = """" + nDllXml & """ " & nTempFilePath
            End If

            ' The viewer starts as a separate process, and this method does not wait for it.
            System.Diagnostics.Process.Start(g_n3DViewExe, nTempFilePath)

        Catch ex As Exception
            ' Any exception, including one from creating the temp file or starting the process, is
            ' shown instead of being rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
        End Try

    End Sub

End Class
