<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DimensionEdit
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
        Me.btCancel = New System.Windows.Forms.Button()
        Me.btOK = New System.Windows.Forms.Button()
        Me.txValue = New System.Windows.Forms.TextBox()
        Me.btBeforeValue = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(170, 37)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(76, 23)
        Me.btCancel.TabIndex = 4
        Me.btCancel.Text = "キャンセル"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'btOK
        '
        Me.btOK.Location = New System.Drawing.Point(91, 37)
        Me.btOK.Margin = New System.Windows.Forms.Padding(2)
        Me.btOK.Name = "btOK"
        Me.btOK.Size = New System.Drawing.Size(75, 23)
        Me.btOK.TabIndex = 3
        Me.btOK.Text = "OK"
        Me.btOK.UseVisualStyleBackColor = True
        '
        'txValue
        '
        Me.txValue.Location = New System.Drawing.Point(13, 13)
        Me.txValue.Name = "txValue"
        Me.txValue.Size = New System.Drawing.Size(141, 19)
        Me.txValue.TabIndex = 5
        '
        'btBeforeValue
        '
        Me.btBeforeValue.Location = New System.Drawing.Point(11, 37)
        Me.btBeforeValue.Margin = New System.Windows.Forms.Padding(2)
        Me.btBeforeValue.Name = "btBeforeValue"
        Me.btBeforeValue.Size = New System.Drawing.Size(76, 23)
        Me.btBeforeValue.TabIndex = 6
        Me.btBeforeValue.Text = "編集前の値"
        Me.btBeforeValue.UseVisualStyleBackColor = True
        '
        'DimensionEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(255, 66)
        Me.Controls.Add(Me.btBeforeValue)
        Me.Controls.Add(Me.txValue)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DimensionEdit"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "文字列入力"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btCancel As System.Windows.Forms.Button
    Friend WithEvents btOK As System.Windows.Forms.Button
    Friend WithEvents txValue As System.Windows.Forms.TextBox
    Friend WithEvents btBeforeValue As System.Windows.Forms.Button
End Class
