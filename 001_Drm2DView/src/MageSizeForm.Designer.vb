<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MageSizeForm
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lbType = New System.Windows.Forms.Label()
        Me.cbType = New System.Windows.Forms.ComboBox()
        Me.gbTekkin = New System.Windows.Forms.GroupBox()
        Me.dgTekkin = New System.Windows.Forms.DataGridView()
        Me.gbStarlap = New System.Windows.Forms.GroupBox()
        Me.dgStarlap = New System.Windows.Forms.DataGridView()
        Me.colTekkinD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTekkinR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTekkinA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTekkinB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStarlapD = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStarlapR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStarlapA = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colStarlapB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btInitialize = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.gbTekkin.SuspendLayout()
        CType(Me.dgTekkin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gbStarlap.SuspendLayout()
        CType(Me.dgStarlap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbType
        '
        Me.lbType.AutoSize = True
        Me.lbType.Location = New System.Drawing.Point(12, 14)
        Me.lbType.Name = "lbType"
        Me.lbType.Size = New System.Drawing.Size(29, 12)
        Me.lbType.TabIndex = 0
        Me.lbType.Text = "基準"
        '
        'cbType
        '
        Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbType.Location = New System.Drawing.Point(50, 10)
        Me.cbType.Name = "cbType"
        Me.cbType.Size = New System.Drawing.Size(180, 20)
        Me.cbType.TabIndex = 1
        '
        'gbTekkin
        '
        Me.gbTekkin.Controls.Add(Me.dgTekkin)
        Me.gbTekkin.Location = New System.Drawing.Point(9, 38)
        Me.gbTekkin.Name = "gbTekkin"
        Me.gbTekkin.Size = New System.Drawing.Size(260, 334)
        Me.gbTekkin.TabIndex = 2
        Me.gbTekkin.TabStop = False
        Me.gbTekkin.Text = "主鉄筋"
        '
        'dgTekkin
        '
        Me.dgTekkin.AllowUserToAddRows = False
        Me.dgTekkin.AllowUserToDeleteRows = False
        Me.dgTekkin.AllowUserToResizeColumns = False
        Me.dgTekkin.AllowUserToResizeRows = False
        Me.dgTekkin.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgTekkin.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colTekkinD, Me.colTekkinR, Me.colTekkinA, Me.colTekkinB})
        Me.dgTekkin.Location = New System.Drawing.Point(4, 17)
        Me.dgTekkin.Name = "dgTekkin"
        Me.dgTekkin.RowHeadersVisible = False
        Me.dgTekkin.RowTemplate.Height = 20
        Me.dgTekkin.Size = New System.Drawing.Size(250, 310)
        Me.dgTekkin.TabIndex = 1
        '
        'colTekkinD
        '
        Me.colTekkinD.HeaderText = "径"
        Me.colTekkinD.Name = "colTekkinD"
        Me.colTekkinD.ReadOnly = True
        Me.colTekkinD.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colTekkinD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTekkinD.Width = 45
        '
        'colTekkinR
        '
        Me.colTekkinR.HeaderText = "R"
        Me.colTekkinR.Name = "colTekkinR"
        Me.colTekkinR.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colTekkinR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTekkinR.Width = 60
        '
        'colTekkinA
        '
        Me.colTekkinA.HeaderText = "a"
        Me.colTekkinA.Name = "colTekkinA"
        Me.colTekkinA.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colTekkinA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTekkinA.Width = 60
        '
        'colTekkinB
        '
        Me.colTekkinB.HeaderText = "b"
        Me.colTekkinB.Name = "colTekkinB"
        Me.colTekkinB.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colTekkinB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colTekkinB.Width = 60
        '
        'gbStarlap
        '
        Me.gbStarlap.Controls.Add(Me.dgStarlap)
        Me.gbStarlap.Location = New System.Drawing.Point(275, 38)
        Me.gbStarlap.Name = "gbStarlap"
        Me.gbStarlap.Size = New System.Drawing.Size(260, 334)
        Me.gbStarlap.TabIndex = 3
        Me.gbStarlap.TabStop = False
        Me.gbStarlap.Text = "スターラップ"
        '
        'dgStarlap
        '
        Me.dgStarlap.AllowUserToAddRows = False
        Me.dgStarlap.AllowUserToDeleteRows = False
        Me.dgStarlap.AllowUserToResizeColumns = False
        Me.dgStarlap.AllowUserToResizeRows = False
        Me.dgStarlap.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgStarlap.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStarlapD, Me.colStarlapR, Me.colStarlapA, Me.colStarlapB})
        Me.dgStarlap.Location = New System.Drawing.Point(4, 17)
        Me.dgStarlap.Name = "dgStarlap"
        Me.dgStarlap.RowHeadersVisible = False
        Me.dgStarlap.RowTemplate.Height = 20
        Me.dgStarlap.Size = New System.Drawing.Size(250, 310)
        Me.dgStarlap.TabIndex = 1
        '
        'colStarlapD
        '
        Me.colStarlapD.HeaderText = "径"
        Me.colStarlapD.Name = "colStarlapD"
        Me.colStarlapD.ReadOnly = True
        Me.colStarlapD.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colStarlapD.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStarlapD.Width = 45
        '
        'colStarlapR
        '
        Me.colStarlapR.HeaderText = "R"
        Me.colStarlapR.Name = "colStarlapR"
        Me.colStarlapR.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colStarlapR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStarlapR.Width = 60
        '
        'colStarlapA
        '
        Me.colStarlapA.HeaderText = "a"
        Me.colStarlapA.Name = "colStarlapA"
        Me.colStarlapA.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colStarlapA.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStarlapA.Width = 60
        '
        'colStarlapB
        '
        Me.colStarlapB.HeaderText = "b"
        Me.colStarlapB.Name = "colStarlapB"
        Me.colStarlapB.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.colStarlapB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.colStarlapB.Width = 60
        '
        'btInitialize
        '
        Me.btInitialize.Location = New System.Drawing.Point(9, 380)
        Me.btInitialize.Name = "btInitialize"
        Me.btInitialize.Size = New System.Drawing.Size(75, 23)
        Me.btInitialize.TabIndex = 6
        Me.btInitialize.Text = "初期状態"
        Me.btInitialize.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(379, 380)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 4
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.CausesValidation = False
        Me.btCancel.Location = New System.Drawing.Point(460, 380)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(75, 23)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "キャンセル"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'MageSizeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(544, 412)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.btInitialize)
        Me.Controls.Add(Me.gbStarlap)
        Me.Controls.Add(Me.gbTekkin)
        Me.Controls.Add(Me.cbType)
        Me.Controls.Add(Me.lbType)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MageSizeForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "曲げ加工寸法"
        Me.gbTekkin.ResumeLayout(False)
        CType(Me.dgTekkin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gbStarlap.ResumeLayout(False)
        CType(Me.dgStarlap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lbType As System.Windows.Forms.Label
    Friend WithEvents cbType As System.Windows.Forms.ComboBox
    Friend WithEvents gbTekkin As System.Windows.Forms.GroupBox
    Friend WithEvents dgTekkin As System.Windows.Forms.DataGridView
    Friend WithEvents gbStarlap As System.Windows.Forms.GroupBox
    Friend WithEvents dgStarlap As System.Windows.Forms.DataGridView
    Friend WithEvents colTekkinD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTekkinR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTekkinA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTekkinB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStarlapD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStarlapR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStarlapA As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colStarlapB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btInitialize As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
End Class
