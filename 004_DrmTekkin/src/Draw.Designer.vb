<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Draw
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Draw))
        Me.CommandTool = New System.Windows.Forms.ToolStrip()
        Me.RetTool = New System.Windows.Forms.ToolStripButton()
        Me.DecideTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DrawLineTool = New System.Windows.Forms.ToolStripButton()
        Me.DrawCircleTool = New System.Windows.Forms.ToolStripButton()
        Me.DrawArcTool = New System.Windows.Forms.ToolStripButton()
        Me.DrawRoundTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ShowGridTool = New System.Windows.Forms.ToolStripButton()
        Me.SnapGridTool = New System.Windows.Forms.ToolStripButton()
        Me.SnapLineTool = New System.Windows.Forms.ToolStripButton()
        Me.SnapXYTool = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenTool = New System.Windows.Forms.ToolStripButton()
        Me.SaveTool = New System.Windows.Forms.ToolStripButton()
        Me.StatusBasePanel = New System.Windows.Forms.Panel()
        Me.Status1Text = New System.Windows.Forms.TextBox()
        Me.Status2Text = New System.Windows.Forms.TextBox()
        Me.CountText = New System.Windows.Forms.TextBox()
        Me.CountLabel = New System.Windows.Forms.Label()
        Me.YPosText = New System.Windows.Forms.TextBox()
        Me.YPosLabel = New System.Windows.Forms.Label()
        Me.XPosText = New System.Windows.Forms.TextBox()
        Me.XPosLabel = New System.Windows.Forms.Label()
        Me.DrawAreaPicture = New System.Windows.Forms.PictureBox()
        Me.CommandTool.SuspendLayout()
        Me.StatusBasePanel.SuspendLayout()
        CType(Me.DrawAreaPicture, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CommandTool
        '
        Me.CommandTool.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.CommandTool.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RetTool, Me.DecideTool, Me.ToolStripSeparator1, Me.SelectTool, Me.ToolStripSeparator2, Me.DrawLineTool, Me.DrawCircleTool, Me.DrawArcTool, Me.DrawRoundTool, Me.ToolStripSeparator3, Me.ShowGridTool, Me.SnapGridTool, Me.SnapLineTool, Me.SnapXYTool, Me.ToolStripSeparator4, Me.OpenTool, Me.SaveTool})
        Me.CommandTool.Location = New System.Drawing.Point(0, 0)
        Me.CommandTool.Name = "CommandTool"
        Me.CommandTool.Size = New System.Drawing.Size(444, 25)
        Me.CommandTool.TabIndex = 0
        Me.CommandTool.Text = "ToolStrip1"
        '
        'RetTool
        '
        Me.RetTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.RetTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.RetTool.Image = CType(resources.GetObject("RetTool.Image"), System.Drawing.Image)
        Me.RetTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.RetTool.Name = "RetTool"
        Me.RetTool.Size = New System.Drawing.Size(36, 22)
        Me.RetTool.Text = "戻る"
        '
        'DecideTool
        '
        Me.DecideTool.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.DecideTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.DecideTool.Image = CType(resources.GetObject("DecideTool.Image"), System.Drawing.Image)
        Me.DecideTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DecideTool.Name = "DecideTool"
        Me.DecideTool.Size = New System.Drawing.Size(36, 22)
        Me.DecideTool.Text = "登録"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'SelectTool
        '
        Me.SelectTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SelectTool.Image = My.Resources.Resources.tekkin_draw_arrow
        Me.SelectTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SelectTool.Name = "SelectTool"
        Me.SelectTool.Size = New System.Drawing.Size(23, 22)
        Me.SelectTool.Text = "選択"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'DrawLineTool
        '
        Me.DrawLineTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrawLineTool.Image = My.Resources.Resources.tekkin_draw_line
        Me.DrawLineTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DrawLineTool.Name = "DrawLineTool"
        Me.DrawLineTool.Size = New System.Drawing.Size(23, 22)
        Me.DrawLineTool.Text = "線描画"
        '
        'DrawCircleTool
        '
        Me.DrawCircleTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrawCircleTool.Image = My.Resources.Resources.tekkin_draw_circle
        Me.DrawCircleTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DrawCircleTool.Name = "DrawCircleTool"
        Me.DrawCircleTool.Size = New System.Drawing.Size(23, 22)
        Me.DrawCircleTool.Text = "円描画"
        '
        'DrawArcTool
        '
        Me.DrawArcTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrawArcTool.Image = My.Resources.Resources.tekkin_draw_arc
        Me.DrawArcTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DrawArcTool.Name = "DrawArcTool"
        Me.DrawArcTool.Size = New System.Drawing.Size(23, 22)
        Me.DrawArcTool.Text = "円弧描画"
        '
        'DrawRoundTool
        '
        Me.DrawRoundTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.DrawRoundTool.Image = My.Resources.Resources.tekkin_draw_round
        Me.DrawRoundTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.DrawRoundTool.Name = "DrawRoundTool"
        Me.DrawRoundTool.Size = New System.Drawing.Size(23, 22)
        Me.DrawRoundTool.Text = "面取り"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'ShowGridTool
        '
        Me.ShowGridTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ShowGridTool.Image = My.Resources.Resources.tekkin_draw_show_grid
        Me.ShowGridTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ShowGridTool.Name = "ShowGridTool"
        Me.ShowGridTool.Size = New System.Drawing.Size(23, 22)
        Me.ShowGridTool.Text = "グリッド線表示"
        '
        'SnapGridTool
        '
        Me.SnapGridTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SnapGridTool.Image = My.Resources.Resources.tekkin_draw_snap_grid
        Me.SnapGridTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SnapGridTool.Name = "SnapGridTool"
        Me.SnapGridTool.Size = New System.Drawing.Size(23, 22)
        Me.SnapGridTool.Text = "グリッド線にスナップ"
        '
        'SnapLineTool
        '
        Me.SnapLineTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SnapLineTool.Image = My.Resources.Resources.tekkin_draw_snap_line
        Me.SnapLineTool.ImageTransparentColor = System.Drawing.Color.White
        Me.SnapLineTool.Name = "SnapLineTool"
        Me.SnapLineTool.Size = New System.Drawing.Size(23, 22)
        Me.SnapLineTool.Text = "線端にスナップ"
        '
        'SnapXYTool
        '
        Me.SnapXYTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SnapXYTool.Image = My.Resources.Resources.tekkin_draw_snap_xy
        Me.SnapXYTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SnapXYTool.Name = "SnapXYTool"
        Me.SnapXYTool.Size = New System.Drawing.Size(23, 22)
        Me.SnapXYTool.Text = "垂直・水平に限定"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'OpenTool
        '
        Me.OpenTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenTool.Image = My.Resources.Resources.tekkin_draw_open
        Me.OpenTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.OpenTool.Name = "OpenTool"
        Me.OpenTool.Size = New System.Drawing.Size(23, 22)
        Me.OpenTool.Text = "開く"
        '
        'SaveTool
        '
        Me.SaveTool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.SaveTool.Image = My.Resources.Resources.tekkin_draw_save
        Me.SaveTool.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.SaveTool.Name = "SaveTool"
        Me.SaveTool.Size = New System.Drawing.Size(23, 22)
        Me.SaveTool.Text = "保存"
        '
        'StatusBasePanel
        '
        Me.StatusBasePanel.Controls.Add(Me.Status1Text)
        Me.StatusBasePanel.Controls.Add(Me.Status2Text)
        Me.StatusBasePanel.Controls.Add(Me.CountText)
        Me.StatusBasePanel.Controls.Add(Me.CountLabel)
        Me.StatusBasePanel.Controls.Add(Me.YPosText)
        Me.StatusBasePanel.Controls.Add(Me.YPosLabel)
        Me.StatusBasePanel.Controls.Add(Me.XPosText)
        Me.StatusBasePanel.Controls.Add(Me.XPosLabel)
        Me.StatusBasePanel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.StatusBasePanel.Location = New System.Drawing.Point(0, 245)
        Me.StatusBasePanel.Name = "StatusBasePanel"
        Me.StatusBasePanel.Size = New System.Drawing.Size(444, 27)
        Me.StatusBasePanel.TabIndex = 2
        '
        'Status1Text
        '
        Me.Status1Text.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Status1Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Status1Text.Location = New System.Drawing.Point(149, 4)
        Me.Status1Text.Name = "Status1Text"
        Me.Status1Text.ReadOnly = True
        Me.Status1Text.Size = New System.Drawing.Size(225, 19)
        Me.Status1Text.TabIndex = 7
        Me.Status1Text.TabStop = False
        Me.Status1Text.Text = "描画データを指示 （削除は[DEL]キーを押す）"
        '
        'Status2Text
        '
        Me.Status2Text.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Status2Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Status2Text.Location = New System.Drawing.Point(376, 4)
        Me.Status2Text.Name = "Status2Text"
        Me.Status2Text.ReadOnly = True
        Me.Status2Text.Size = New System.Drawing.Size(65, 19)
        Me.Status2Text.TabIndex = 6
        Me.Status2Text.TabStop = False
        Me.Status2Text.Text = "直線(2)"
        '
        'CountText
        '
        Me.CountText.Cursor = System.Windows.Forms.Cursors.Default
        Me.CountText.Location = New System.Drawing.Point(123, 4)
        Me.CountText.Name = "CountText"
        Me.CountText.ReadOnly = True
        Me.CountText.Size = New System.Drawing.Size(20, 19)
        Me.CountText.TabIndex = 5
        Me.CountText.TabStop = False
        Me.CountText.Text = "99"
        Me.CountText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CountLabel
        '
        Me.CountLabel.AutoSize = True
        Me.CountLabel.Location = New System.Drawing.Point(100, 7)
        Me.CountLabel.Name = "CountLabel"
        Me.CountLabel.Size = New System.Drawing.Size(23, 12)
        Me.CountLabel.TabIndex = 4
        Me.CountLabel.Text = "残 :"
        '
        'YPosText
        '
        Me.YPosText.Cursor = System.Windows.Forms.Cursors.Default
        Me.YPosText.Location = New System.Drawing.Point(69, 4)
        Me.YPosText.Name = "YPosText"
        Me.YPosText.ReadOnly = True
        Me.YPosText.Size = New System.Drawing.Size(25, 19)
        Me.YPosText.TabIndex = 3
        Me.YPosText.TabStop = False
        Me.YPosText.Text = "999"
        Me.YPosText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'YPosLabel
        '
        Me.YPosLabel.AutoSize = True
        Me.YPosLabel.Location = New System.Drawing.Point(51, 7)
        Me.YPosLabel.Name = "YPosLabel"
        Me.YPosLabel.Size = New System.Drawing.Size(18, 12)
        Me.YPosLabel.TabIndex = 2
        Me.YPosLabel.Text = "Y :"
        '
        'XPosText
        '
        Me.XPosText.Cursor = System.Windows.Forms.Cursors.Default
        Me.XPosText.Location = New System.Drawing.Point(21, 4)
        Me.XPosText.Name = "XPosText"
        Me.XPosText.ReadOnly = True
        Me.XPosText.Size = New System.Drawing.Size(25, 19)
        Me.XPosText.TabIndex = 1
        Me.XPosText.TabStop = False
        Me.XPosText.Text = "999"
        Me.XPosText.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'XPosLabel
        '
        Me.XPosLabel.AutoSize = True
        Me.XPosLabel.Location = New System.Drawing.Point(3, 7)
        Me.XPosLabel.Name = "XPosLabel"
        Me.XPosLabel.Size = New System.Drawing.Size(18, 12)
        Me.XPosLabel.TabIndex = 0
        Me.XPosLabel.Text = "X :"
        '
        'DrawAreaPicture
        '
        Me.DrawAreaPicture.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.DrawAreaPicture.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DrawAreaPicture.Location = New System.Drawing.Point(2, 27)
        Me.DrawAreaPicture.Name = "DrawAreaPicture"
        Me.DrawAreaPicture.Size = New System.Drawing.Size(440, 220)
        Me.DrawAreaPicture.TabIndex = 3
        Me.DrawAreaPicture.TabStop = False
        '
        'Draw
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(444, 272)
        Me.Controls.Add(Me.DrawAreaPicture)
        Me.Controls.Add(Me.StatusBasePanel)
        Me.Controls.Add(Me.CommandTool)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Draw"
        Me.ShowInTaskbar = False
        Me.Text = "適用図編集"
        Me.TopMost = True
        Me.CommandTool.ResumeLayout(False)
        Me.CommandTool.PerformLayout()
        Me.StatusBasePanel.ResumeLayout(False)
        Me.StatusBasePanel.PerformLayout()
        CType(Me.DrawAreaPicture, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CommandTool As System.Windows.Forms.ToolStrip
    Friend WithEvents RetTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents DecideTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DrawLineTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrawCircleTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrawArcTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents DrawRoundTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ShowGridTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SnapGridTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SnapLineTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SnapXYTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents SaveTool As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusBasePanel As System.Windows.Forms.Panel
    Friend WithEvents Status1Text As System.Windows.Forms.TextBox
    Friend WithEvents Status2Text As System.Windows.Forms.TextBox
    Friend WithEvents CountText As System.Windows.Forms.TextBox
    Friend WithEvents CountLabel As System.Windows.Forms.Label
    Friend WithEvents YPosText As System.Windows.Forms.TextBox
    Friend WithEvents YPosLabel As System.Windows.Forms.Label
    Friend WithEvents XPosText As System.Windows.Forms.TextBox
    Friend WithEvents XPosLabel As System.Windows.Forms.Label
    Friend WithEvents DrawAreaPicture As System.Windows.Forms.PictureBox
End Class
