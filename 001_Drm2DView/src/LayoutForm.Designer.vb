<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LayoutForm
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
        Me.components = New System.ComponentModel.Container
        Me.PicturePage1 = New System.Windows.Forms.PictureBox
        Me.PicturePage2 = New System.Windows.Forms.PictureBox
        Me.PicturePage3 = New System.Windows.Forms.PictureBox
        Me.PicturePage4 = New System.Windows.Forms.PictureBox
        Me.PicturePage5 = New System.Windows.Forms.PictureBox
        Me.PicturePage7 = New System.Windows.Forms.PictureBox
        Me.PicturePage6 = New System.Windows.Forms.PictureBox
        Me.HScrollBar = New System.Windows.Forms.HScrollBar
        Me.Shape1 = New System.Windows.Forms.PictureBox
        Me.Shape2 = New System.Windows.Forms.PictureBox
        Me.Shape3 = New System.Windows.Forms.PictureBox
        Me.Shape4 = New System.Windows.Forms.PictureBox
        Me.Shape5 = New System.Windows.Forms.PictureBox
        Me.Shape6 = New System.Windows.Forms.PictureBox
        Me.Shape7 = New System.Windows.Forms.PictureBox
        Me.laPage1 = New System.Windows.Forms.Label
        Me.laPage2 = New System.Windows.Forms.Label
        Me.laPage3 = New System.Windows.Forms.Label
        Me.laPage4 = New System.Windows.Forms.Label
        Me.laPage5 = New System.Windows.Forms.Label
        Me.laPage6 = New System.Windows.Forms.Label
        Me.laPage7 = New System.Windows.Forms.Label
        Me.PopupMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemKeyMove = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMoveHorizon = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMoveVertical = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMoveCross = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemObjectPreview = New System.Windows.Forms.ToolStripMenuItem
        Me.BackgroundPanel = New System.Windows.Forms.Panel
        Me.Background = New System.Windows.Forms.PictureBox
        CType(Me.PicturePage1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicturePage6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Shape7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PopupMenu.SuspendLayout()
        Me.BackgroundPanel.SuspendLayout()
        CType(Me.Background, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicturePage1
        '
        Me.PicturePage1.BackColor = System.Drawing.Color.White
        Me.PicturePage1.Location = New System.Drawing.Point(3, 3)
        Me.PicturePage1.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage1.Name = "PicturePage1"
        Me.PicturePage1.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage1.TabIndex = 0
        Me.PicturePage1.TabStop = False
        '
        'PicturePage2
        '
        Me.PicturePage2.BackColor = System.Drawing.Color.White
        Me.PicturePage2.Location = New System.Drawing.Point(56, 3)
        Me.PicturePage2.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage2.Name = "PicturePage2"
        Me.PicturePage2.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage2.TabIndex = 1
        Me.PicturePage2.TabStop = False
        '
        'PicturePage3
        '
        Me.PicturePage3.BackColor = System.Drawing.Color.White
        Me.PicturePage3.Location = New System.Drawing.Point(110, 3)
        Me.PicturePage3.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage3.Name = "PicturePage3"
        Me.PicturePage3.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage3.TabIndex = 2
        Me.PicturePage3.TabStop = False
        '
        'PicturePage4
        '
        Me.PicturePage4.BackColor = System.Drawing.Color.White
        Me.PicturePage4.Location = New System.Drawing.Point(163, 3)
        Me.PicturePage4.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage4.Name = "PicturePage4"
        Me.PicturePage4.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage4.TabIndex = 3
        Me.PicturePage4.TabStop = False
        '
        'PicturePage5
        '
        Me.PicturePage5.BackColor = System.Drawing.Color.White
        Me.PicturePage5.Location = New System.Drawing.Point(216, 3)
        Me.PicturePage5.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage5.Name = "PicturePage5"
        Me.PicturePage5.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage5.TabIndex = 4
        Me.PicturePage5.TabStop = False
        '
        'PicturePage7
        '
        Me.PicturePage7.BackColor = System.Drawing.Color.White
        Me.PicturePage7.Location = New System.Drawing.Point(322, 3)
        Me.PicturePage7.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage7.Name = "PicturePage7"
        Me.PicturePage7.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage7.TabIndex = 5
        Me.PicturePage7.TabStop = False
        '
        'PicturePage6
        '
        Me.PicturePage6.BackColor = System.Drawing.Color.White
        Me.PicturePage6.Location = New System.Drawing.Point(269, 3)
        Me.PicturePage6.Margin = New System.Windows.Forms.Padding(2)
        Me.PicturePage6.Name = "PicturePage6"
        Me.PicturePage6.Size = New System.Drawing.Size(49, 46)
        Me.PicturePage6.TabIndex = 6
        Me.PicturePage6.TabStop = False
        '
        'HScrollBar
        '
        Me.HScrollBar.LargeChange = 7
        Me.HScrollBar.Location = New System.Drawing.Point(3, 54)
        Me.HScrollBar.Maximum = 36
        Me.HScrollBar.Minimum = 1
        Me.HScrollBar.Name = "HScrollBar"
        Me.HScrollBar.Size = New System.Drawing.Size(368, 21)
        Me.HScrollBar.TabIndex = 7
        Me.HScrollBar.Value = 1
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Transparent
        Me.Shape1.Location = New System.Drawing.Point(3, 151)
        Me.Shape1.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(49, 46)
        Me.Shape1.TabIndex = 9
        Me.Shape1.TabStop = False
        '
        'Shape2
        '
        Me.Shape2.BackColor = System.Drawing.Color.Transparent
        Me.Shape2.Location = New System.Drawing.Point(56, 151)
        Me.Shape2.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape2.Name = "Shape2"
        Me.Shape2.Size = New System.Drawing.Size(49, 46)
        Me.Shape2.TabIndex = 10
        Me.Shape2.TabStop = False
        '
        'Shape3
        '
        Me.Shape3.BackColor = System.Drawing.Color.Transparent
        Me.Shape3.Location = New System.Drawing.Point(110, 151)
        Me.Shape3.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape3.Name = "Shape3"
        Me.Shape3.Size = New System.Drawing.Size(49, 46)
        Me.Shape3.TabIndex = 11
        Me.Shape3.TabStop = False
        '
        'Shape4
        '
        Me.Shape4.BackColor = System.Drawing.Color.Transparent
        Me.Shape4.Location = New System.Drawing.Point(163, 151)
        Me.Shape4.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape4.Name = "Shape4"
        Me.Shape4.Size = New System.Drawing.Size(49, 46)
        Me.Shape4.TabIndex = 12
        Me.Shape4.TabStop = False
        '
        'Shape5
        '
        Me.Shape5.BackColor = System.Drawing.Color.Transparent
        Me.Shape5.Location = New System.Drawing.Point(216, 151)
        Me.Shape5.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape5.Name = "Shape5"
        Me.Shape5.Size = New System.Drawing.Size(49, 46)
        Me.Shape5.TabIndex = 13
        Me.Shape5.TabStop = False
        '
        'Shape6
        '
        Me.Shape6.BackColor = System.Drawing.Color.Transparent
        Me.Shape6.Location = New System.Drawing.Point(269, 151)
        Me.Shape6.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape6.Name = "Shape6"
        Me.Shape6.Size = New System.Drawing.Size(49, 46)
        Me.Shape6.TabIndex = 14
        Me.Shape6.TabStop = False
        '
        'Shape7
        '
        Me.Shape7.BackColor = System.Drawing.Color.Transparent
        Me.Shape7.Location = New System.Drawing.Point(322, 151)
        Me.Shape7.Margin = New System.Windows.Forms.Padding(2)
        Me.Shape7.Name = "Shape7"
        Me.Shape7.Size = New System.Drawing.Size(49, 46)
        Me.Shape7.TabIndex = 15
        Me.Shape7.TabStop = False
        '
        'laPage1
        '
        Me.laPage1.AutoSize = True
        Me.laPage1.BackColor = System.Drawing.Color.Transparent
        Me.laPage1.ForeColor = System.Drawing.Color.Blue
        Me.laPage1.Location = New System.Drawing.Point(1, 199)
        Me.laPage1.Name = "laPage1"
        Me.laPage1.Size = New System.Drawing.Size(26, 12)
        Me.laPage1.TabIndex = 16
        Me.laPage1.Text = "P.00"
        '
        'laPage2
        '
        Me.laPage2.AutoSize = True
        Me.laPage2.BackColor = System.Drawing.Color.Transparent
        Me.laPage2.ForeColor = System.Drawing.Color.Blue
        Me.laPage2.Location = New System.Drawing.Point(54, 199)
        Me.laPage2.Name = "laPage2"
        Me.laPage2.Size = New System.Drawing.Size(26, 12)
        Me.laPage2.TabIndex = 17
        Me.laPage2.Text = "P.00"
        '
        'laPage3
        '
        Me.laPage3.AutoSize = True
        Me.laPage3.BackColor = System.Drawing.Color.Transparent
        Me.laPage3.ForeColor = System.Drawing.Color.Blue
        Me.laPage3.Location = New System.Drawing.Point(108, 199)
        Me.laPage3.Name = "laPage3"
        Me.laPage3.Size = New System.Drawing.Size(26, 12)
        Me.laPage3.TabIndex = 18
        Me.laPage3.Text = "P.00"
        '
        'laPage4
        '
        Me.laPage4.AutoSize = True
        Me.laPage4.BackColor = System.Drawing.Color.Transparent
        Me.laPage4.ForeColor = System.Drawing.Color.Blue
        Me.laPage4.Location = New System.Drawing.Point(164, 199)
        Me.laPage4.Name = "laPage4"
        Me.laPage4.Size = New System.Drawing.Size(26, 12)
        Me.laPage4.TabIndex = 19
        Me.laPage4.Text = "P.00"
        '
        'laPage5
        '
        Me.laPage5.AutoSize = True
        Me.laPage5.BackColor = System.Drawing.Color.Transparent
        Me.laPage5.ForeColor = System.Drawing.Color.Blue
        Me.laPage5.Location = New System.Drawing.Point(214, 199)
        Me.laPage5.Name = "laPage5"
        Me.laPage5.Size = New System.Drawing.Size(26, 12)
        Me.laPage5.TabIndex = 20
        Me.laPage5.Text = "P.00"
        '
        'laPage6
        '
        Me.laPage6.AutoSize = True
        Me.laPage6.BackColor = System.Drawing.Color.Transparent
        Me.laPage6.ForeColor = System.Drawing.Color.Blue
        Me.laPage6.Location = New System.Drawing.Point(267, 199)
        Me.laPage6.Name = "laPage6"
        Me.laPage6.Size = New System.Drawing.Size(26, 12)
        Me.laPage6.TabIndex = 21
        Me.laPage6.Text = "P.00"
        '
        'laPage7
        '
        Me.laPage7.AutoSize = True
        Me.laPage7.BackColor = System.Drawing.Color.Transparent
        Me.laPage7.ForeColor = System.Drawing.Color.Blue
        Me.laPage7.Location = New System.Drawing.Point(320, 199)
        Me.laPage7.Name = "laPage7"
        Me.laPage7.Size = New System.Drawing.Size(26, 12)
        Me.laPage7.TabIndex = 22
        Me.laPage7.Text = "P.00"
        '
        'PopupMenu
        '
        Me.PopupMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemKeyMove, Me.MenuItemMoveHorizon, Me.MenuItemMoveVertical, Me.MenuItemMoveCross, Me.ToolStripSeparator1, Me.MenuItemObjectPreview})
        Me.PopupMenu.Name = "PopupMenu"
        Me.PopupMenu.Size = New System.Drawing.Size(238, 120)
        '
        'MenuItemKeyMove
        '
        Me.MenuItemKeyMove.Name = "MenuItemKeyMove"
        Me.MenuItemKeyMove.Size = New System.Drawing.Size(237, 22)
        Me.MenuItemKeyMove.Text = "↑↓←→・移動(&Y)"
        '
        'MenuItemMoveHorizon
        '
        Me.MenuItemMoveHorizon.Name = "MenuItemMoveHorizon"
        Me.MenuItemMoveHorizon.Size = New System.Drawing.Size(237, 22)
        Me.MenuItemMoveHorizon.Text = "水平基準線(&S)"
        '
        'MenuItemMoveVertical
        '
        Me.MenuItemMoveVertical.Name = "MenuItemMoveVertical"
        Me.MenuItemMoveVertical.Size = New System.Drawing.Size(237, 22)
        Me.MenuItemMoveVertical.Text = "垂直基準線(&T)"
        '
        'MenuItemMoveCross
        '
        Me.MenuItemMoveCross.Name = "MenuItemMoveCross"
        Me.MenuItemMoveCross.Size = New System.Drawing.Size(237, 22)
        Me.MenuItemMoveCross.Text = "基準線交点(&K)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(234, 6)
        '
        'MenuItemObjectPreview
        '
        Me.MenuItemObjectPreview.Name = "MenuItemObjectPreview"
        Me.MenuItemObjectPreview.Size = New System.Drawing.Size(237, 22)
        Me.MenuItemObjectPreview.Text = "オブジェクトプレビュー(&P)..."
        '
        'BackgroundPanel
        '
        Me.BackgroundPanel.AutoScroll = True
        Me.BackgroundPanel.Controls.Add(Me.Background)
        Me.BackgroundPanel.Location = New System.Drawing.Point(3, 78)
        Me.BackgroundPanel.Name = "BackgroundPanel"
        Me.BackgroundPanel.Size = New System.Drawing.Size(77, 68)
        Me.BackgroundPanel.TabIndex = 23
        '
        'Background
        '
        Me.Background.BackColor = System.Drawing.Color.White
        Me.Background.Location = New System.Drawing.Point(3, 2)
        Me.Background.Margin = New System.Windows.Forms.Padding(2)
        Me.Background.Name = "Background"
        Me.Background.Size = New System.Drawing.Size(62, 58)
        Me.Background.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.Background.TabIndex = 9
        Me.Background.TabStop = False
        '
        'LayoutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 365)
        Me.Controls.Add(Me.BackgroundPanel)
        Me.Controls.Add(Me.laPage7)
        Me.Controls.Add(Me.laPage6)
        Me.Controls.Add(Me.laPage5)
        Me.Controls.Add(Me.laPage4)
        Me.Controls.Add(Me.laPage3)
        Me.Controls.Add(Me.laPage2)
        Me.Controls.Add(Me.laPage1)
        Me.Controls.Add(Me.Shape2)
        Me.Controls.Add(Me.Shape7)
        Me.Controls.Add(Me.Shape6)
        Me.Controls.Add(Me.Shape5)
        Me.Controls.Add(Me.Shape4)
        Me.Controls.Add(Me.Shape3)
        Me.Controls.Add(Me.Shape1)
        Me.Controls.Add(Me.HScrollBar)
        Me.Controls.Add(Me.PicturePage6)
        Me.Controls.Add(Me.PicturePage7)
        Me.Controls.Add(Me.PicturePage5)
        Me.Controls.Add(Me.PicturePage4)
        Me.Controls.Add(Me.PicturePage3)
        Me.Controls.Add(Me.PicturePage2)
        Me.Controls.Add(Me.PicturePage1)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.Name = "LayoutForm"
        Me.Text = "レイアウト編集"
        CType(Me.PicturePage1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicturePage6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Shape7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PopupMenu.ResumeLayout(False)
        Me.BackgroundPanel.ResumeLayout(False)
        Me.BackgroundPanel.PerformLayout()
        CType(Me.Background, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicturePage1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage5 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage7 As System.Windows.Forms.PictureBox
    Friend WithEvents PicturePage6 As System.Windows.Forms.PictureBox
    Friend WithEvents HScrollBar As System.Windows.Forms.HScrollBar
    Friend WithEvents Shape1 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape2 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape3 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape4 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape5 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape6 As System.Windows.Forms.PictureBox
    Friend WithEvents Shape7 As System.Windows.Forms.PictureBox
    Friend WithEvents laPage1 As System.Windows.Forms.Label
    Friend WithEvents laPage2 As System.Windows.Forms.Label
    Friend WithEvents laPage3 As System.Windows.Forms.Label
    Friend WithEvents laPage4 As System.Windows.Forms.Label
    Friend WithEvents laPage5 As System.Windows.Forms.Label
    Friend WithEvents laPage6 As System.Windows.Forms.Label
    Friend WithEvents laPage7 As System.Windows.Forms.Label
    Friend WithEvents PopupMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemObjectPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemKeyMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemMoveHorizon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMoveVertical As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMoveCross As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackgroundPanel As System.Windows.Forms.Panel
    Friend WithEvents Background As System.Windows.Forms.PictureBox
End Class
