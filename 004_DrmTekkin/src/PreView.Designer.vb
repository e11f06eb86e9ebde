<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PreView
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PreView))
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.laPrinterName = New System.Windows.Forms.ToolStripLabel()
        Me.txPrinterName = New System.Windows.Forms.ToolStripTextBox()
        Me.laPaperType = New System.Windows.Forms.ToolStripLabel()
        Me.txPaperType = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btPrint = New System.Windows.Forms.ToolStripButton()
        Me.btPrintSetting = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btClose = New System.Windows.Forms.ToolStripButton()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(0, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(830, 705)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.laPrinterName, Me.txPrinterName, Me.laPaperType, Me.txPaperType, Me.ToolStripSeparator2, Me.btPrint, Me.btPrintSetting, Me.ToolStripSeparator1, Me.btClose})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(830, 25)
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'laPrinterName
        '
        Me.laPrinterName.Name = "laPrinterName"
        Me.laPrinterName.Size = New System.Drawing.Size(80, 22)
        Me.laPrinterName.Text = "プリンタ名："
        '
        'txPrinterName
        '
        Me.txPrinterName.Name = "txPrinterName"
        Me.txPrinterName.Size = New System.Drawing.Size(140, 25)
        '
        'laPaperType
        '
        Me.laPaperType.Name = "laPaperType"
        Me.laPaperType.Size = New System.Drawing.Size(44, 22)
        Me.laPaperType.Text = "用紙："
        '
        'txPaperType
        '
        Me.txPaperType.Name = "txPaperType"
        Me.txPaperType.Size = New System.Drawing.Size(100, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btPrint
        '
        Me.btPrint.Image = CType(resources.GetObject("btPrint.Image"), System.Drawing.Image)
        Me.btPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrint.Name = "btPrint"
        Me.btPrint.Size = New System.Drawing.Size(52, 22)
        Me.btPrint.Text = "印刷"
        '
        'btPrintSetting
        '
        Me.btPrintSetting.Image = CType(resources.GetObject("btPrintSetting.Image"), System.Drawing.Image)
        Me.btPrintSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btPrintSetting.Name = "btPrintSetting"
        Me.btPrintSetting.Size = New System.Drawing.Size(76, 22)
        Me.btPrintSetting.Text = "印刷設定"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btClose
        '
        Me.btClose.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btClose.Image = CType(resources.GetObject("btClose.Image"), System.Drawing.Image)
        Me.btClose.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btClose.Name = "btClose"
        Me.btClose.Size = New System.Drawing.Size(36, 22)
        Me.btClose.Text = "終了"
        '
        'PreView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(830, 733)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PreView"
        Me.Text = "プレビュー"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btPrintSetting As System.Windows.Forms.ToolStripButton
    Friend WithEvents btClose As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents laPrinterName As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPrinterName As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents laPaperType As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txPaperType As System.Windows.Forms.ToolStripTextBox
End Class
