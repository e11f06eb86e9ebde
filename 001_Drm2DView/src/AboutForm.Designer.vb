<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.pbIcon = New System.Windows.Forms.PictureBox()
        Me.laTitle = New System.Windows.Forms.Label()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.laCopyright = New System.Windows.Forms.Label()
        Me.gbLine = New System.Windows.Forms.GroupBox()
        Me.laComment = New System.Windows.Forms.Label()
        Me.btOK = New System.Windows.Forms.Button()
        Me.lblLinked = New System.Windows.Forms.Label()
        Me.lblViewer = New System.Windows.Forms.Label()
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pbIcon
        '
        Me.pbIcon.Image = CType(resources.GetObject("pbIcon.Image"), System.Drawing.Image)
        Me.pbIcon.InitialImage = Nothing
        Me.pbIcon.Location = New System.Drawing.Point(12, 12)
        Me.pbIcon.Name = "pbIcon"
        Me.pbIcon.Size = New System.Drawing.Size(32, 32)
        Me.pbIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbIcon.TabIndex = 0
        Me.pbIcon.TabStop = False
        '
        'laTitle
        '
        Me.laTitle.AutoSize = True
        Me.laTitle.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.laTitle.Location = New System.Drawing.Point(50, 20)
        Me.laTitle.Name = "laTitle"
        Me.laTitle.Size = New System.Drawing.Size(230, 19)
        Me.laTitle.TabIndex = 1
        Me.laTitle.Text = "DRAFT-MAN 擁壁配筋図"
        '
        'lblVersion
        '
        Me.lblVersion.AutoSize = True
        Me.lblVersion.Location = New System.Drawing.Point(57, 62)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(44, 12)
        Me.lblVersion.TabIndex = 2
        Me.lblVersion.Text = "Version"
        '
        'laCopyright
        '
        Me.laCopyright.AutoSize = True
        Me.laCopyright.Location = New System.Drawing.Point(57, 90)
        Me.laCopyright.Name = "laCopyright"
        Me.laCopyright.Size = New System.Drawing.Size(193, 24)
        Me.laCopyright.TabIndex = 3
        Me.laCopyright.Text = "Copyright (C) DORBEBEX SYSTEM, 2014. " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Portions (C) Microsoft Co."
        '
        'gbLine
        '
        Me.gbLine.Location = New System.Drawing.Point(19, 117)
        Me.gbLine.Name = "gbLine"
        Me.gbLine.Size = New System.Drawing.Size(336, 10)
        Me.gbLine.TabIndex = 4
        Me.gbLine.TabStop = False
        '
        'laComment
        '
        Me.laComment.AutoSize = True
        Me.laComment.Location = New System.Drawing.Point(17, 141)
        Me.laComment.Name = "laComment"
        Me.laComment.Size = New System.Drawing.Size(246, 48)
        Me.laComment.TabIndex = 5
        Me.laComment.Text = "この製品は、日本国著作権法および国際条約" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "により保護されています。この製品を全部または" &
    Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "一部を無断で複製したり、無断で複製物を頒布" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "すると、著作権の" &
    "侵害となりますのでご注意下さい。"
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(268, 166)
        Me.btOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(84, 23)
        Me.btOK.TabIndex = 6
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'lblLinked
        '
        Me.lblLinked.AutoSize = True
        Me.lblLinked.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLinked.Location = New System.Drawing.Point(274, 20)
        Me.lblLinked.Name = "lblLinked"
        Me.lblLinked.Size = New System.Drawing.Size(91, 19)
        Me.lblLinked.TabIndex = 7
        Me.lblLinked.Text = "（連動版）"
        '
        'lblViewer
        '
        Me.lblViewer.AutoSize = True
        Me.lblViewer.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblViewer.Location = New System.Drawing.Point(274, 20)
        Me.lblViewer.Name = "lblViewer"
        Me.lblViewer.Size = New System.Drawing.Size(91, 19)
        Me.lblViewer.TabIndex = 8
        Me.lblViewer.Text = "（体験版）"
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(367, 205)
        Me.Controls.Add(Me.lblLinked)
        Me.Controls.Add(Me.btOK)
        Me.Controls.Add(Me.laComment)
        Me.Controls.Add(Me.gbLine)
        Me.Controls.Add(Me.laCopyright)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.laTitle)
        Me.Controls.Add(Me.pbIcon)
        Me.Controls.Add(Me.lblViewer)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "バージョン情報"
        CType(Me.pbIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pbIcon As System.Windows.Forms.PictureBox
    Friend WithEvents laTitle As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents laCopyright As System.Windows.Forms.Label
    Friend WithEvents gbLine As System.Windows.Forms.GroupBox
    Friend WithEvents laComment As System.Windows.Forms.Label
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents lblLinked As System.Windows.Forms.Label
    Friend WithEvents lblViewer As System.Windows.Forms.Label
End Class
