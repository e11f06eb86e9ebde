<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SxfOutput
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
        Me.ExecButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.OutputTypeGroup = New System.Windows.Forms.GroupBox()
        Me.OutputType2Radio = New System.Windows.Forms.RadioButton()
        Me.OutputType1Radio = New System.Windows.Forms.RadioButton()
        Me.TitleGroup = New System.Windows.Forms.GroupBox()
        Me.TitleList = New GrapeCity.Win.Editors.GcListBox()
        Me.NumberColumn = New GrapeCity.Win.Editors.ListColumn()
        Me.PageNumColumn = New GrapeCity.Win.Editors.ListColumn()
        Me.OutputFileGroup = New System.Windows.Forms.GroupBox()
        Me.OutputProgress = New System.Windows.Forms.ProgressBar()
        Me.lblDxfFilenameExplain = New System.Windows.Forms.Label()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.PathText = New System.Windows.Forms.TextBox()
        Me.FontCombo = New System.Windows.Forms.ComboBox()
        Me.FontLabel = New System.Windows.Forms.Label()
        Me.VersionGroup = New System.Windows.Forms.GroupBox()
        Me.Version3Radio = New System.Windows.Forms.RadioButton()
        Me.Version2Radio = New System.Windows.Forms.RadioButton()
        Me.Version1Radio = New System.Windows.Forms.RadioButton()
        Me.GroupCheck = New System.Windows.Forms.CheckBox()
        Me.SaveFileDlg = New System.Windows.Forms.SaveFileDialog()
        Me.OutputTypeGroup.SuspendLayout()
        Me.TitleGroup.SuspendLayout()
        CType(Me.TitleList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutputFileGroup.SuspendLayout()
        Me.VersionGroup.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExecButton
        '
        Me.ExecButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExecButton.Location = New System.Drawing.Point(369, 267)
        Me.ExecButton.Name = "ExecButton"
        Me.ExecButton.Size = New System.Drawing.Size(75, 23)
        Me.ExecButton.TabIndex = 1
        Me.ExecButton.Text = "変換実行"
        Me.ExecButton.UseVisualStyleBackColor = True
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(450, 267)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 3
        Me.CloseButton.Text = "閉じる"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'OutputTypeGroup
        '
        Me.OutputTypeGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputTypeGroup.Controls.Add(Me.OutputType2Radio)
        Me.OutputTypeGroup.Controls.Add(Me.OutputType1Radio)
        Me.OutputTypeGroup.Location = New System.Drawing.Point(341, 91)
        Me.OutputTypeGroup.Name = "OutputTypeGroup"
        Me.OutputTypeGroup.Size = New System.Drawing.Size(85, 107)
        Me.OutputTypeGroup.TabIndex = 6
        Me.OutputTypeGroup.TabStop = False
        Me.OutputTypeGroup.Text = "出力形式"
        '
        'OutputType2Radio
        '
        Me.OutputType2Radio.AutoSize = True
        Me.OutputType2Radio.Location = New System.Drawing.Point(20, 66)
        Me.OutputType2Radio.Name = "OutputType2Radio"
        Me.OutputType2Radio.Size = New System.Drawing.Size(42, 16)
        Me.OutputType2Radio.TabIndex = 1
        Me.OutputType2Radio.Text = "P21"
        Me.OutputType2Radio.UseVisualStyleBackColor = True
        '
        'OutputType1Radio
        '
        Me.OutputType1Radio.AutoSize = True
        Me.OutputType1Radio.Checked = True
        Me.OutputType1Radio.Location = New System.Drawing.Point(20, 34)
        Me.OutputType1Radio.Name = "OutputType1Radio"
        Me.OutputType1Radio.Size = New System.Drawing.Size(45, 16)
        Me.OutputType1Radio.TabIndex = 0
        Me.OutputType1Radio.TabStop = True
        Me.OutputType1Radio.Text = "SFC"
        Me.OutputType1Radio.UseVisualStyleBackColor = True
        '
        'TitleGroup
        '
        Me.TitleGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleGroup.Controls.Add(Me.TitleList)
        Me.TitleGroup.Location = New System.Drawing.Point(12, 91)
        Me.TitleGroup.Name = "TitleGroup"
        Me.TitleGroup.Size = New System.Drawing.Size(323, 169)
        Me.TitleGroup.TabIndex = 5
        Me.TitleGroup.TabStop = False
        Me.TitleGroup.Text = "変換元図面"
        '
        'TitleList
        '
        Me.TitleList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TitleList.CheckOnClick = True
        Me.TitleList.Columns.AddRange(New GrapeCity.Win.Editors.ListColumn() {Me.NumberColumn, Me.PageNumColumn})
        Me.TitleList.ListHeaderPane.Height = 19
        Me.TitleList.Location = New System.Drawing.Point(6, 19)
        Me.TitleList.Name = "TitleList"
        Me.TitleList.ScrollBarMode = CType(0, GrapeCity.Win.Editors.ScrollBarMode)
        Me.TitleList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TitleList.SelectionMode = System.Windows.Forms.SelectionMode.None
        Me.TitleList.ShowCheckBox = True
        Me.TitleList.Size = New System.Drawing.Size(311, 143)
        Me.TitleList.TabIndex = 0
        '
        'NumberColumn
        '
        Me.NumberColumn.AutoWidth = False
        Me.NumberColumn.Header.Text = "図面表題"
        Me.NumberColumn.Width = 238
        '
        'PageNumColumn
        '
        Me.PageNumColumn.Header.Text = "ページ数"
        Me.PageNumColumn.Width = 52
        '
        'OutputFileGroup
        '
        Me.OutputFileGroup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFileGroup.Controls.Add(Me.OutputProgress)
        Me.OutputFileGroup.Controls.Add(Me.lblDxfFilenameExplain)
        Me.OutputFileGroup.Controls.Add(Me.BrowseButton)
        Me.OutputFileGroup.Controls.Add(Me.PathText)
        Me.OutputFileGroup.Location = New System.Drawing.Point(12, 12)
        Me.OutputFileGroup.Name = "OutputFileGroup"
        Me.OutputFileGroup.Size = New System.Drawing.Size(513, 73)
        Me.OutputFileGroup.TabIndex = 4
        Me.OutputFileGroup.TabStop = False
        Me.OutputFileGroup.Text = "変換先ファイル名"
        '
        'OutputProgress
        '
        Me.OutputProgress.Location = New System.Drawing.Point(340, 46)
        Me.OutputProgress.Name = "OutputProgress"
        Me.OutputProgress.Size = New System.Drawing.Size(167, 16)
        Me.OutputProgress.TabIndex = 12
        Me.OutputProgress.Visible = False
        '
        'lblDxfFilenameExplain
        '
        Me.lblDxfFilenameExplain.AutoSize = True
        Me.lblDxfFilenameExplain.Location = New System.Drawing.Point(8, 50)
        Me.lblDxfFilenameExplain.Name = "lblDxfFilenameExplain"
        Me.lblDxfFilenameExplain.Size = New System.Drawing.Size(303, 12)
        Me.lblDxfFilenameExplain.TabIndex = 3
        Me.lblDxfFilenameExplain.Text = "※一括変換時は、ファイル名の後ろに01～36までの番号を付加"
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(457, 17)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(50, 23)
        Me.BrowseButton.TabIndex = 1
        Me.BrowseButton.Text = "参照"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'PathText
        '
        Me.PathText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PathText.Location = New System.Drawing.Point(7, 19)
        Me.PathText.Name = "PathText"
        Me.PathText.Size = New System.Drawing.Size(444, 19)
        Me.PathText.TabIndex = 0
        '
        'FontCombo
        '
        Me.FontCombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FontCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FontCombo.FormattingEnabled = True
        Me.FontCombo.Location = New System.Drawing.Point(385, 207)
        Me.FontCombo.Name = "FontCombo"
        Me.FontCombo.Size = New System.Drawing.Size(140, 20)
        Me.FontCombo.TabIndex = 8
        '
        'FontLabel
        '
        Me.FontLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FontLabel.AutoSize = True
        Me.FontLabel.Location = New System.Drawing.Point(341, 210)
        Me.FontLabel.Name = "FontLabel"
        Me.FontLabel.Size = New System.Drawing.Size(38, 12)
        Me.FontLabel.TabIndex = 7
        Me.FontLabel.Text = "フォント"
        '
        'VersionGroup
        '
        Me.VersionGroup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VersionGroup.Controls.Add(Me.Version3Radio)
        Me.VersionGroup.Controls.Add(Me.Version2Radio)
        Me.VersionGroup.Controls.Add(Me.Version1Radio)
        Me.VersionGroup.Location = New System.Drawing.Point(432, 91)
        Me.VersionGroup.Name = "VersionGroup"
        Me.VersionGroup.Size = New System.Drawing.Size(93, 107)
        Me.VersionGroup.TabIndex = 9
        Me.VersionGroup.TabStop = False
        Me.VersionGroup.Text = "SXFバージョン"
        '
        'Version3Radio
        '
        Me.Version3Radio.AutoSize = True
        Me.Version3Radio.Location = New System.Drawing.Point(19, 72)
        Me.Version3Radio.Name = "Version3Radio"
        Me.Version3Radio.Size = New System.Drawing.Size(59, 16)
        Me.Version3Radio.TabIndex = 2
        Me.Version3Radio.Text = "Ver 3.1"
        Me.Version3Radio.UseVisualStyleBackColor = True
        '
        'Version2Radio
        '
        Me.Version2Radio.AutoSize = True
        Me.Version2Radio.Location = New System.Drawing.Point(19, 50)
        Me.Version2Radio.Name = "Version2Radio"
        Me.Version2Radio.Size = New System.Drawing.Size(51, 16)
        Me.Version2Radio.TabIndex = 1
        Me.Version2Radio.Text = "Ver 3"
        Me.Version2Radio.UseVisualStyleBackColor = True
        '
        'Version1Radio
        '
        Me.Version1Radio.AutoSize = True
        Me.Version1Radio.Checked = True
        Me.Version1Radio.Location = New System.Drawing.Point(19, 28)
        Me.Version1Radio.Name = "Version1Radio"
        Me.Version1Radio.Size = New System.Drawing.Size(51, 16)
        Me.Version1Radio.TabIndex = 0
        Me.Version1Radio.TabStop = True
        Me.Version1Radio.Text = "Ver 2"
        Me.Version1Radio.UseVisualStyleBackColor = True
        '
        'GroupCheck
        '
        Me.GroupCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupCheck.AutoSize = True
        Me.GroupCheck.Location = New System.Drawing.Point(343, 236)
        Me.GroupCheck.Name = "GroupCheck"
        Me.GroupCheck.Size = New System.Drawing.Size(185, 16)
        Me.GroupCheck.TabIndex = 10
        Me.GroupCheck.Text = "グループをすべて解除して出力する"
        Me.GroupCheck.UseVisualStyleBackColor = True
        '
        'SxfOutput
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(537, 302)
        Me.Controls.Add(Me.GroupCheck)
        Me.Controls.Add(Me.VersionGroup)
        Me.Controls.Add(Me.FontCombo)
        Me.Controls.Add(Me.FontLabel)
        Me.Controls.Add(Me.OutputTypeGroup)
        Me.Controls.Add(Me.TitleGroup)
        Me.Controls.Add(Me.OutputFileGroup)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.ExecButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SxfOutput"
        Me.ShowInTaskbar = False
        Me.Text = "SXFファイル出力"
        Me.OutputTypeGroup.ResumeLayout(False)
        Me.OutputTypeGroup.PerformLayout()
        Me.TitleGroup.ResumeLayout(False)
        CType(Me.TitleList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutputFileGroup.ResumeLayout(False)
        Me.OutputFileGroup.PerformLayout()
        Me.VersionGroup.ResumeLayout(False)
        Me.VersionGroup.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ExecButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents OutputTypeGroup As System.Windows.Forms.GroupBox
    Friend WithEvents OutputType2Radio As System.Windows.Forms.RadioButton
    Friend WithEvents OutputType1Radio As System.Windows.Forms.RadioButton
    Friend WithEvents TitleGroup As System.Windows.Forms.GroupBox
    Friend WithEvents TitleList As GrapeCity.Win.Editors.GcListBox
    Friend WithEvents NumberColumn As GrapeCity.Win.Editors.ListColumn
    Friend WithEvents OutputFileGroup As System.Windows.Forms.GroupBox
    Friend WithEvents lblDxfFilenameExplain As System.Windows.Forms.Label
    Friend WithEvents BrowseButton As System.Windows.Forms.Button
    Friend WithEvents PathText As System.Windows.Forms.TextBox
    Friend WithEvents FontCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FontLabel As System.Windows.Forms.Label
    Friend WithEvents VersionGroup As System.Windows.Forms.GroupBox
    Friend WithEvents Version1Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Version2Radio As System.Windows.Forms.RadioButton
    Friend WithEvents Version3Radio As System.Windows.Forms.RadioButton
    Friend WithEvents GroupCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SaveFileDlg As System.Windows.Forms.SaveFileDialog
    Friend WithEvents PageNumColumn As GrapeCity.Win.Editors.ListColumn
    Friend WithEvents OutputProgress As System.Windows.Forms.ProgressBar
End Class
