<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MDIMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DockPanelSkin1 As WeifenLuo.WinFormsUI.Docking.DockPanelSkin = New WeifenLuo.WinFormsUI.Docking.DockPanelSkin()
        Dim AutoHideStripSkin1 As WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin = New WeifenLuo.WinFormsUI.Docking.AutoHideStripSkin()
        Dim DockPanelGradient1 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient1 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripSkin1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin = New WeifenLuo.WinFormsUI.Docking.DockPaneStripSkin()
        Dim DockPaneStripGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripGradient()
        Dim TabGradient2 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient2 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient3 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPaneStripToolWindowGradient1 As WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient = New WeifenLuo.WinFormsUI.Docking.DockPaneStripToolWindowGradient()
        Dim TabGradient4 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient5 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim DockPanelGradient3 As WeifenLuo.WinFormsUI.Docking.DockPanelGradient = New WeifenLuo.WinFormsUI.Docking.DockPanelGradient()
        Dim TabGradient6 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim TabGradient7 As WeifenLuo.WinFormsUI.Docking.TabGradient = New WeifenLuo.WinFormsUI.Docking.TabGradient()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MDIMain))
        Me.MenuMain = New System.Windows.Forms.MenuStrip()
        Me.FileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPrintSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemFileHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileHistoryNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemUndo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemRedo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInitReturn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemBaseLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPulloutEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDimensionEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MainToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemZoomOut = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomIn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemSizeInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemMainBar = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemUtility = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolsMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemTekkinEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileConv = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem3DView = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemLaySet = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemDorbebexWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWebHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWebFAQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemWebDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemWebHomepage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip = New System.Windows.Forms.ToolStrip()
        Me.ToolBarNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btUndo = New System.Windows.Forms.ToolStripButton()
        Me.btRedo = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.btZoomOut = New System.Windows.Forms.ToolStripButton()
        Me.btZoomIn = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarPulloutEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolBarDimensionEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarPrint = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolBarHelp = New System.Windows.Forms.ToolStripButton()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.StatusLabelMain = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelX = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusLabelY = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DockPanel = New WeifenLuo.WinFormsUI.Docking.DockPanel()
        Me.MenuSizeInput = New System.Windows.Forms.MenuStrip()
        Me.InputFileMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputSaveAs = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputPrintPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemFileHistoryInput = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemFileHistoryInputNone = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputExit = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputMageSize = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputBase = New System.Windows.Forms.ToolStripMenuItem()
        Me.InputHelpMenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputContents = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputManual = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputDorbebexWeb = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputWebHistory = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputWebFAQ = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemInputWebDownload = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputWebHomepage = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemInputAbout = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMain.SuspendLayout()
        Me.ToolStrip.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.MenuSizeInput.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuMain
        '
        Me.MenuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileMenu, Me.EditMenu, Me.ViewMenu, Me.ToolsMenu, Me.HelpMenu})
        Me.MenuMain.Location = New System.Drawing.Point(0, 26)
        Me.MenuMain.Name = "MenuMain"
        Me.MenuMain.Size = New System.Drawing.Size(856, 26)
        Me.MenuMain.TabIndex = 5
        Me.MenuMain.Text = "MenuStrip"
        '
        'FileMenu
        '
        Me.FileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemNew, Me.MenuItemOpen, Me.ToolStripSeparator3, Me.MenuItemSave, Me.MenuItemSaveAs, Me.ToolStripSeparator4, Me.MenuItemPrint, Me.MenuItemPrintSetup, Me.ToolStripSeparator15, Me.MenuItemFileHistory, Me.ToolStripSeparator5, Me.ExitToolStripMenuItem})
        Me.FileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.FileMenu.Name = "FileMenu"
        Me.FileMenu.Size = New System.Drawing.Size(109, 22)
        Me.FileMenu.Text = "作図ファイル(&F)"
        '
        'MenuItemNew
        '
        Me.MenuItemNew.Image = CType(resources.GetObject("MenuItemNew.Image"), System.Drawing.Image)
        Me.MenuItemNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemNew.Name = "MenuItemNew"
        Me.MenuItemNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuItemNew.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemNew.Text = "新規作成(&N)"
        '
        'MenuItemOpen
        '
        Me.MenuItemOpen.Image = CType(resources.GetObject("MenuItemOpen.Image"), System.Drawing.Image)
        Me.MenuItemOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemOpen.Name = "MenuItemOpen"
        Me.MenuItemOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuItemOpen.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemOpen.Text = "開く(&O)..."
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(223, 6)
        '
        'MenuItemSave
        '
        Me.MenuItemSave.Image = CType(resources.GetObject("MenuItemSave.Image"), System.Drawing.Image)
        Me.MenuItemSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemSave.Name = "MenuItemSave"
        Me.MenuItemSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemSave.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemSave.Text = "保存(&S)"
        '
        'MenuItemSaveAs
        '
        Me.MenuItemSaveAs.Name = "MenuItemSaveAs"
        Me.MenuItemSaveAs.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemSaveAs.Text = "名前を付けて保存(&A)..."
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(223, 6)
        '
        'MenuItemPrint
        '
        Me.MenuItemPrint.Image = CType(resources.GetObject("MenuItemPrint.Image"), System.Drawing.Image)
        Me.MenuItemPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemPrint.Name = "MenuItemPrint"
        Me.MenuItemPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItemPrint.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemPrint.Text = "印刷(&P)"
        '
        'MenuItemPrintSetup
        '
        Me.MenuItemPrintSetup.Name = "MenuItemPrintSetup"
        Me.MenuItemPrintSetup.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemPrintSetup.Text = "印刷設定..."
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(223, 6)
        '
        'MenuItemFileHistory
        '
        Me.MenuItemFileHistory.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFileHistoryNone})
        Me.MenuItemFileHistory.Name = "MenuItemFileHistory"
        Me.MenuItemFileHistory.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemFileHistory.Text = "最近使ったファイル"
        '
        'MenuItemFileHistoryNone
        '
        Me.MenuItemFileHistoryNone.Enabled = False
        Me.MenuItemFileHistoryNone.Name = "MenuItemFileHistoryNone"
        Me.MenuItemFileHistoryNone.Size = New System.Drawing.Size(100, 22)
        Me.MenuItemFileHistoryNone.Text = "なし"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(223, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(226, 22)
        Me.ExitToolStripMenuItem.Text = "アプリケーションの終了(&X)"
        '
        'EditMenu
        '
        Me.EditMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemUndo, Me.MenuItemRedo, Me.MenuItemInitReturn, Me.ToolStripSeparator6, Me.MenuItemBaseLine, Me.ToolStripSeparator18, Me.MenuItemPulloutEdit, Me.MenuItemDimensionEdit})
        Me.EditMenu.Name = "EditMenu"
        Me.EditMenu.Size = New System.Drawing.Size(61, 22)
        Me.EditMenu.Text = "編集(&E)"
        '
        'MenuItemUndo
        '
        Me.MenuItemUndo.Image = CType(resources.GetObject("MenuItemUndo.Image"), System.Drawing.Image)
        Me.MenuItemUndo.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemUndo.Name = "MenuItemUndo"
        Me.MenuItemUndo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.MenuItemUndo.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemUndo.Text = "元に戻す(&U)"
        '
        'MenuItemRedo
        '
        Me.MenuItemRedo.Image = CType(resources.GetObject("MenuItemRedo.Image"), System.Drawing.Image)
        Me.MenuItemRedo.Name = "MenuItemRedo"
        Me.MenuItemRedo.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.MenuItemRedo.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemRedo.Text = "やり直し(&L)"
        '
        'MenuItemInitReturn
        '
        Me.MenuItemInitReturn.Name = "MenuItemInitReturn"
        Me.MenuItemInitReturn.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemInitReturn.Text = "初回復帰(&I)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(187, 6)
        '
        'MenuItemBaseLine
        '
        Me.MenuItemBaseLine.Name = "MenuItemBaseLine"
        Me.MenuItemBaseLine.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemBaseLine.Text = "基準線(&B)"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(187, 6)
        '
        'MenuItemPulloutEdit
        '
        Me.MenuItemPulloutEdit.Name = "MenuItemPulloutEdit"
        Me.MenuItemPulloutEdit.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemPulloutEdit.Text = "引出編集(&P)"
        '
        'MenuItemDimensionEdit
        '
        Me.MenuItemDimensionEdit.Name = "MenuItemDimensionEdit"
        Me.MenuItemDimensionEdit.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemDimensionEdit.Text = "寸法編集(&S)"
        '
        'ViewMenu
        '
        Me.ViewMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarToolStripMenuItem, Me.StatusBarToolStripMenuItem, Me.MainToolStripMenuItem, Me.ToolStripSeparator20, Me.MenuItemZoomOut, Me.MenuItemZoomIn, Me.ToolStripSeparator7, Me.MenuItemSizeInput, Me.MenuItemMainBar, Me.MenuItemUtility})
        Me.ViewMenu.Name = "ViewMenu"
        Me.ViewMenu.Size = New System.Drawing.Size(62, 22)
        Me.ViewMenu.Text = "表示(&V)"
        '
        'ToolBarToolStripMenuItem
        '
        Me.ToolBarToolStripMenuItem.Checked = True
        Me.ToolBarToolStripMenuItem.CheckOnClick = True
        Me.ToolBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ToolBarToolStripMenuItem.Name = "ToolBarToolStripMenuItem"
        Me.ToolBarToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.ToolBarToolStripMenuItem.Text = "ツール バー(&T)"
        '
        'StatusBarToolStripMenuItem
        '
        Me.StatusBarToolStripMenuItem.Checked = True
        Me.StatusBarToolStripMenuItem.CheckOnClick = True
        Me.StatusBarToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.StatusBarToolStripMenuItem.Name = "StatusBarToolStripMenuItem"
        Me.StatusBarToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.StatusBarToolStripMenuItem.Text = "ステータス バー(&S)"
        '
        'MainToolStripMenuItem
        '
        Me.MainToolStripMenuItem.Checked = True
        Me.MainToolStripMenuItem.CheckOnClick = True
        Me.MainToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MainToolStripMenuItem.Name = "MainToolStripMenuItem"
        Me.MainToolStripMenuItem.Size = New System.Drawing.Size(182, 22)
        Me.MainToolStripMenuItem.Text = "メイン バー(&M)"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(179, 6)
        '
        'MenuItemZoomOut
        '
        Me.MenuItemZoomOut.Image = CType(resources.GetObject("MenuItemZoomOut.Image"), System.Drawing.Image)
        Me.MenuItemZoomOut.Name = "MenuItemZoomOut"
        Me.MenuItemZoomOut.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomOut.Text = "縮小(&O)"
        '
        'MenuItemZoomIn
        '
        Me.MenuItemZoomIn.Image = CType(resources.GetObject("MenuItemZoomIn.Image"), System.Drawing.Image)
        Me.MenuItemZoomIn.Name = "MenuItemZoomIn"
        Me.MenuItemZoomIn.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemZoomIn.Text = "拡大(&I)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(179, 6)
        '
        'MenuItemSizeInput
        '
        Me.MenuItemSizeInput.Image = CType(resources.GetObject("MenuItemSizeInput.Image"), System.Drawing.Image)
        Me.MenuItemSizeInput.Name = "MenuItemSizeInput"
        Me.MenuItemSizeInput.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemSizeInput.Text = "寸法入力(&I)"
        '
        'MenuItemMainBar
        '
        Me.MenuItemMainBar.Name = "MenuItemMainBar"
        Me.MenuItemMainBar.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemMainBar.Text = "メインバー(&D)"
        '
        'MenuItemUtility
        '
        Me.MenuItemUtility.Name = "MenuItemUtility"
        Me.MenuItemUtility.Size = New System.Drawing.Size(182, 22)
        Me.MenuItemUtility.Text = "ユーティリティ(&U)"
        '
        'ToolsMenu
        '
        Me.ToolsMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemTekkinEdit, Me.MenuItemFileConv, Me.ToolStripSeparator25, Me.MenuItem3DView, Me.ToolStripSeparator14, Me.MenuItemLaySet})
        Me.ToolsMenu.Name = "ToolsMenu"
        Me.ToolsMenu.Size = New System.Drawing.Size(74, 22)
        Me.ToolsMenu.Text = "ツール(&T)"
        '
        'MenuItemTekkinEdit
        '
        Me.MenuItemTekkinEdit.Image = CType(resources.GetObject("MenuItemTekkinEdit.Image"), System.Drawing.Image)
        Me.MenuItemTekkinEdit.Name = "MenuItemTekkinEdit"
        Me.MenuItemTekkinEdit.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemTekkinEdit.Text = "鉄筋表編集(&T)..."
        '
        'MenuItemFileConv
        '
        Me.MenuItemFileConv.Name = "MenuItemFileConv"
        Me.MenuItemFileConv.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemFileConv.Text = "ファイルコンバーター(&C)..."
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(223, 6)
        '
        'MenuItem3DView
        '
        Me.MenuItem3DView.Name = "MenuItem3DView"
        Me.MenuItem3DView.Size = New System.Drawing.Size(226, 22)
        Me.MenuItem3DView.Text = "3D配筋図(&D)..."
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(223, 6)
        '
        'MenuItemLaySet
        '
        Me.MenuItemLaySet.Image = CType(resources.GetObject("MenuItemLaySet.Image"), System.Drawing.Image)
        Me.MenuItemLaySet.Name = "MenuItemLaySet"
        Me.MenuItemLaySet.Size = New System.Drawing.Size(226, 22)
        Me.MenuItemLaySet.Text = "レイヤ・文字色変更(&L)..."
        '
        'HelpMenu
        '
        Me.HelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemContents, Me.ToolStripSeparator22, Me.MenuItemManual, Me.MenuItemDorbebexWeb, Me.ToolStripSeparator8, Me.MenuItemAbout})
        Me.HelpMenu.Name = "HelpMenu"
        Me.HelpMenu.Size = New System.Drawing.Size(75, 22)
        Me.HelpMenu.Text = "ヘルプ(&H)"
        '
        'MenuItemContents
        '
        Me.MenuItemContents.Name = "MenuItemContents"
        Me.MenuItemContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.MenuItemContents.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemContents.Text = "目次(&C)..."
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(232, 6)
        '
        'MenuItemManual
        '
        Me.MenuItemManual.Name = "MenuItemManual"
        Me.MenuItemManual.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemManual.Text = "マニュアル(&M)"
        '
        'MenuItemDorbebexWeb
        '
        Me.MenuItemDorbebexWeb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemWebHistory, Me.MenuItemWebFAQ, Me.MenuItemWebDownload, Me.ToolStripSeparator23, Me.MenuItemWebHomepage})
        Me.MenuItemDorbebexWeb.Name = "MenuItemDorbebexWeb"
        Me.MenuItemDorbebexWeb.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemDorbebexWeb.Text = "綜合システム Webページ(&W)"
        '
        'MenuItemWebHistory
        '
        Me.MenuItemWebHistory.Name = "MenuItemWebHistory"
        Me.MenuItemWebHistory.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemWebHistory.Text = "プログラム修正履歴(&R)"
        '
        'MenuItemWebFAQ
        '
        Me.MenuItemWebFAQ.Name = "MenuItemWebFAQ"
        Me.MenuItemWebFAQ.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemWebFAQ.Text = "FAQ(&F)"
        '
        'MenuItemWebDownload
        '
        Me.MenuItemWebDownload.Name = "MenuItemWebDownload"
        Me.MenuItemWebDownload.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemWebDownload.Text = "修正プログラムダウンロードコーナー(&D)"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(296, 6)
        '
        'MenuItemWebHomepage
        '
        Me.MenuItemWebHomepage.Name = "MenuItemWebHomepage"
        Me.MenuItemWebHomepage.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemWebHomepage.Text = "ホームページ(&H)"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(232, 6)
        '
        'MenuItemAbout
        '
        Me.MenuItemAbout.Name = "MenuItemAbout"
        Me.MenuItemAbout.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemAbout.Text = "バージョン情報(&A)..."
        '
        'ToolStrip
        '
        Me.ToolStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarNew, Me.ToolBarOpen, Me.ToolBarSave, Me.ToolStripSeparator1, Me.btUndo, Me.btRedo, Me.ToolStripSeparator17, Me.btZoomOut, Me.btZoomIn, Me.ToolStripSeparator19, Me.ToolBarPulloutEdit, Me.ToolBarDimensionEdit, Me.ToolStripSeparator13, Me.ToolBarPrint, Me.ToolStripSeparator2, Me.ToolBarHelp})
        Me.ToolStrip.Location = New System.Drawing.Point(0, 52)
        Me.ToolStrip.Name = "ToolStrip"
        Me.ToolStrip.Size = New System.Drawing.Size(856, 25)
        Me.ToolStrip.TabIndex = 6
        Me.ToolStrip.Text = "ToolStrip"
        '
        'ToolBarNew
        '
        Me.ToolBarNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarNew.Image = CType(resources.GetObject("ToolBarNew.Image"), System.Drawing.Image)
        Me.ToolBarNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarNew.Name = "ToolBarNew"
        Me.ToolBarNew.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarNew.Text = "新規"
        '
        'ToolBarOpen
        '
        Me.ToolBarOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarOpen.Image = CType(resources.GetObject("ToolBarOpen.Image"), System.Drawing.Image)
        Me.ToolBarOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarOpen.Name = "ToolBarOpen"
        Me.ToolBarOpen.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarOpen.Text = "開く"
        '
        'ToolBarSave
        '
        Me.ToolBarSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarSave.Image = CType(resources.GetObject("ToolBarSave.Image"), System.Drawing.Image)
        Me.ToolBarSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarSave.Name = "ToolBarSave"
        Me.ToolBarSave.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarSave.Text = "上書き保存"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btUndo
        '
        Me.btUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btUndo.Image = CType(resources.GetObject("btUndo.Image"), System.Drawing.Image)
        Me.btUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btUndo.Name = "btUndo"
        Me.btUndo.Size = New System.Drawing.Size(23, 22)
        Me.btUndo.Text = "元に戻す"
        '
        'btRedo
        '
        Me.btRedo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btRedo.Image = CType(resources.GetObject("btRedo.Image"), System.Drawing.Image)
        Me.btRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btRedo.Name = "btRedo"
        Me.btRedo.Size = New System.Drawing.Size(23, 22)
        Me.btRedo.Text = "やり直し"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 25)
        '
        'btZoomOut
        '
        Me.btZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomOut.Image = CType(resources.GetObject("btZoomOut.Image"), System.Drawing.Image)
        Me.btZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomOut.Name = "btZoomOut"
        Me.btZoomOut.Size = New System.Drawing.Size(23, 22)
        Me.btZoomOut.Text = "縮小"
        '
        'btZoomIn
        '
        Me.btZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomIn.Image = CType(resources.GetObject("btZoomIn.Image"), System.Drawing.Image)
        Me.btZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomIn.Name = "btZoomIn"
        Me.btZoomIn.Size = New System.Drawing.Size(23, 22)
        Me.btZoomIn.Text = "拡大"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarPulloutEdit
        '
        Me.ToolBarPulloutEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolBarPulloutEdit.Image = CType(resources.GetObject("ToolBarPulloutEdit.Image"), System.Drawing.Image)
        Me.ToolBarPulloutEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarPulloutEdit.Name = "ToolBarPulloutEdit"
        Me.ToolBarPulloutEdit.Size = New System.Drawing.Size(60, 22)
        Me.ToolBarPulloutEdit.Text = "引出編集"
        '
        'ToolBarDimensionEdit
        '
        Me.ToolBarDimensionEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolBarDimensionEdit.Image = CType(resources.GetObject("ToolBarDimensionEdit.Image"), System.Drawing.Image)
        Me.ToolBarDimensionEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolBarDimensionEdit.Name = "ToolBarDimensionEdit"
        Me.ToolBarDimensionEdit.Size = New System.Drawing.Size(60, 22)
        Me.ToolBarDimensionEdit.Text = "寸法編集"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarPrint
        '
        Me.ToolBarPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarPrint.Image = CType(resources.GetObject("ToolBarPrint.Image"), System.Drawing.Image)
        Me.ToolBarPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarPrint.Name = "ToolBarPrint"
        Me.ToolBarPrint.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarPrint.Text = "印刷"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'ToolBarHelp
        '
        Me.ToolBarHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolBarHelp.Image = CType(resources.GetObject("ToolBarHelp.Image"), System.Drawing.Image)
        Me.ToolBarHelp.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolBarHelp.Name = "ToolBarHelp"
        Me.ToolBarHelp.Size = New System.Drawing.Size(23, 22)
        Me.ToolBarHelp.Text = "ヘルプ"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabelMain, Me.StatusLabelX, Me.StatusLabelY})
        Me.StatusStrip.Location = New System.Drawing.Point(0, 567)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(856, 32)
        Me.StatusStrip.TabIndex = 7
        Me.StatusStrip.Text = "StatusStrip"
        '
        'StatusLabelMain
        '
        Me.StatusLabelMain.Name = "StatusLabelMain"
        Me.StatusLabelMain.Size = New System.Drawing.Size(641, 27)
        Me.StatusLabelMain.Spring = True
        Me.StatusLabelMain.Text = "状態"
        Me.StatusLabelMain.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusLabelX
        '
        Me.StatusLabelX.AutoSize = False
        Me.StatusLabelX.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelX.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusLabelX.Name = "StatusLabelX"
        Me.StatusLabelX.Size = New System.Drawing.Size(100, 27)
        Me.StatusLabelX.Text = "X："
        Me.StatusLabelX.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'StatusLabelY
        '
        Me.StatusLabelY.AutoSize = False
        Me.StatusLabelY.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Left Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Top) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.StatusLabelY.BorderStyle = System.Windows.Forms.Border3DStyle.SunkenOuter
        Me.StatusLabelY.Name = "StatusLabelY"
        Me.StatusLabelY.Size = New System.Drawing.Size(100, 27)
        Me.StatusLabelY.Text = "Y："
        Me.StatusLabelY.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DockPanel
        '
        Me.DockPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DockPanel.Location = New System.Drawing.Point(0, 77)
        Me.DockPanel.Margin = New System.Windows.Forms.Padding(2)
        Me.DockPanel.Name = "DockPanel"
        Me.DockPanel.Size = New System.Drawing.Size(856, 490)
        DockPanelGradient1.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient1.StartColor = System.Drawing.SystemColors.ControlLight
        AutoHideStripSkin1.DockStripGradient = DockPanelGradient1
        TabGradient1.EndColor = System.Drawing.SystemColors.Control
        TabGradient1.StartColor = System.Drawing.SystemColors.Control
        TabGradient1.TextColor = System.Drawing.SystemColors.ControlDarkDark
        AutoHideStripSkin1.TabGradient = TabGradient1
        AutoHideStripSkin1.TextFont = New System.Drawing.Font("メイリオ", 9.0!)
        DockPanelSkin1.AutoHideStripSkin = AutoHideStripSkin1
        TabGradient2.EndColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.StartColor = System.Drawing.SystemColors.ControlLightLight
        TabGradient2.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.ActiveTabGradient = TabGradient2
        DockPanelGradient2.EndColor = System.Drawing.SystemColors.Control
        DockPanelGradient2.StartColor = System.Drawing.SystemColors.Control
        DockPaneStripGradient1.DockStripGradient = DockPanelGradient2
        TabGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        TabGradient3.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripGradient1.InactiveTabGradient = TabGradient3
        DockPaneStripSkin1.DocumentGradient = DockPaneStripGradient1
        DockPaneStripSkin1.TextFont = New System.Drawing.Font("メイリオ", 9.0!)
        TabGradient4.EndColor = System.Drawing.SystemColors.ActiveCaption
        TabGradient4.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient4.StartColor = System.Drawing.SystemColors.GradientActiveCaption
        TabGradient4.TextColor = System.Drawing.SystemColors.ActiveCaptionText
        DockPaneStripToolWindowGradient1.ActiveCaptionGradient = TabGradient4
        TabGradient5.EndColor = System.Drawing.SystemColors.Control
        TabGradient5.StartColor = System.Drawing.SystemColors.Control
        TabGradient5.TextColor = System.Drawing.SystemColors.ControlText
        DockPaneStripToolWindowGradient1.ActiveTabGradient = TabGradient5
        DockPanelGradient3.EndColor = System.Drawing.SystemColors.ControlLight
        DockPanelGradient3.StartColor = System.Drawing.SystemColors.ControlLight
        DockPaneStripToolWindowGradient1.DockStripGradient = DockPanelGradient3
        TabGradient6.EndColor = System.Drawing.SystemColors.InactiveCaption
        TabGradient6.LinearGradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        TabGradient6.StartColor = System.Drawing.SystemColors.GradientInactiveCaption
        TabGradient6.TextColor = System.Drawing.SystemColors.InactiveCaptionText
        DockPaneStripToolWindowGradient1.InactiveCaptionGradient = TabGradient6
        TabGradient7.EndColor = System.Drawing.Color.Transparent
        TabGradient7.StartColor = System.Drawing.Color.Transparent
        TabGradient7.TextColor = System.Drawing.SystemColors.ControlDarkDark
        DockPaneStripToolWindowGradient1.InactiveTabGradient = TabGradient7
        DockPaneStripSkin1.ToolWindowGradient = DockPaneStripToolWindowGradient1
        DockPanelSkin1.DockPaneStripSkin = DockPaneStripSkin1
        Me.DockPanel.Skin = DockPanelSkin1
        Me.DockPanel.TabIndex = 9
        '
        'MenuSizeInput
        '
        Me.MenuSizeInput.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InputFileMenu, Me.InputMenu, Me.InputHelpMenu})
        Me.MenuSizeInput.Location = New System.Drawing.Point(0, 0)
        Me.MenuSizeInput.Name = "MenuSizeInput"
        Me.MenuSizeInput.Padding = New System.Windows.Forms.Padding(4, 2, 0, 2)
        Me.MenuSizeInput.Size = New System.Drawing.Size(856, 26)
        Me.MenuSizeInput.TabIndex = 12
        Me.MenuSizeInput.Text = "MenuStrip1"
        '
        'InputFileMenu
        '
        Me.InputFileMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemInputNew, Me.MenuItemInputOpen, Me.ToolStripSeparator9, Me.MenuItemInputSave, Me.MenuItemInputSaveAs, Me.ToolStripSeparator10, Me.MenuItemInputPrint, Me.MenuItemInputPrintPreview, Me.ToolStripSeparator16, Me.MenuItemFileHistoryInput, Me.ToolStripSeparator11, Me.MenuItemInputExit})
        Me.InputFileMenu.ImageTransparentColor = System.Drawing.SystemColors.ActiveBorder
        Me.InputFileMenu.Name = "InputFileMenu"
        Me.InputFileMenu.Size = New System.Drawing.Size(109, 22)
        Me.InputFileMenu.Text = "入力ファイル(&F)"
        '
        'MenuItemInputNew
        '
        Me.MenuItemInputNew.Image = CType(resources.GetObject("MenuItemInputNew.Image"), System.Drawing.Image)
        Me.MenuItemInputNew.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemInputNew.Name = "MenuItemInputNew"
        Me.MenuItemInputNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuItemInputNew.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputNew.Text = "新規作成(&N)"
        '
        'MenuItemInputOpen
        '
        Me.MenuItemInputOpen.Image = CType(resources.GetObject("MenuItemInputOpen.Image"), System.Drawing.Image)
        Me.MenuItemInputOpen.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemInputOpen.Name = "MenuItemInputOpen"
        Me.MenuItemInputOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.MenuItemInputOpen.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputOpen.Text = "開く(&O)..."
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemInputSave
        '
        Me.MenuItemInputSave.Image = CType(resources.GetObject("MenuItemInputSave.Image"), System.Drawing.Image)
        Me.MenuItemInputSave.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemInputSave.Name = "MenuItemInputSave"
        Me.MenuItemInputSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItemInputSave.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputSave.Text = "保存(&S)"
        '
        'MenuItemInputSaveAs
        '
        Me.MenuItemInputSaveAs.Name = "MenuItemInputSaveAs"
        Me.MenuItemInputSaveAs.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputSaveAs.Text = "名前を付けて保存(&A)..."
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemInputPrint
        '
        Me.MenuItemInputPrint.Image = CType(resources.GetObject("MenuItemInputPrint.Image"), System.Drawing.Image)
        Me.MenuItemInputPrint.ImageTransparentColor = System.Drawing.Color.Black
        Me.MenuItemInputPrint.Name = "MenuItemInputPrint"
        Me.MenuItemInputPrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItemInputPrint.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputPrint.Text = "入力データ印刷(&P)"
        '
        'MenuItemInputPrintPreview
        '
        Me.MenuItemInputPrintPreview.Name = "MenuItemInputPrintPreview"
        Me.MenuItemInputPrintPreview.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputPrintPreview.Text = "入力データ印刷プレビュー(&V)"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemFileHistoryInput
        '
        Me.MenuItemFileHistoryInput.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemFileHistoryInputNone})
        Me.MenuItemFileHistoryInput.Name = "MenuItemFileHistoryInput"
        Me.MenuItemFileHistoryInput.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemFileHistoryInput.Text = "最近使ったファイル"
        '
        'MenuItemFileHistoryInputNone
        '
        Me.MenuItemFileHistoryInputNone.Enabled = False
        Me.MenuItemFileHistoryInputNone.Name = "MenuItemFileHistoryInputNone"
        Me.MenuItemFileHistoryInputNone.Size = New System.Drawing.Size(100, 22)
        Me.MenuItemFileHistoryInputNone.Text = "なし"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItemInputExit
        '
        Me.MenuItemInputExit.Name = "MenuItemInputExit"
        Me.MenuItemInputExit.Size = New System.Drawing.Size(238, 22)
        Me.MenuItemInputExit.Text = "メインバー(&X)"
        '
        'InputMenu
        '
        Me.InputMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemInputMageSize, Me.MenuItemInputBase})
        Me.InputMenu.Name = "InputMenu"
        Me.InputMenu.Size = New System.Drawing.Size(63, 22)
        Me.InputMenu.Text = "入力(&D)"
        '
        'MenuItemInputMageSize
        '
        Me.MenuItemInputMageSize.Name = "MenuItemInputMageSize"
        Me.MenuItemInputMageSize.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemInputMageSize.Text = "曲げ加工寸法(&L)..."
        '
        'MenuItemInputBase
        '
        Me.MenuItemInputBase.Image = CType(resources.GetObject("MenuItemInputBase.Image"), System.Drawing.Image)
        Me.MenuItemInputBase.Name = "MenuItemInputBase"
        Me.MenuItemInputBase.Size = New System.Drawing.Size(190, 22)
        Me.MenuItemInputBase.Text = "基本データ入力(&B)..."
        '
        'InputHelpMenu
        '
        Me.InputHelpMenu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemInputContents, Me.ToolStripSeparator21, Me.MenuItemInputManual, Me.MenuItemInputDorbebexWeb, Me.ToolStripSeparator12, Me.MenuItemInputAbout})
        Me.InputHelpMenu.Name = "InputHelpMenu"
        Me.InputHelpMenu.Size = New System.Drawing.Size(75, 22)
        Me.InputHelpMenu.Text = "ヘルプ(&H)"
        '
        'MenuItemInputContents
        '
        Me.MenuItemInputContents.Name = "MenuItemInputContents"
        Me.MenuItemInputContents.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.MenuItemInputContents.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemInputContents.Text = "目次(&C)..."
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(232, 6)
        '
        'MenuItemInputManual
        '
        Me.MenuItemInputManual.Name = "MenuItemInputManual"
        Me.MenuItemInputManual.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemInputManual.Text = "マニュアル(&M)"
        '
        'MenuItemInputDorbebexWeb
        '
        Me.MenuItemInputDorbebexWeb.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemInputWebHistory, Me.MenuItemInputWebFAQ, Me.MenuItemInputWebDownload, Me.ToolStripSeparator24, Me.MenuItemInputWebHomepage})
        Me.MenuItemInputDorbebexWeb.Name = "MenuItemInputDorbebexWeb"
        Me.MenuItemInputDorbebexWeb.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemInputDorbebexWeb.Text = "綜合システム Webページ(&W)"
        '
        'MenuItemInputWebHistory
        '
        Me.MenuItemInputWebHistory.Name = "MenuItemInputWebHistory"
        Me.MenuItemInputWebHistory.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemInputWebHistory.Text = "プログラム修正履歴(&R)"
        '
        'MenuItemInputWebFAQ
        '
        Me.MenuItemInputWebFAQ.Name = "MenuItemInputWebFAQ"
        Me.MenuItemInputWebFAQ.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemInputWebFAQ.Text = "FAQ(&F)"
        '
        'MenuItemInputWebDownload
        '
        Me.MenuItemInputWebDownload.Name = "MenuItemInputWebDownload"
        Me.MenuItemInputWebDownload.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemInputWebDownload.Text = "修正プログラムダウンロードコーナー(&D)"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(296, 6)
        '
        'MenuItemInputWebHomepage
        '
        Me.MenuItemInputWebHomepage.Name = "MenuItemInputWebHomepage"
        Me.MenuItemInputWebHomepage.Size = New System.Drawing.Size(299, 22)
        Me.MenuItemInputWebHomepage.Text = "ホームページ(&H)"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(232, 6)
        '
        'MenuItemInputAbout
        '
        Me.MenuItemInputAbout.Name = "MenuItemInputAbout"
        Me.MenuItemInputAbout.Size = New System.Drawing.Size(235, 22)
        Me.MenuItemInputAbout.Text = "バージョン情報(&A)..."
        '
        'MDIMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(856, 599)
        Me.Controls.Add(Me.DockPanel)
        Me.Controls.Add(Me.ToolStrip)
        Me.Controls.Add(Me.MenuMain)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.MenuSizeInput)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuMain
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "MDIMain"
        Me.Text = "DRAFT-MAN"
        Me.MenuMain.ResumeLayout(False)
        Me.MenuMain.PerformLayout()
        Me.ToolStrip.ResumeLayout(False)
        Me.ToolStrip.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.MenuSizeInput.ResumeLayout(False)
        Me.MenuSizeInput.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuItemContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemLaySet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarHelp As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents StatusLabelMain As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolBarPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolBarOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrintSetup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuMain As System.Windows.Forms.MenuStrip
    Friend WithEvents EditMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemUndo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ViewMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusBarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DockPanel As WeifenLuo.WinFormsUI.Docking.DockPanel
    Friend WithEvents MainToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusLabelX As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents StatusLabelY As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents MenuSizeInput As System.Windows.Forms.MenuStrip
    Friend WithEvents InputFileMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputSaveAs As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputPrintPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputExit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemRedo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInitReturn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBaseLine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSizeInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemUtility As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputMageSize As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputBase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InputHelpMenu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputContents As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputAbout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btUndo As System.Windows.Forms.ToolStripButton
    Friend WithEvents btRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemTekkinEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileConv As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator15 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemFileHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileHistoryNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator16 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemFileHistoryInput As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemFileHistoryInputNone As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator17 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolBarPulloutEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolBarDimensionEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator18 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPulloutEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDimensionEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents btZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator19 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemZoomOut As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemZoomIn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator22 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator21 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputManual As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDorbebexWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemWebHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemWebFAQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemWebDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator23 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemWebHomepage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputDorbebexWeb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputWebHistory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputWebFAQ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemInputWebDownload As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemInputWebHomepage As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMainBar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem3DView As System.Windows.Forms.ToolStripMenuItem

End Class
