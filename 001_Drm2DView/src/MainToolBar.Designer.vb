<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainToolBar
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainToolBar))
        Me.gbMain = New System.Windows.Forms.GroupBox()
        Me.btTekkinEdit = New System.Windows.Forms.Button()
        Me.btFileConv = New System.Windows.Forms.Button()
        Me.btMainBar = New System.Windows.Forms.Button()
        Me.btUtility = New System.Windows.Forms.Button()
        Me.btExit = New System.Windows.Forms.Button()
        Me.btSizeInput = New System.Windows.Forms.Button()
        Me.bt3DView = New System.Windows.Forms.Button()
        Me.MainTab = New System.Windows.Forms.TabControl()
        Me.MainTabKouzou = New System.Windows.Forms.TabPage()
        Me.btKouzouDrw = New System.Windows.Forms.Button()
        Me.laKouzouChk = New System.Windows.Forms.Label()
        Me.gbDynBtKouzou = New System.Windows.Forms.GroupBox()
        Me.txKouzouExp = New System.Windows.Forms.TextBox()
        Me.MainTabHaikin = New System.Windows.Forms.TabPage()
        Me.btHaikinDrw = New System.Windows.Forms.Button()
        Me.laHaikinChk = New System.Windows.Forms.Label()
        Me.gbDynBtHaikin = New System.Windows.Forms.GroupBox()
        Me.txHaikinExp = New System.Windows.Forms.TextBox()
        Me.btSizeCancel = New System.Windows.Forms.Button()
        Me.txExplan = New System.Windows.Forms.TextBox()
        Me.gbMoveInfo = New System.Windows.Forms.GroupBox()
        Me.nmInvalY = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.nmInvalX = New GrapeCity.Win.Editors.GcNumber(Me.components)
        Me.btPrint = New System.Windows.Forms.Button()
        Me.btUndo = New System.Windows.Forms.Button()
        Me.btBaseLine = New System.Windows.Forms.Button()
        Me.btInitReturn = New System.Windows.Forms.Button()
        Me.btRedo = New System.Windows.Forms.Button()
        Me.laInvalY = New System.Windows.Forms.Label()
        Me.laInvalX = New System.Windows.Forms.Label()
        Me.laArrowMove = New System.Windows.Forms.Label()
        Me.txObjPointY = New System.Windows.Forms.TextBox()
        Me.laObjPointY = New System.Windows.Forms.Label()
        Me.txObjPointX = New System.Windows.Forms.TextBox()
        Me.laObjPointX = New System.Windows.Forms.Label()
        Me.laObjPoint = New System.Windows.Forms.Label()
        Me.txObjName = New System.Windows.Forms.TextBox()
        Me.laObjName = New System.Windows.Forms.Label()
        Me.txObjNum = New System.Windows.Forms.TextBox()
        Me.laObjNum = New System.Windows.Forms.Label()
        Me.txPage = New System.Windows.Forms.TextBox()
        Me.laPage = New System.Windows.Forms.Label()
        Me.gbMain.SuspendLayout()
        Me.MainTab.SuspendLayout()
        Me.MainTabKouzou.SuspendLayout()
        Me.MainTabHaikin.SuspendLayout()
        Me.gbMoveInfo.SuspendLayout()
        CType(Me.nmInvalY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nmInvalX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbMain
        '
        Me.gbMain.Controls.Add(Me.btTekkinEdit)
        Me.gbMain.Controls.Add(Me.btFileConv)
        Me.gbMain.Controls.Add(Me.btMainBar)
        Me.gbMain.Controls.Add(Me.btUtility)
        Me.gbMain.Controls.Add(Me.btExit)
        Me.gbMain.Controls.Add(Me.btSizeInput)
        Me.gbMain.Controls.Add(Me.bt3DView)
        Me.gbMain.Location = New System.Drawing.Point(8, 11)
        Me.gbMain.Margin = New System.Windows.Forms.Padding(2)
        Me.gbMain.Name = "gbMain"
        Me.gbMain.Padding = New System.Windows.Forms.Padding(2)
        Me.gbMain.Size = New System.Drawing.Size(123, 143)
        Me.gbMain.TabIndex = 0
        Me.gbMain.TabStop = False
        Me.gbMain.Text = "メインバー"
        '
        'btTekkinEdit
        '
        Me.btTekkinEdit.Image = CType(resources.GetObject("btTekkinEdit.Image"), System.Drawing.Image)
        Me.btTekkinEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btTekkinEdit.Location = New System.Drawing.Point(27, 20)
        Me.btTekkinEdit.Margin = New System.Windows.Forms.Padding(2)
        Me.btTekkinEdit.Name = "btTekkinEdit"
        Me.btTekkinEdit.Size = New System.Drawing.Size(92, 23)
        Me.btTekkinEdit.TabIndex = 5
        Me.btTekkinEdit.Text = "鉄筋表編集"
        Me.btTekkinEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btTekkinEdit.UseVisualStyleBackColor = True
        '
        'btFileConv
        '
        Me.btFileConv.Location = New System.Drawing.Point(27, 47)
        Me.btFileConv.Margin = New System.Windows.Forms.Padding(2)
        Me.btFileConv.Name = "btFileConv"
        Me.btFileConv.Size = New System.Drawing.Size(92, 23)
        Me.btFileConv.TabIndex = 3
        Me.btFileConv.Text = "ﾌｧｲﾙｺﾝﾊﾞｰﾄ"
        Me.btFileConv.UseVisualStyleBackColor = True
        '
        'btMainBar
        '
        Me.btMainBar.Location = New System.Drawing.Point(27, 74)
        Me.btMainBar.Margin = New System.Windows.Forms.Padding(2)
        Me.btMainBar.Name = "btMainBar"
        Me.btMainBar.Size = New System.Drawing.Size(92, 23)
        Me.btMainBar.TabIndex = 4
        Me.btMainBar.Text = "メインバー"
        Me.btMainBar.UseVisualStyleBackColor = True
        '
        'btUtility
        '
        Me.btUtility.Location = New System.Drawing.Point(15, 43)
        Me.btUtility.Margin = New System.Windows.Forms.Padding(2)
        Me.btUtility.Name = "btUtility"
        Me.btUtility.Size = New System.Drawing.Size(92, 23)
        Me.btUtility.TabIndex = 1
        Me.btUtility.Text = "ユーティリティ"
        Me.btUtility.UseVisualStyleBackColor = True
        '
        'btExit
        '
        Me.btExit.Location = New System.Drawing.Point(15, 112)
        Me.btExit.Margin = New System.Windows.Forms.Padding(2)
        Me.btExit.Name = "btExit"
        Me.btExit.Size = New System.Drawing.Size(92, 23)
        Me.btExit.TabIndex = 2
        Me.btExit.Text = "終了"
        Me.btExit.UseVisualStyleBackColor = True
        '
        'btSizeInput
        '
        Me.btSizeInput.Image = CType(resources.GetObject("btSizeInput.Image"), System.Drawing.Image)
        Me.btSizeInput.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btSizeInput.Location = New System.Drawing.Point(15, 16)
        Me.btSizeInput.Margin = New System.Windows.Forms.Padding(2)
        Me.btSizeInput.Name = "btSizeInput"
        Me.btSizeInput.Size = New System.Drawing.Size(92, 23)
        Me.btSizeInput.TabIndex = 0
        Me.btSizeInput.Text = "寸法入力"
        Me.btSizeInput.UseVisualStyleBackColor = True
        '
        'bt3DView
        '
        Me.bt3DView.Location = New System.Drawing.Point(15, 70)
        Me.bt3DView.Margin = New System.Windows.Forms.Padding(2)
        Me.bt3DView.Name = "bt3DView"
        Me.bt3DView.Size = New System.Drawing.Size(92, 23)
        Me.bt3DView.TabIndex = 6
        Me.bt3DView.Text = "3D配筋図"
        Me.bt3DView.UseVisualStyleBackColor = True
        '
        'MainTab
        '
        Me.MainTab.Controls.Add(Me.MainTabKouzou)
        Me.MainTab.Controls.Add(Me.MainTabHaikin)
        Me.MainTab.Location = New System.Drawing.Point(8, 507)
        Me.MainTab.Margin = New System.Windows.Forms.Padding(2)
        Me.MainTab.Name = "MainTab"
        Me.MainTab.SelectedIndex = 0
        Me.MainTab.Size = New System.Drawing.Size(123, 116)
        Me.MainTab.TabIndex = 1
        '
        'MainTabKouzou
        '
        Me.MainTabKouzou.BackColor = System.Drawing.Color.Transparent
        Me.MainTabKouzou.Controls.Add(Me.btKouzouDrw)
        Me.MainTabKouzou.Controls.Add(Me.laKouzouChk)
        Me.MainTabKouzou.Controls.Add(Me.gbDynBtKouzou)
        Me.MainTabKouzou.Controls.Add(Me.txKouzouExp)
        Me.MainTabKouzou.Location = New System.Drawing.Point(4, 22)
        Me.MainTabKouzou.Margin = New System.Windows.Forms.Padding(2)
        Me.MainTabKouzou.Name = "MainTabKouzou"
        Me.MainTabKouzou.Padding = New System.Windows.Forms.Padding(2)
        Me.MainTabKouzou.Size = New System.Drawing.Size(115, 90)
        Me.MainTabKouzou.TabIndex = 0
        Me.MainTabKouzou.Text = "構造図"
        '
        'btKouzouDrw
        '
        Me.btKouzouDrw.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btKouzouDrw.Location = New System.Drawing.Point(15, 61)
        Me.btKouzouDrw.Margin = New System.Windows.Forms.Padding(2)
        Me.btKouzouDrw.Name = "btKouzouDrw"
        Me.btKouzouDrw.Size = New System.Drawing.Size(90, 23)
        Me.btKouzouDrw.TabIndex = 7
        Me.btKouzouDrw.Text = "構造図作図"
        Me.btKouzouDrw.UseVisualStyleBackColor = True
        '
        'laKouzouChk
        '
        Me.laKouzouChk.BackColor = System.Drawing.Color.Red
        Me.laKouzouChk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.laKouzouChk.Location = New System.Drawing.Point(8, 62)
        Me.laKouzouChk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laKouzouChk.Name = "laKouzouChk"
        Me.laKouzouChk.Size = New System.Drawing.Size(10, 20)
        Me.laKouzouChk.TabIndex = 6
        '
        'gbDynBtKouzou
        '
        Me.gbDynBtKouzou.Location = New System.Drawing.Point(4, 33)
        Me.gbDynBtKouzou.Margin = New System.Windows.Forms.Padding(2)
        Me.gbDynBtKouzou.Name = "gbDynBtKouzou"
        Me.gbDynBtKouzou.Padding = New System.Windows.Forms.Padding(2)
        Me.gbDynBtKouzou.Size = New System.Drawing.Size(107, 26)
        Me.gbDynBtKouzou.TabIndex = 5
        Me.gbDynBtKouzou.TabStop = False
        '
        'txKouzouExp
        '
        Me.txKouzouExp.BackColor = System.Drawing.Color.White
        Me.txKouzouExp.Location = New System.Drawing.Point(4, 5)
        Me.txKouzouExp.Margin = New System.Windows.Forms.Padding(2)
        Me.txKouzouExp.Multiline = True
        Me.txKouzouExp.Name = "txKouzouExp"
        Me.txKouzouExp.ReadOnly = True
        Me.txKouzouExp.Size = New System.Drawing.Size(107, 31)
        Me.txKouzouExp.TabIndex = 4
        Me.txKouzouExp.Text = "構造図配筋図" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "共通入力"
        '
        'MainTabHaikin
        '
        Me.MainTabHaikin.BackColor = System.Drawing.Color.Transparent
        Me.MainTabHaikin.Controls.Add(Me.btHaikinDrw)
        Me.MainTabHaikin.Controls.Add(Me.laHaikinChk)
        Me.MainTabHaikin.Controls.Add(Me.gbDynBtHaikin)
        Me.MainTabHaikin.Controls.Add(Me.txHaikinExp)
        Me.MainTabHaikin.Location = New System.Drawing.Point(4, 22)
        Me.MainTabHaikin.Margin = New System.Windows.Forms.Padding(2)
        Me.MainTabHaikin.Name = "MainTabHaikin"
        Me.MainTabHaikin.Padding = New System.Windows.Forms.Padding(2)
        Me.MainTabHaikin.Size = New System.Drawing.Size(115, 90)
        Me.MainTabHaikin.TabIndex = 1
        Me.MainTabHaikin.Text = "配筋図"
        '
        'btHaikinDrw
        '
        Me.btHaikinDrw.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btHaikinDrw.Location = New System.Drawing.Point(15, 61)
        Me.btHaikinDrw.Margin = New System.Windows.Forms.Padding(2)
        Me.btHaikinDrw.Name = "btHaikinDrw"
        Me.btHaikinDrw.Size = New System.Drawing.Size(90, 23)
        Me.btHaikinDrw.TabIndex = 8
        Me.btHaikinDrw.Text = "配筋図作図"
        Me.btHaikinDrw.UseVisualStyleBackColor = True
        '
        'laHaikinChk
        '
        Me.laHaikinChk.BackColor = System.Drawing.Color.Red
        Me.laHaikinChk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.laHaikinChk.Location = New System.Drawing.Point(8, 62)
        Me.laHaikinChk.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laHaikinChk.Name = "laHaikinChk"
        Me.laHaikinChk.Size = New System.Drawing.Size(10, 20)
        Me.laHaikinChk.TabIndex = 7
        '
        'gbDynBtHaikin
        '
        Me.gbDynBtHaikin.Location = New System.Drawing.Point(4, 33)
        Me.gbDynBtHaikin.Margin = New System.Windows.Forms.Padding(2)
        Me.gbDynBtHaikin.Name = "gbDynBtHaikin"
        Me.gbDynBtHaikin.Padding = New System.Windows.Forms.Padding(2)
        Me.gbDynBtHaikin.Size = New System.Drawing.Size(107, 26)
        Me.gbDynBtHaikin.TabIndex = 6
        Me.gbDynBtHaikin.TabStop = False
        '
        'txHaikinExp
        '
        Me.txHaikinExp.BackColor = System.Drawing.Color.White
        Me.txHaikinExp.Location = New System.Drawing.Point(4, 5)
        Me.txHaikinExp.Margin = New System.Windows.Forms.Padding(2)
        Me.txHaikinExp.Multiline = True
        Me.txHaikinExp.Name = "txHaikinExp"
        Me.txHaikinExp.ReadOnly = True
        Me.txHaikinExp.Size = New System.Drawing.Size(107, 31)
        Me.txHaikinExp.TabIndex = 5
        Me.txHaikinExp.Text = "配筋図入力"
        '
        'btSizeCancel
        '
        Me.btSizeCancel.Location = New System.Drawing.Point(24, 716)
        Me.btSizeCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btSizeCancel.Name = "btSizeCancel"
        Me.btSizeCancel.Size = New System.Drawing.Size(91, 23)
        Me.btSizeCancel.TabIndex = 1
        Me.btSizeCancel.Text = "メインバー"
        Me.btSizeCancel.UseVisualStyleBackColor = True
        '
        'txExplan
        '
        Me.txExplan.BackColor = System.Drawing.Color.White
        Me.txExplan.Location = New System.Drawing.Point(13, 627)
        Me.txExplan.Margin = New System.Windows.Forms.Padding(2)
        Me.txExplan.Multiline = True
        Me.txExplan.Name = "txExplan"
        Me.txExplan.ReadOnly = True
        Me.txExplan.Size = New System.Drawing.Size(110, 85)
        Me.txExplan.TabIndex = 2
        Me.txExplan.Text = "注）作図ボタンの赤ランプが青に変化すれば作図が行えます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "配筋図を作図させるときは、""構造図"""& _ 
    "から入力を行ってください。"
        '
        'gbMoveInfo
        '
        Me.gbMoveInfo.Controls.Add(Me.nmInvalY)
        Me.gbMoveInfo.Controls.Add(Me.nmInvalX)
        Me.gbMoveInfo.Controls.Add(Me.btPrint)
        Me.gbMoveInfo.Controls.Add(Me.btUndo)
        Me.gbMoveInfo.Controls.Add(Me.btBaseLine)
        Me.gbMoveInfo.Controls.Add(Me.btInitReturn)
        Me.gbMoveInfo.Controls.Add(Me.btRedo)
        Me.gbMoveInfo.Controls.Add(Me.laInvalY)
        Me.gbMoveInfo.Controls.Add(Me.laInvalX)
        Me.gbMoveInfo.Controls.Add(Me.laArrowMove)
        Me.gbMoveInfo.Controls.Add(Me.txObjPointY)
        Me.gbMoveInfo.Controls.Add(Me.laObjPointY)
        Me.gbMoveInfo.Controls.Add(Me.txObjPointX)
        Me.gbMoveInfo.Controls.Add(Me.laObjPointX)
        Me.gbMoveInfo.Controls.Add(Me.laObjPoint)
        Me.gbMoveInfo.Controls.Add(Me.txObjName)
        Me.gbMoveInfo.Controls.Add(Me.laObjName)
        Me.gbMoveInfo.Controls.Add(Me.txObjNum)
        Me.gbMoveInfo.Controls.Add(Me.laObjNum)
        Me.gbMoveInfo.Controls.Add(Me.txPage)
        Me.gbMoveInfo.Controls.Add(Me.laPage)
        Me.gbMoveInfo.Location = New System.Drawing.Point(8, 158)
        Me.gbMoveInfo.Margin = New System.Windows.Forms.Padding(2)
        Me.gbMoveInfo.Name = "gbMoveInfo"
        Me.gbMoveInfo.Padding = New System.Windows.Forms.Padding(2)
        Me.gbMoveInfo.Size = New System.Drawing.Size(123, 345)
        Me.gbMoveInfo.TabIndex = 3
        Me.gbMoveInfo.TabStop = False
        Me.gbMoveInfo.Text = "移動情報"
        '
        'nmInvalY
        '
        Me.nmInvalY.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.nmInvalY.DropDown.AllowDrop = False
        Me.nmInvalY.Fields.DecimalPart.MaxDigits = 0
        Me.nmInvalY.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.nmInvalY.Fields.IntegerPart.MaxDigits = 9
        Me.nmInvalY.Fields.IntegerPart.MinDigits = 1
        Me.nmInvalY.Location = New System.Drawing.Point(58, 182)
        Me.nmInvalY.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nmInvalY.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmInvalY.Name = "nmInvalY"
        Me.nmInvalY.Size = New System.Drawing.Size(49, 20)
        Me.nmInvalY.TabIndex = 24
        Me.nmInvalY.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'nmInvalX
        '
        Me.nmInvalX.ContentAlignment = System.Drawing.ContentAlignment.MiddleRight
        Me.nmInvalX.DropDown.AllowDrop = False
        Me.nmInvalX.Fields.DecimalPart.MaxDigits = 0
        Me.nmInvalX.Fields.IntegerPart.GroupSizes = New Integer() {0}
        Me.nmInvalX.Fields.IntegerPart.MaxDigits = 9
        Me.nmInvalX.Fields.IntegerPart.MinDigits = 1
        Me.nmInvalX.Location = New System.Drawing.Point(58, 162)
        Me.nmInvalX.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nmInvalX.MinValue = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nmInvalX.Name = "nmInvalX"
        Me.nmInvalX.Size = New System.Drawing.Size(49, 20)
        Me.nmInvalX.TabIndex = 23
        Me.nmInvalX.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'btPrint
        '
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btPrint.Location = New System.Drawing.Point(15, 315)
        Me.btPrint.Margin = New System.Windows.Forms.Padding(2)
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(92, 23)
        Me.btPrint.TabIndex = 20
        Me.btPrint.Text = "印刷"
        Me.btPrint.UseVisualStyleBackColor = True
        '
        'btUndo
        '
        Me.btUndo.Image = CType(resources.GetObject("btUndo.Image"), System.Drawing.Image)
        Me.btUndo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btUndo.Location = New System.Drawing.Point(15, 207)
        Me.btUndo.Margin = New System.Windows.Forms.Padding(2)
        Me.btUndo.Name = "btUndo"
        Me.btUndo.Size = New System.Drawing.Size(92, 23)
        Me.btUndo.TabIndex = 19
        Me.btUndo.Text = "元に戻す"
        Me.btUndo.UseVisualStyleBackColor = True
        '
        'btBaseLine
        '
        Me.btBaseLine.Location = New System.Drawing.Point(15, 288)
        Me.btBaseLine.Margin = New System.Windows.Forms.Padding(2)
        Me.btBaseLine.Name = "btBaseLine"
        Me.btBaseLine.Size = New System.Drawing.Size(92, 23)
        Me.btBaseLine.TabIndex = 18
        Me.btBaseLine.Text = "基準線"
        Me.btBaseLine.UseVisualStyleBackColor = True
        '
        'btInitReturn
        '
        Me.btInitReturn.Location = New System.Drawing.Point(15, 261)
        Me.btInitReturn.Margin = New System.Windows.Forms.Padding(2)
        Me.btInitReturn.Name = "btInitReturn"
        Me.btInitReturn.Size = New System.Drawing.Size(92, 23)
        Me.btInitReturn.TabIndex = 17
        Me.btInitReturn.Text = "初回復帰"
        Me.btInitReturn.UseVisualStyleBackColor = True
        '
        'btRedo
        '
        Me.btRedo.Image = CType(resources.GetObject("btRedo.Image"), System.Drawing.Image)
        Me.btRedo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btRedo.Location = New System.Drawing.Point(15, 234)
        Me.btRedo.Margin = New System.Windows.Forms.Padding(2)
        Me.btRedo.Name = "btRedo"
        Me.btRedo.Size = New System.Drawing.Size(92, 23)
        Me.btRedo.TabIndex = 16
        Me.btRedo.Text = "やり直し"
        Me.btRedo.UseVisualStyleBackColor = True
        '
        'laInvalY
        '
        Me.laInvalY.AutoSize = True
        Me.laInvalY.Location = New System.Drawing.Point(32, 186)
        Me.laInvalY.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laInvalY.Name = "laInvalY"
        Me.laInvalY.Size = New System.Drawing.Size(18, 12)
        Me.laInvalY.TabIndex = 14
        Me.laInvalY.Text = "Y："
        '
        'laInvalX
        '
        Me.laInvalX.AutoSize = True
        Me.laInvalX.Location = New System.Drawing.Point(32, 164)
        Me.laInvalX.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laInvalX.Name = "laInvalX"
        Me.laInvalX.Size = New System.Drawing.Size(18, 12)
        Me.laInvalX.TabIndex = 12
        Me.laInvalX.Text = "X："
        '
        'laArrowMove
        '
        Me.laArrowMove.AutoSize = True
        Me.laArrowMove.Location = New System.Drawing.Point(4, 147)
        Me.laArrowMove.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laArrowMove.Name = "laArrowMove"
        Me.laArrowMove.Size = New System.Drawing.Size(76, 12)
        Me.laArrowMove.TabIndex = 11
        Me.laArrowMove.Text = "OBJ移動間隔"
        '
        'txObjPointY
        '
        Me.txObjPointY.Location = New System.Drawing.Point(57, 127)
        Me.txObjPointY.Margin = New System.Windows.Forms.Padding(2)
        Me.txObjPointY.Name = "txObjPointY"
        Me.txObjPointY.ReadOnly = True
        Me.txObjPointY.Size = New System.Drawing.Size(50, 19)
        Me.txObjPointY.TabIndex = 10
        Me.txObjPointY.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laObjPointY
        '
        Me.laObjPointY.AutoSize = True
        Me.laObjPointY.Location = New System.Drawing.Point(32, 130)
        Me.laObjPointY.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laObjPointY.Name = "laObjPointY"
        Me.laObjPointY.Size = New System.Drawing.Size(18, 12)
        Me.laObjPointY.TabIndex = 9
        Me.laObjPointY.Text = "Y："
        '
        'txObjPointX
        '
        Me.txObjPointX.Location = New System.Drawing.Point(57, 106)
        Me.txObjPointX.Margin = New System.Windows.Forms.Padding(2)
        Me.txObjPointX.Name = "txObjPointX"
        Me.txObjPointX.ReadOnly = True
        Me.txObjPointX.Size = New System.Drawing.Size(50, 19)
        Me.txObjPointX.TabIndex = 8
        Me.txObjPointX.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laObjPointX
        '
        Me.laObjPointX.AutoSize = True
        Me.laObjPointX.Location = New System.Drawing.Point(32, 109)
        Me.laObjPointX.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laObjPointX.Name = "laObjPointX"
        Me.laObjPointX.Size = New System.Drawing.Size(18, 12)
        Me.laObjPointX.TabIndex = 7
        Me.laObjPointX.Text = "X："
        '
        'laObjPoint
        '
        Me.laObjPoint.AutoSize = True
        Me.laObjPoint.Location = New System.Drawing.Point(4, 92)
        Me.laObjPoint.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laObjPoint.Name = "laObjPoint"
        Me.laObjPoint.Size = New System.Drawing.Size(52, 12)
        Me.laObjPoint.TabIndex = 6
        Me.laObjPoint.Text = "OBJ原点"
        '
        'txObjName
        '
        Me.txObjName.Location = New System.Drawing.Point(4, 72)
        Me.txObjName.Margin = New System.Windows.Forms.Padding(2)
        Me.txObjName.Name = "txObjName"
        Me.txObjName.ReadOnly = True
        Me.txObjName.Size = New System.Drawing.Size(103, 19)
        Me.txObjName.TabIndex = 5
        '
        'laObjName
        '
        Me.laObjName.AutoSize = True
        Me.laObjName.Location = New System.Drawing.Point(4, 58)
        Me.laObjName.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laObjName.Name = "laObjName"
        Me.laObjName.Size = New System.Drawing.Size(46, 12)
        Me.laObjName.TabIndex = 4
        Me.laObjName.Text = "OBJ名："
        '
        'txObjNum
        '
        Me.txObjNum.Location = New System.Drawing.Point(63, 37)
        Me.txObjNum.Margin = New System.Windows.Forms.Padding(2)
        Me.txObjNum.Name = "txObjNum"
        Me.txObjNum.ReadOnly = True
        Me.txObjNum.Size = New System.Drawing.Size(44, 19)
        Me.txObjNum.TabIndex = 3
        Me.txObjNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laObjNum
        '
        Me.laObjNum.AutoSize = True
        Me.laObjNum.Location = New System.Drawing.Point(4, 40)
        Me.laObjNum.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laObjNum.Name = "laObjNum"
        Me.laObjNum.Size = New System.Drawing.Size(46, 12)
        Me.laObjNum.TabIndex = 2
        Me.laObjNum.Text = "OBJ数："
        '
        'txPage
        '
        Me.txPage.Location = New System.Drawing.Point(63, 16)
        Me.txPage.Margin = New System.Windows.Forms.Padding(2)
        Me.txPage.Name = "txPage"
        Me.txPage.ReadOnly = True
        Me.txPage.Size = New System.Drawing.Size(44, 19)
        Me.txPage.TabIndex = 1
        Me.txPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laPage
        '
        Me.laPage.AutoSize = True
        Me.laPage.Location = New System.Drawing.Point(9, 19)
        Me.laPage.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.laPage.Name = "laPage"
        Me.laPage.Size = New System.Drawing.Size(41, 12)
        Me.laPage.TabIndex = 0
        Me.laPage.Text = "ページ："
        '
        'MainToolBar
        '
        Me.AllowEndUserDocking = False
        Me.AutoHidePortion = 0.088R
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.ClientSize = New System.Drawing.Size(131, 748)
        Me.CloseButton = False
        Me.CloseButtonVisible = False
        Me.ControlBox = False
        Me.Controls.Add(Me.gbMoveInfo)
        Me.Controls.Add(Me.txExplan)
        Me.Controls.Add(Me.btSizeCancel)
        Me.Controls.Add(Me.MainTab)
        Me.Controls.Add(Me.gbMain)
        Me.DockAreas = WeifenLuo.WinFormsUI.Docking.DockAreas.DockLeft
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MainToolBar"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "メイン"
        Me.gbMain.ResumeLayout(False)
        Me.MainTab.ResumeLayout(False)
        Me.MainTabKouzou.ResumeLayout(False)
        Me.MainTabKouzou.PerformLayout()
        Me.MainTabHaikin.ResumeLayout(False)
        Me.MainTabHaikin.PerformLayout()
        Me.gbMoveInfo.ResumeLayout(False)
        Me.gbMoveInfo.PerformLayout()
        CType(Me.nmInvalY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nmInvalX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbMain As System.Windows.Forms.GroupBox
    Friend WithEvents btSizeInput As System.Windows.Forms.Button
    Friend WithEvents MainTab As System.Windows.Forms.TabControl
    Friend WithEvents MainTabKouzou As System.Windows.Forms.TabPage
    Friend WithEvents MainTabHaikin As System.Windows.Forms.TabPage
    Friend WithEvents btSizeCancel As System.Windows.Forms.Button
    Friend WithEvents txExplan As System.Windows.Forms.TextBox
    Friend WithEvents txKouzouExp As System.Windows.Forms.TextBox
    Friend WithEvents txHaikinExp As System.Windows.Forms.TextBox
    Friend WithEvents btExit As System.Windows.Forms.Button
    Friend WithEvents btUtility As System.Windows.Forms.Button
    Friend WithEvents gbMoveInfo As System.Windows.Forms.GroupBox
    Friend WithEvents txPage As System.Windows.Forms.TextBox
    Friend WithEvents laPage As System.Windows.Forms.Label
    Friend WithEvents txObjName As System.Windows.Forms.TextBox
    Friend WithEvents laObjName As System.Windows.Forms.Label
    Friend WithEvents txObjNum As System.Windows.Forms.TextBox
    Friend WithEvents laObjNum As System.Windows.Forms.Label
    Friend WithEvents txObjPointY As System.Windows.Forms.TextBox
    Friend WithEvents laObjPointY As System.Windows.Forms.Label
    Friend WithEvents txObjPointX As System.Windows.Forms.TextBox
    Friend WithEvents laObjPointX As System.Windows.Forms.Label
    Friend WithEvents laObjPoint As System.Windows.Forms.Label
    Friend WithEvents laArrowMove As System.Windows.Forms.Label
    Friend WithEvents laInvalY As System.Windows.Forms.Label
    Friend WithEvents laInvalX As System.Windows.Forms.Label
    Friend WithEvents btUndo As System.Windows.Forms.Button
    Friend WithEvents btBaseLine As System.Windows.Forms.Button
    Friend WithEvents btInitReturn As System.Windows.Forms.Button
    Friend WithEvents btRedo As System.Windows.Forms.Button
    Friend WithEvents btPrint As System.Windows.Forms.Button
    Friend WithEvents laKouzouChk As System.Windows.Forms.Label
    Friend WithEvents gbDynBtKouzou As System.Windows.Forms.GroupBox
    Friend WithEvents laHaikinChk As System.Windows.Forms.Label
    Friend WithEvents gbDynBtHaikin As System.Windows.Forms.GroupBox
    Friend WithEvents btKouzouDrw As System.Windows.Forms.Button
    Friend WithEvents btHaikinDrw As System.Windows.Forms.Button
    Friend WithEvents btTekkinEdit As System.Windows.Forms.Button
    Friend WithEvents btFileConv As System.Windows.Forms.Button
    Friend WithEvents btMainBar As Button
    Friend WithEvents nmInvalY As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents nmInvalX As GrapeCity.Win.Editors.GcNumber
    Friend WithEvents bt3DView As Button
End Class
