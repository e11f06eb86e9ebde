''' <summary>
''' \ࡃo[
''' </summary>
Public Class MainToolBar
    '\L
    Private m_nKouzouButtonList As List(Of Button)      '\[o
    Private m_nHaikinButtonList As List(Of Button)      'zƗp[o
    ''' <summary>
    ''' Label i belongs to the button at index i of m_nKouzouButtonList, because CreateButton adds
    ''' both in the same pass of its loop. EnableButton depends on this pairing when it colours the
    ''' labels.
    ''' </summary>
    Private m_nKouzouLabelList As List(Of Label)        '\o
    Private m_nHaikinLabelList As List(Of Label)        'zƜp
    ''' <summary>
    ''' Filled by the all-items check (index -1) in EnableButton. The list is created anew on every
    ''' EnableButton call, so it holds only the messages from the latest check.
    ''' </summary>
    Private m_nKouzouErrors As List(Of String)          '\G[
    ''' <summary>
    ''' Filled the same way as m_nKouzouErrors. btHaikinInp_Click appends the Kouzou messages to
    ''' this list before it shows it, so it can hold both kinds until the next EnableButton call.
    ''' </summary>
    Private m_nHaikinErrors As List(Of String)          '҃\G[

    Sub New()

        ' OtB[hR[ł; @̌ĂяoʂȂł.
        InitializeComponent()

    End Sub

    ' Jhe 
    Private Sub MainToolBar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Order matters here. CreateButton must run before EnableButton, because EnableButton
        ' walks the button and label lists that CreateButton creates. txExplan is positioned only
        ' after CreateButton, because CreateButton changes MainTab.Height and so moves
        ' MainTab.Bottom.
        ViewMain()
        ViewMainBar()
        MainTab.Top = gbMain.Top
        CreateButton()
        EnableButton()
        txExplan.Top = MainTab.Bottom + 4
        btSizeCancel.Top = txExplan.Bottom + 4
        ' Each utility-mode button takes the slot of a main-bar button. ViewMainBar and
        ' ViewUtility always show one set and hide the other, so the paired buttons never appear
        ' together.
        btTekkinEdit.Location = btSizeInput.Location
        btFileConv.Location = btUtility.Location
        btMainBar.Location = btExit.Location
    End Sub

    ''' <summary>
    ''' Returns a fixed key string. Nothing in this class calls it.
    ''' </summary>
    Protected Function GetPersistString() As String
        Return "MainToolBar"
    End Function

    ''' <summary>
    ''' I
    ''' </summary>
    Private Sub MainToolBar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is always cancelled, so the user can never close this form. When an MDIMain
        ' instance exists, it is told of the attempt instead.
        e.Cancel = True
        If MDIMain.IsInstance() Then
            MDIMain.MDIMainInstance.MainToolBarClosed()
        End If
    End Sub

    ''' <summary>Av\\</summary>
    Private Sub btSizeInput_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSizeInput.Click
        ViewSizeInput()
    End Sub

    ''' <summary>C\</summary>
    Private Sub btSizeCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btSizeCancel.Click
        ' Returns to the main view. The draw buttons also reach this handler through PerformClick
        ' after a successful drawing.
        ViewMain()

    End Sub

    ''' <summary>
    ''' \ƗƞsL
    ''' </summary>
    Private Sub CreateButton()
        Dim nHaikinHeight As Integer
        Dim nHeight As Integer
        Dim nBottom As Integer
        Dim obtn As Button = Nothing
        Dim nhbtn As Button
        Dim nhlbl As Label

        ' Layout is suspended while many controls are added and positioned, and resumed at the end
        ' of the method.
        Me.SuspendLayout()
        ' \L
        m_nKouzouButtonList = New List(Of Button)
        m_nKouzouLabelList = New List(Of Label)
        ' Each InputItem becomes one button and one status label. The button's Name holds the item
        ' index as text, and the click handlers and EnableButton parse it back.
        For Each ninp As DrmInterface.InputItem In g_nInpBtKouzou
            '\[o
            nhbtn = New Button
            m_nKouzouButtonList.Add(nhbtn)
            gbDynBtKouzou.Controls.Add(nhbtn)
            AddHandler nhbtn.Click, AddressOf btKouzouInp_Click
            nhbtn.Name = ninp.index.ToString
            nhbtn.Text = ninp.name
            nhbtn.Enabled = ninp.enabled
            nhbtn.Left = 14
            nhbtn.Width = btKouzouDrw.Width
            ' Buttons stack downward: the first sits at Top 12, and each next one sits 4 px below
            ' the previous bottom. For buttons 23 px high, the tops are 12, 39 and 66, the last
            ' bottom is 89, and the group height becomes 93.
            If obtn Is Nothing Then
                nhbtn.Top = 12
            Else
                nhbtn.Top = obtn.Bottom + 4
            End If
            ' Tracks the bottom of the last button. If g_nInpBtKouzou is empty, this stays 0 and
            ' the group box height becomes 4.
            nHeight = nhbtn.Bottom
            obtn = nhbtn
            '\Փ
            nhlbl = New Label
            m_nKouzouLabelList.Add(nhlbl)
            gbDynBtKouzou.Controls.Add(nhlbl)
            nhlbl.Left = 4
            ' The label is placed left of its button at the same Top and takes the size of
            ' laKouzouChk. EnableButton later colours it to show that item's state.
            nhlbl.Top = nhbtn.Top
            nhlbl.Width = laKouzouChk.Width
            nhlbl.Height = laKouzouChk.Height
            nhlbl.BorderStyle = BorderStyle.Fixed3D
        Next
        gbDynBtKouzou.Height = nHeight + 4
        ' zƐL
        obtn = Nothing
        m_nHaikinButtonList = New List(Of Button)
        m_nHaikinLabelList = New List(Of Label)
        For Each ninp As DrmInterface.InputItem In g_nInpBtHaikin
            ' zƗp[o
            nhbtn = New Button
            m_nHaikinButtonList.Add(nhbtn)
            gbDynBtHaikin.Controls.Add(nhbtn)
            AddHandler nhbtn.Click, AddressOf btHaikinInp_Click
            nhbtn.Name = ninp.index.ToString
            nhbtn.Text = ninp.name
            nhbtn.Enabled = ninp.enabled
            nhbtn.Left = 14
            nhbtn.Width = btHaikinDrw.Width
            If obtn Is Nothing Then
                nhbtn.Top = 12
            Else
                nhbtn.Top = obtn.Bottom + 4
            End If
            nHaikinHeight = nhbtn.Bottom
            obtn = nhbtn
            ' zƗp \Փ
            nhlbl = New Label
            m_nHaikinLabelList.Add(nhlbl)
            gbDynBtHaikin.Controls.Add(nhlbl)
            nhlbl.Left = 4
            nhlbl.Top = nhbtn.Top
            nhlbl.Width = laHaikinChk.Width
            nhlbl.Height = laHaikinChk.Height
            nhlbl.BorderStyle = BorderStyle.Fixed3D
        Next
        gbDynBtHaikin.Height = nHaikinHeight + 4
        ' \E zƗp \Փו`
        nBottom = Math.Max(gbDynBtKouzou.Bottom, gbDynBtHaikin.Bottom)
        laKouzouChk.Top = nBottom + 8
        btKouzouDrw.Top = laKouzouChk.Top - 2
        laHaikinChk.Top = nBottom + 8
        btHaikinDrw.Top = laHaikinChk.Top - 2
        MainTab.Height = btKouzouDrw.Bottom + 30
        Me.ResumeLayout()
    End Sub

    ''' <summary>
    ''' 񂪂\ƗƂL\ɂ
    ''' </summary>
    Public Sub EnableButton()
        ' Public and called again after each input dialog, so the buttons and coloured marks
        ' always reflect the current g_nInputData.
        Dim ok As Boolean
        Dim ni As Integer
        Dim nbtn As Button

        ' GbZ[W
        m_nKouzouErrors = New List(Of String)
        m_nHaikinErrors = New List(Of String)
        ' \
        ni = 0
        ' ni advances together with the button loop, so each button's state colours the label at
        ' the same position.
        For Each nbtn In m_nKouzouButtonList
            '\[o
            ok = g_nInputDll.IsInputEnableKouzou(g_nInputData, CInt(nbtn.Name))
            nbtn.Enabled = ok
            '\Րݒ
            If ok Then
                '́'\'[}[N}[Nɐݒ
                ok = g_nInputDll.IsInputCheckKouzou(g_nInputData, CInt(nbtn.Name), Nothing)
                m_nKouzouLabelList(ni).BackColor = IIf(ok, Color.Blue, Color.Red)
            Else
                m_nKouzouLabelList(ni).BackColor = SystemColors.Control
            End If
            ni = ni + 1
        Next
        ' mC ouUꊇzƗp} _jy\ƗؐݒF
        ok = g_nInputDll.IsInputCheckKouzou(g_nInputData, -1, m_nKouzouErrors)
        laKouzouChk.BackColor = IIf(ok, Color.Blue, Color.Red)
        ' J\ƗƗpɐݒ
        btKouzouDrw.Enabled = ok
        ' }C
        ni = 0
        For Each nbtn In m_nHaikinButtonList
            'zƗp[o؂ύX
            ok = g_nInputDll.IsInputEnableHaikin(g_nInputData, CInt(nbtn.Name))
            nbtn.Enabled = ok
            'zƏ̂ݒΐݒ
            If ok Then
                'zƏ͂'؁'ΐ}[N}[NɐݒI
                ok = g_nInputDll.IsInputCheckHaikin(g_nInputData, CInt(nbtn.Name), Nothing)
                m_nHaikinLabelList(ni).BackColor = IIf(ok, Color.Blue, Color.Red)
            Else
                m_nHaikinLabelList(ni).BackColor = SystemColors.Control
            End If
            ni = ni + 1
        Next
        ' zƗpCəꇂݒ
        '  zƗim[}[N\E zƌꊇ͂ƘAꍇ
        ok = g_nInputDll.IsInputCheckHaikin(g_nInputData, -1, m_nHaikinErrors)
        ' The Haikin overall mark is blue only when both the Haikin check and the Kouzou overall
        ' check pass. So a failing Kouzou input also disables btHaikinDrw and, through it,
        ' bt3DView.
        laHaikinChk.BackColor = IIf(ok And btKouzouDrw.Enabled, Color.Blue, Color.Red)
        ' J\EzƗƗpɐݒ
        btHaikinDrw.Enabled = ok And btKouzouDrw.Enabled
        ' 3D\𖳌ɂ
        bt3DView.Enabled = btHaikinDrw.Enabled
    End Sub

    ''' <summary>C\</summary>
    Private Sub ViewMain()
        ' tH[
        gbMain.Visible = True
        ' ViewMain and ViewSizeInput are exact mirrors. Each toggles the same five controls and
        ' swaps which MDIMain menu is visible.
        gbMoveInfo.Visible = True
        MainTab.Visible = False
        btSizeCancel.Visible = False
        txExplan.Visible = False
        ' j[
        MDIMain.SuspendLayout()
        ' MDIMain layout is suspended around the menu swap so both visibility changes apply in one
        ' layout pass.
        MDIMain.MenuMain.Visible = True
        MDIMain.MenuSizeInput.Visible = False
        MDIMain.ResumeLayout()
    End Sub

    ''' <summary>\</summary>
    Private Sub ViewSizeInput()
        ' tH[
        gbMain.Visible = False
        gbMoveInfo.Visible = False
        MainTab.Visible = True
        btSizeCancel.Visible = True
        txExplan.Visible = True
        ' j[
        MDIMain.SuspendLayout()
        MDIMain.MenuMain.Visible = False
        MDIMain.MenuSizeInput.Visible = True
        MDIMain.ResumeLayout()

    End Sub

    ''' <summary>[hBA[\</summary>
    Private Sub ViewMainBar()
        ' Sets the group caption to the mode name and shows only the main-bar button set.
        gbMain.Text = "メインバー"
        btSizeInput.Visible = True
        btUtility.Visible = True
        bt3DView.Visible = True
        btExit.Visible = True
        btTekkinEdit.Visible = False
        btFileConv.Visible = False
        btMainBar.Visible = False
    End Sub

    ''' <summary>[hBe[B[eBe\</summary>
    Private Sub ViewUtility()
        ' The reverse of ViewMainBar: it shows the utility set and hides the main-bar set.
        gbMain.Text = "ユーティリティ"
        btSizeInput.Visible = False
        btUtility.Visible = False
        bt3DView.Visible = False
        btExit.Visible = False
        btTekkinEdit.Visible = True
        btFileConv.Visible = True
        btMainBar.Visible = True
    End Sub

    ''' <summary>
    ''' {^NbNC\
    ''' </summary>
    Private Sub btKouzouInp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim nbtn As Button = CType(sender, Button)
        ' Button states are refreshed and errors shown only when the dialog call returns True.
        If g_nInputDll.OpenInputDialogKouzou(g_nInputData, Integer.Parse(nbtn.Name), False) Then
            ' \s
            EnableButton()
            ' These messages come from the whole-Kouzou check in EnableButton, so they can concern
            ' items other than the one just edited.
            If m_nKouzouErrors.Count > 0 Then
                MsgBox(MDIMain.MakeErrorMessage(m_nKouzouErrors), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' {^NbNCzƗ
    ''' </summary>
    Private Sub btHaikinInp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' zï\s
        Dim nbtn As Button = CType(sender, Button)
        ' Follows the same flow as btKouzouInp_Click, but opens the Haikin dialog for the item
        ' index parsed from the button Name.
        If g_nInputDll.OpenInputDialogHaikin(g_nInputData, Integer.Parse(nbtn.Name), False) Then
            ' 
            EnableButton()
            ' G[\
            '   Ԃǂy
            If m_nKouzouErrors.Count > 0 Or m_nHaikinErrors.Count > 0 Then
                ' A message appears when either list has entries. Kouzou messages are appended
                ' after the Haikin ones, and the resulting list is replaced on the next
                ' EnableButton call.
                m_nHaikinErrors.AddRange(m_nKouzouErrors)
                MsgBox(MDIMain.MakeErrorMessage(m_nHaikinErrors), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)
            End If
        End If
    End Sub

    ''' <summary>
    ''' \Փ
    ''' </summary>
    Public Function KouzouDrw() As Boolean
        ' Returns False with no message when the overall Kouzou check fails. Returns False after
        ' showing a message when the drawing throws. Returns True otherwise.
        Dim bOk As Boolean = True
        Try
            ' 
            If g_nInputDll.IsInputCheckKouzou(g_nInputData, -1, Nothing) = False Then
                Return False
            End If
            ' Sequence: a new FileInc is created, the input is converted into g_nDrawInputData,
            ' KouzouDraw fills the FileInc, and the layout form draws it. SavePoint then records
            ' the result for undo and redo.
            MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.DrawStart)
            'Ճt@Cs
            g_nKouzouFileInc = New DrmInterface.FileInc
            ' \[ԈL
            g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)
            ' \Փ
            g_n2DDrawDll.KouzouDraw(g_nDrawInputData, g_nKouzouFileInc)
            ' tH[ɍ\ՃtĂ
            MDIMain.MDIMainInstance.GetLayoutForm.Draw(g_nKouzouFileInc)        'ʂ̈Ӗ͡\\L
            SavePoint()
            MDIMain.MDIMainInstance.SetStatusBarMsgDefault()
        Catch ex As DrmInterface.DrmException
            ' DrmException[Ouʒmɗޑ
            bOk = False
            ' DrmException is caught before the general Exception because VB uses the first
            ' matching Catch. Reversing the order would show every error with the generic text.
            MsgBox("入力データに問題があります。" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)
        Catch ex As Exception
            ' Drm݂͆Ȃ\[o
            bOk = False
            MsgBox("エラーが発生しました。" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)
        End Try
        Return bOk
    End Function

    ''' <summary>
    ''' \Փ
    ''' </summary>
    Private Sub btKouzouDrw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btKouzouDrw.Click
        ' If Kouzou changes are pending, the user must confirm discarding them; answering No stops
        ' before anything is drawn. On success, the layout form is activated and the view returns
        ' to the main bar.
        If g_nUndoRedo.IsChangeKouzou Then
            If MsgBox("現在の変更内容が破棄されます。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Resources.MsgBoxTitle) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        If KouzouDrw() Then
            MDIMain.MDIMainInstance.GetLayoutForm().Activate()
            btSizeCancel.PerformClick()
        End If

    End Sub

    ''' <summary>
    ''' zƗ
    ''' </summary>
    Public Function HaikinDrw() As Boolean
        ' Works like KouzouDrw, but both the Kouzou and the Haikin overall checks must pass.
        ' HaikinDraw also receives g_nInputBaseData and the selected mage size.
        Dim bOk As Boolean = True
        Try

            ' 
            If g_nInputDll.IsInputCheckKouzou(g_nInputData, -1, Nothing) = False Or _
               g_nInputDll.IsInputCheckHaikin(g_nInputData, -1, Nothing) = False Then
                Return False
            End If
            MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.DrawStart)
            'Ճt@Cs
            g_nHaikinFileInc = New DrmInterface.FileInc
            ' \[ԈL
            g_nInputDll.ConvertDataToDrawData(g_nInputData, g_nDrawInputData)
            ' zƗƗp
            g_n2DDrawDll.HaikinDraw(g_nDrawInputData, g_nInputBaseData, g_nInputMageSize.GetSelectMageSize, _
                                    g_nHaikinFileInc)
            ' tH[ɔzƗՃtĂ
            MDIMain.MDIMainInstance.GetLayoutFormHaikin.Draw(g_nHaikinFileInc)
            ' A save point is recorded only after the Haikin layout form has drawn the new result.
            SavePoint()
            MDIMain.MDIMainInstance.SetStatusBarMsgDefault()

        Catch ex As DrmInterface.DrmException
            ' DrmException[Ouʒmɗޑ
            bOk = False
            MsgBox("入力データに問題があります。" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)
        Catch ex As Exception
            ' Drm݂͆Ȃ\[o
            bOk = False
            MsgBox("エラーが発生しました。" & vbNewLine & vbNewLine & ex.Message, MsgBoxStyle.Critical Or MsgBoxStyle.OkOnly, My.Resources.MsgBoxTitle)

        End Try
        Return bOk
    End Function

    ''' <summary>
    ''' zƗ
    ''' </summary>
    Private Sub btHaikinDrw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btHaikinDrw.Click
        ' Uses the same confirm-then-draw flow as btKouzouDrw_Click, but checks pending Haikin
        ' changes and activates the Haikin layout form.
        If g_nUndoRedo.IsChangeHaikin Then
            If MsgBox("現在の変更内容が破棄されます。よろしいですか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Information, My.Resources.MsgBoxTitle) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        If HaikinDrw() Then
            MDIMain.MDIMainInstance.GetLayoutFormHaikin().Activate()
            btSizeCancel.PerformClick()
        End If


    End Sub

    ''' <summary>|Cg</summary>
    Private Sub SavePoint()
        ' Delegates to MDIMain so that both draw paths record their undo points in one place.
        MDIMain.MDIMainInstance.SavePoint()
    End Sub

    ''' <summary>Tbh\</summary>
    Private Sub btUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUndo.Click
        ' Undo and redo are handled entirely by MDIMain.
        MDIMain.MDIMainInstance.Undo()
    End Sub

    ''' <summary>Tbh\</summary>
    Private Sub btRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btRedo.Click
        MDIMain.MDIMainInstance.Redo()
    End Sub

    ''' <summary>TbhØ\\</summary>
    Private Sub btPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrint.Click
        ' These toolbar buttons trigger the matching MDIMain menu items with PerformClick, so one
        ' menu handler serves both the menu and the toolbar.
        MDIMain.MDIMainInstance.MenuItemPrint.PerformClick()
    End Sub

    ''' <summary>
    ''' cTdBv
    ''' </summary>
    Private Sub btInitReturn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btInitReturn.Click
        MDIMain.MDIMainInstance.MenuItemInitReturn.PerformClick()
    End Sub

    ''' <summary>IC\</summary>
    Private Sub btExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btExit.Click
        MDIMain.MDIMainInstance.ExitToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>[eBe\</summary>
    Private Sub btUtility_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btUtility.Click
        ' After the button set is swapped, MDIMain.EnableMenuAndButton refreshes the enabled
        ' states of menus and buttons.
        ViewUtility()
        MDIMain.EnableMenuAndButton()
    End Sub

    ''' <summary>S\</summary>
    Private Sub btTekkinEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btTekkinEdit.Click
        MDIMain.MDIMainInstance.MenuItemTekkinEdit.PerformClick()
    End Sub

    ''' <summary>At@CRo[^\</summary>
    Private Sub btFileConv_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btFileConv.Click
        MDIMain.MDIMainInstance.MenuItemFileConv.PerformClick()
    End Sub

    ''' <summary>Åjy\</summary>
    Private Sub btMainBar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btMainBar.Click
        ' Returns to the main-bar button set, then refreshes menu and button states like
        ' btUtility_Click does.
        ViewMainBar()
        MDIMain.EnableMenuAndButton()
    End Sub

    ''' <summary>
    ''' \肘
    ''' </summary>
    Private Sub btBaseLine_Click(sender As System.Object, e As System.EventArgs) Handles btBaseLine.Click
        MDIMain.MDIMainInstance.MenuItemBaseLine.PerformClick()
    End Sub

    ''' <summary>
    ''' 3D\
    ''' </summary>
    Private Sub bt3DView_Click(sender As Object, e As EventArgs) Handles bt3DView.Click
        MDIMain.MDIMainInstance.MenuItem3DView.PerformClick()
    End Sub

    ''' <summary>
    ''' Holds public fields only and has no logic of its own.
    ''' </summary>
    Public Class ToolBarInfo
        Public iPage As Integer
        Public iObjNum As Integer
        Public nObjectName As String
        Public iObjPointX As Integer
        Public iObjPointY As Integer
    End Class

End Class
