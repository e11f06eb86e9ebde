<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LaySet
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

    'Windows フォーム デザイナに必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.gbDataGridLayer = New System.Windows.Forms.GroupBox()
        Me.DataGridLayer = New System.Windows.Forms.DataGridView()
        Me.colNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLayerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colLine1 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.colLine2 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.gbDataGridText = New System.Windows.Forms.GroupBox()
        Me.ckTekkinPriority = New System.Windows.Forms.CheckBox()
        Me.DataGridText = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewLinkColumn1 = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.ckMonoOutput = New System.Windows.Forms.CheckBox()
        Me.ckLineHaba = New System.Windows.Forms.CheckBox()
        Me.txExplan = New System.Windows.Forms.TextBox()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btInitialize = New System.Windows.Forms.Button()
        Me.gbDataGridLayer.SuspendLayout()
        CType(Me.DataGridLayer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbDataGridText.SuspendLayout()
        CType(Me.DataGridText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbDataGridLayer
        '
        Me.gbDataGridLayer.Controls.Add(Me.DataGridLayer)
        Me.gbDataGridLayer.Location = New System.Drawing.Point(9, 10)
        Me.gbDataGridLayer.Margin = New System.Windows.Forms.Padding(2)
        Me.gbDataGridLayer.Name = "gbDataGridLayer"
        Me.gbDataGridLayer.Padding = New System.Windows.Forms.Padding(2)
        Me.gbDataGridLayer.Size = New System.Drawing.Size(268, 460)
        Me.gbDataGridLayer.TabIndex = 1
        Me.gbDataGridLayer.TabStop = False
        Me.gbDataGridLayer.Text = "レイヤ設定"
        '
        'DataGridLayer
        '
        Me.DataGridLayer.AllowUserToAddRows = False
        Me.DataGridLayer.AllowUserToDeleteRows = False
        Me.DataGridLayer.AllowUserToResizeColumns = False
        Me.DataGridLayer.AllowUserToResizeRows = False
        Me.DataGridLayer.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridLayer.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colNo, Me.colLayerName, Me.colLine1, Me.colLine2})
        Me.DataGridLayer.Location = New System.Drawing.Point(4, 17)
        Me.DataGridLayer.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridLayer.Name = "DataGridLayer"
        Me.DataGridLayer.ReadOnly = True
        Me.DataGridLayer.RowHeadersVisible = False
        Me.DataGridLayer.RowTemplate.Height = 24
        Me.DataGridLayer.Size = New System.Drawing.Size(258, 436)
        Me.DataGridLayer.TabIndex = 1
        '
        'colNo
        '
        Me.colNo.HeaderText = "No."
        Me.colNo.Name = "colNo"
        Me.colNo.ReadOnly = True
        Me.colNo.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colNo.Width = 30
        '
        'colLayerName
        '
        Me.colLayerName.HeaderText = "レイヤ名"
        Me.colLayerName.Name = "colLayerName"
        Me.colLayerName.ReadOnly = True
        Me.colLayerName.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLayerName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colLayerName.Width = 120
        '
        'colLine1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLine1.DefaultCellStyle = DataGridViewCellStyle1
        Me.colLine1.HeaderText = "細線"
        Me.colLine1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.colLine1.Name = "colLine1"
        Me.colLine1.ReadOnly = True
        Me.colLine1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLine1.Text = "変更"
        Me.colLine1.UseColumnTextForLinkValue = True
        Me.colLine1.Width = 50
        '
        'colLine2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.colLine2.DefaultCellStyle = DataGridViewCellStyle2
        Me.colLine2.HeaderText = "太線"
        Me.colLine2.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.colLine2.Name = "colLine2"
        Me.colLine2.ReadOnly = True
        Me.colLine2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colLine2.Text = "変更"
        Me.colLine2.UseColumnTextForLinkValue = True
        Me.colLine2.Width = 50
        '
        'gbDataGridText
        '
        Me.gbDataGridText.Controls.Add(Me.ckTekkinPriority)
        Me.gbDataGridText.Controls.Add(Me.DataGridText)
        Me.gbDataGridText.Location = New System.Drawing.Point(281, 11)
        Me.gbDataGridText.Margin = New System.Windows.Forms.Padding(2)
        Me.gbDataGridText.Name = "gbDataGridText"
        Me.gbDataGridText.Padding = New System.Windows.Forms.Padding(2)
        Me.gbDataGridText.Size = New System.Drawing.Size(189, 254)
        Me.gbDataGridText.TabIndex = 2
        Me.gbDataGridText.TabStop = False
        Me.gbDataGridText.Text = "文字色設定"
        '
        'ckTekkinPriority
        '
        Me.ckTekkinPriority.AutoSize = True
        Me.ckTekkinPriority.Location = New System.Drawing.Point(4, 220)
        Me.ckTekkinPriority.Margin = New System.Windows.Forms.Padding(2)
        Me.ckTekkinPriority.Name = "ckTekkinPriority"
        Me.ckTekkinPriority.Size = New System.Drawing.Size(130, 28)
        Me.ckTekkinPriority.TabIndex = 3
        Me.ckTekkinPriority.Text = "鉄筋表数量文字色は" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "作図データを優先"
        Me.ckTekkinPriority.UseVisualStyleBackColor = True
        '
        'DataGridText
        '
        Me.DataGridText.AllowUserToAddRows = False
        Me.DataGridText.AllowUserToDeleteRows = False
        Me.DataGridText.AllowUserToResizeColumns = False
        Me.DataGridText.AllowUserToResizeRows = False
        Me.DataGridText.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridText.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn2, Me.DataGridViewLinkColumn1})
        Me.DataGridText.Location = New System.Drawing.Point(4, 17)
        Me.DataGridText.Margin = New System.Windows.Forms.Padding(2)
        Me.DataGridText.Name = "DataGridText"
        Me.DataGridText.ReadOnly = True
        Me.DataGridText.RowHeadersVisible = False
        Me.DataGridText.RowTemplate.Height = 24
        Me.DataGridText.Size = New System.Drawing.Size(177, 199)
        Me.DataGridText.TabIndex = 2
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "変換元文字"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 120
        '
        'DataGridViewLinkColumn1
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewLinkColumn1.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewLinkColumn1.HeaderText = "文字色"
        Me.DataGridViewLinkColumn1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.DataGridViewLinkColumn1.Name = "DataGridViewLinkColumn1"
        Me.DataGridViewLinkColumn1.ReadOnly = True
        Me.DataGridViewLinkColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewLinkColumn1.Text = "変更"
        Me.DataGridViewLinkColumn1.UseColumnTextForLinkValue = True
        Me.DataGridViewLinkColumn1.Width = 50
        '
        'ckMonoOutput
        '
        Me.ckMonoOutput.AutoSize = True
        Me.ckMonoOutput.Location = New System.Drawing.Point(285, 269)
        Me.ckMonoOutput.Margin = New System.Windows.Forms.Padding(2)
        Me.ckMonoOutput.Name = "ckMonoOutput"
        Me.ckMonoOutput.Size = New System.Drawing.Size(82, 16)
        Me.ckMonoOutput.TabIndex = 3
        Me.ckMonoOutput.Text = "モノクロ出力"
        Me.ckMonoOutput.UseVisualStyleBackColor = True
        '
        'ckLineHaba
        '
        Me.ckLineHaba.AutoSize = True
        Me.ckLineHaba.Location = New System.Drawing.Point(285, 289)
        Me.ckLineHaba.Margin = New System.Windows.Forms.Padding(2)
        Me.ckLineHaba.Name = "ckLineHaba"
        Me.ckLineHaba.Size = New System.Drawing.Size(72, 16)
        Me.ckLineHaba.TabIndex = 4
        Me.ckLineHaba.Text = "線幅反映"
        Me.ckLineHaba.UseVisualStyleBackColor = True
        '
        'txExplan
        '
        Me.txExplan.BackColor = System.Drawing.Color.White
        Me.txExplan.Location = New System.Drawing.Point(281, 309)
        Me.txExplan.Margin = New System.Windows.Forms.Padding(2)
        Me.txExplan.Multiline = True
        Me.txExplan.Name = "txExplan"
        Me.txExplan.ReadOnly = True
        Me.txExplan.Size = New System.Drawing.Size(132, 61)
        Me.txExplan.TabIndex = 5
        Me.txExplan.Text = "注）プロッタの場合、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pen0 = 0.2mm、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Pen1 = 0.5mm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "より若干太く出力されます。"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(316, 440)
        Me.btOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 1
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(395, 440)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(76, 23)
        Me.btCancel.TabIndex = 2
        Me.btCancel.Text = "キャンセル"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btInitialize
        '
        Me.btInitialize.Location = New System.Drawing.Point(395, 412)
        Me.btInitialize.Name = "btInitialize"
        Me.btInitialize.Size = New System.Drawing.Size(75, 23)
        Me.btInitialize.TabIndex = 6
        Me.btInitialize.Text = "初期状態"
        Me.btInitialize.UseVisualStyleBackColor = True
        '
        'LaySet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(477, 473)
        Me.Controls.Add(Me.btInitialize)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.txExplan)
        Me.Controls.Add(Me.ckLineHaba)
        Me.Controls.Add(Me.ckMonoOutput)
        Me.Controls.Add(Me.gbDataGridText)
        Me.Controls.Add(Me.gbDataGridLayer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LaySet"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "レイヤ、文字色設定"
        Me.gbDataGridLayer.ResumeLayout(False)
        CType(Me.DataGridLayer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbDataGridText.ResumeLayout(False)
        Me.gbDataGridText.PerformLayout()
        CType(Me.DataGridText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents gbDataGridLayer As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridLayer As System.Windows.Forms.DataGridView
    Friend WithEvents colNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLayerName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colLine1 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents colLine2 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents gbDataGridText As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridText As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewLinkColumn1 As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents ckTekkinPriority As System.Windows.Forms.CheckBox
    Friend WithEvents ckMonoOutput As System.Windows.Forms.CheckBox
    Friend WithEvents ckLineHaba As System.Windows.Forms.CheckBox
    Friend WithEvents txExplan As System.Windows.Forms.TextBox
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btInitialize As System.Windows.Forms.Button
End Class
