<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PrtPreview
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PrtPreview))
        Me.ToolBar1 = New System.Windows.Forms.ToolStrip
        Me.laPrinterName = New System.Windows.Forms.ToolStripLabel
        Me.txPrinterName = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.laPaperType = New System.Windows.Forms.ToolStripLabel
        Me.txPaperType = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.laPageWaku = New System.Windows.Forms.ToolStripLabel
        Me.cbPageWaku = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.btClose = New System.Windows.Forms.ToolStripButton
        Me.PreviewCtrl = New System.Windows.Forms.PrintPreviewControl
        Me.ToolBar2 = New System.Windows.Forms.ToolStrip
        Me.laPrintWH = New System.Windows.Forms.ToolStripLabel
        Me.txPrintW = New System.Windows.Forms.ToolStripTextBox
        Me.laMMx = New System.Windows.Forms.ToolStripLabel
        Me.txPrintH = New System.Windows.Forms.ToolStripTextBox
        Me.laMM = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btPrev = New System.Windows.Forms.ToolStripButton
        Me.txPage = New System.Windows.Forms.ToolStripTextBox
        Me.laPageMax = New System.Windows.Forms.ToolStripLabel
        Me.btNext = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btZoomOut = New System.Windows.Forms.ToolStripButton
        Me.btZoomIn = New System.Windows.Forms.ToolStripButton
        Me.cbZoom = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btPrinterSetting = New System.Windows.Forms.ToolStripButton
        Me.btPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolBar1.SuspendLayout()
        Me.ToolBar2.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolBar1
        '
        Me.ToolBar1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.laPrinterName, Me.txPrinterName, Me.ToolStripSeparator4, Me.laPaperType, Me.txPaperType, Me.ToolStripSeparator5, Me.laPageWaku, Me.cbPageWaku, Me.ToolStripSeparator6, Me.btClose})
        Me.ToolBar1.Location = New System.Drawing.Point(0, 0)
        Me.ToolBar1.Name = "ToolBar1"
        Me.ToolBar1.Size = New System.Drawing.Size(984, 26)
        Me.ToolBar1.TabIndex = 0
        Me.ToolBar1.Text = "ToolBar1"
        '
        'laPrinterName
        '
        Me.laPrinterName.Name = "laPrinterName"
        Me.laPrinterName.Size = New System.Drawing.Size(80, 23)
        Me.laPrinterName.Text = "プリンタ名："
        '
        'txPrinterName
        '
        Me.txPrinterName.AutoSize = False
        Me.txPrinterName.Name = "txPrinterName"
        Me.txPrinterName.ReadOnly = True
        Me.txPrinterName.Size = New System.Drawing.Size(200, 25)
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 26)
        '
        'laPaperType
        '
        Me.laPaperType.Name = "laPaperType"
        Me.laPaperType.Size = New System.Drawing.Size(44, 23)
        Me.laPaperType.Text = "用紙："
        '
        'txPaperType
        '
        Me.txPaperType.AutoSize = False
        Me.txPaperType.Name = "txPaperType"
        Me.txPaperType.ReadOnly = True
        Me.txPaperType.Size = New System.Drawing.Size(80, 25)
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 26)
        '
        'laPageWaku
        '
        Me.laPageWaku.Name = "laPageWaku"
        Me.laPageWaku.Size = New System.Drawing.Size(68, 23)
        Me.laPageWaku.Text = "用紙内枠線"
        '
        'cbPageWaku
        '
        Me.cbPageWaku.AutoSize = False
        Me.cbPageWaku.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbPageWaku.Items.AddRange(New Object() {"有", "無"})
        Me.cbPageWaku.Name = "cbPageWaku"
        Me.cbPageWaku.Size = New System.Drawing.Size(50, 26)
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 26)
        '
        'btClose
        '
        Me.btClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(60, 23)
        Me.btClose.Text = "　終了　"
        '
        'PreviewCtrl
        '
        Me.PreviewCtrl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviewCtrl.Location = New System.Drawing.Point(0, 53)
        Me.PreviewCtrl.Name = "PreviewCtrl"
        Me.PreviewCtrl.Size = New System.Drawing.Size(984, 559)
        Me.PreviewCtrl.TabIndex = 1
        '
        'ToolBar2
        '
        Me.ToolBar2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.laPrintWH, Me.txPrintW, Me.laMMx, Me.txPrintH, Me.laMM, Me.ToolStripSeparator1, Me.btPrev, Me.txPage, Me.laPageMax, Me.btNext, Me.ToolStripSeparator2, Me.btZoomIn, Me.btZoomOut, Me.cbZoom, Me.ToolStripSeparator3, Me.btPrinterSetting, Me.btPrint})
        Me.ToolBar2.Location = New System.Drawing.Point(0, 26)
        Me.ToolBar2.Name = "ToolBar2"
        Me.ToolBar2.Size = New System.Drawing.Size(984, 26)
        Me.ToolBar2.TabIndex = 2
        Me.ToolBar2.Text = "ToolBar2"
        '
        'laPrintWH
        '
        Me.laPrintWH.Name = "laPrintWH"
        Me.laPrintWH.Size = New System.Drawing.Size(68, 23)
        Me.laPrintWH.Text = "印刷領域："
        '
        'txPrintW
        '
        Me.txPrintW.AutoSize = False
        Me.txPrintW.Name = "txPrintW"
        Me.txPrintW.ReadOnly = True
        Me.txPrintW.Size = New System.Drawing.Size(40, 25)
        Me.txPrintW.Text = "9999"
        Me.txPrintW.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laMMx
        '
        Me.laMMx.Name = "laMMx"
        Me.laMMx.Size = New System.Drawing.Size(42, 23)
        Me.laMMx.Text = "mm×"
        '
        'txPrintH
        '
        Me.txPrintH.AutoSize = False
        Me.txPrintH.Name = "txPrintH"
        Me.txPrintH.ReadOnly = True
        Me.txPrintH.Size = New System.Drawing.Size(40, 25)
        Me.txPrintH.Text = "9999"
        Me.txPrintH.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'laMM
        '
        Me.laMM.Name = "laMM"
        Me.laMM.Size = New System.Drawing.Size(32, 23)
        Me.laMM.Text = "mm"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 26)
        '
        'btPrev
        '
        Me.btPrev.Image = CType(resources.GetObject("btPrev.Image"), System.Drawing.Image)
        Me.btPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrev.Name = "btPrev"
        Me.btPrev.Size = New System.Drawing.Size(76, 23)
        Me.btPrev.Text = "前ページ"
        '
        'txPage
        '
        Me.txPage.AutoSize = False
        Me.txPage.Name = "txPage"
        Me.txPage.Size = New System.Drawing.Size(30, 25)
        Me.txPage.Text = "99"
        '
        'laPageMax
        '
        Me.laPageMax.Name = "laPageMax"
        Me.laPageMax.Size = New System.Drawing.Size(27, 23)
        Me.laPageMax.Text = "/36"
        '
        'btNext
        '
        Me.btNext.Image = CType(resources.GetObject("btNext.Image"), System.Drawing.Image)
        Me.btNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btNext.Name = "btNext"
        Me.btNext.Size = New System.Drawing.Size(76, 23)
        Me.btNext.Text = "次ページ"
        Me.btNext.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 26)
        '
        'btZoomOut
        '
        Me.btZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomOut.Image = CType(resources.GetObject("btZoomOut.Image"), System.Drawing.Image)
        Me.btZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomOut.Name = "btZoomOut"
        Me.btZoomOut.Size = New System.Drawing.Size(23, 23)
        Me.btZoomOut.Text = "縮小"
        '
        'btZoomIn
        '
        Me.btZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btZoomIn.Image = CType(resources.GetObject("btZoomIn.Image"), System.Drawing.Image)
        Me.btZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btZoomIn.Name = "btZoomIn"
        Me.btZoomIn.Size = New System.Drawing.Size(23, 23)
        Me.btZoomIn.Text = "拡大"
        '
        'cbZoom
        '
        Me.cbZoom.AutoSize = False
        Me.cbZoom.Items.AddRange(New Object() {"50", "75", "100", "125", "150", "200", "300", "400", "500"})
        Me.cbZoom.Name = "cbZoom"
        Me.cbZoom.Size = New System.Drawing.Size(50, 26)
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 26)
        '
        'btPrinterSetting
        '
        Me.btPrinterSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrinterSetting.Image = CType(resources.GetObject("btPrinterSetting.Image"), System.Drawing.Image)
        Me.btPrinterSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrinterSetting.Name = "btPrinterSetting"
        Me.btPrinterSetting.Size = New System.Drawing.Size(23, 23)
        Me.btPrinterSetting.Text = "印刷設定"
        '
        'btPrint
        '
        Me.btPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(23, 23)
        Me.btPrint.Text = "印刷"
        '
        'PrtPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 612)
        Me.Controls.Add(Me.ToolBar2)
        Me.Controls.Add(Me.PreviewCtrl)
        Me.Controls.Add(Me.ToolBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PrtPreview"
        Me.Text = "印刷プレビュー"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolBar1.ResumeLayout(False)
        Me.ToolBar1.PerformLayout()
        Me.ToolBar2.ResumeLayout(False)
        Me.ToolBar2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolBar1 As System.Windows.Forms.ToolStrip
    Friend WithEvents laPrinterName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPrinterName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents laPageWaku As System.Windows.Forms.ToolStripLabel
    Friend WithEvents PreviewCtrl As System.Windows.Forms.PrintPreviewControl
    Friend WithEvents ToolBar2 As System.Windows.Forms.ToolStrip
    Friend WithEvents laPrintWH As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPrintW As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents laMMx As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPrintH As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents laMM As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents txPage As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents laPageMax As System.Windows.Forms.ToolStripLabel
    Friend WithEvents btZoomIn As System.Windows.Forms.ToolStripButton
    Friend WithEvents btZoomOut As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbZoom As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btPrinterSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents cbPageWaku As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents laPaperType As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPaperType As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btClose As System.Windows.Forms.ToolStripButton
End Class
