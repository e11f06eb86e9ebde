<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BaseLineFit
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BaseLineFit))
        Me.txExplan = New System.Windows.Forms.TextBox()
        Me.cbObject = New System.Windows.Forms.ComboBox()
        Me.btHorizon = New System.Windows.Forms.Button()
        Me.btVertical = New System.Windows.Forms.Button()
        Me.btCross = New System.Windows.Forms.Button()
        Me.btCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txExplan
        '
        Me.txExplan.BackColor = System.Drawing.Color.White
        Me.txExplan.Location = New System.Drawing.Point(11, 11)
        Me.txExplan.Margin = New System.Windows.Forms.Padding(2)
        Me.txExplan.Multiline = True
        Me.txExplan.Name = "txExplan"
        Me.txExplan.ReadOnly = True
        Me.txExplan.Size = New System.Drawing.Size(128, 34)
        Me.txExplan.TabIndex = 6
        Me.txExplan.Text = "選択オブジェクトを基準線に移動します。"
        '
        'cbObject
        '
        Me.cbObject.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbObject.FormattingEnabled = True
        Me.cbObject.Location = New System.Drawing.Point(13, 51)
        Me.cbObject.Name = "cbObject"
        Me.cbObject.Size = New System.Drawing.Size(121, 20)
        Me.cbObject.TabIndex = 1
        '
        'btHorizon
        '
        Me.btHorizon.Location = New System.Drawing.Point(24, 76)
        Me.btHorizon.Margin = New System.Windows.Forms.Padding(2)
        Me.btHorizon.Name = "btHorizon"
        Me.btHorizon.Size = New System.Drawing.Size(92, 23)
        Me.btHorizon.TabIndex = 2
        Me.btHorizon.Text = "水平基準線"
        Me.btHorizon.UseVisualStyleBackColor = True
        '
        'btVertical
        '
        Me.btVertical.Location = New System.Drawing.Point(24, 103)
        Me.btVertical.Margin = New System.Windows.Forms.Padding(2)
        Me.btVertical.Name = "btVertical"
        Me.btVertical.Size = New System.Drawing.Size(92, 23)
        Me.btVertical.TabIndex = 3
        Me.btVertical.Text = "垂直基準線"
        Me.btVertical.UseVisualStyleBackColor = True
        '
        'btCross
        '
        Me.btCross.Location = New System.Drawing.Point(24, 130)
        Me.btCross.Margin = New System.Windows.Forms.Padding(2)
        Me.btCross.Name = "btCross"
        Me.btCross.Size = New System.Drawing.Size(92, 23)
        Me.btCross.TabIndex = 4
        Me.btCross.Text = "基準線交点"
        Me.btCross.UseVisualStyleBackColor = True
        '
        'btCancel
        '
        Me.btCancel.Location = New System.Drawing.Point(24, 169)
        Me.btCancel.Margin = New System.Windows.Forms.Padding(2)
        Me.btCancel.Name = "btCancel"
        Me.btCancel.Size = New System.Drawing.Size(92, 23)
        Me.btCancel.TabIndex = 5
        Me.btCancel.Text = "キャンセル"
        Me.btCancel.UseVisualStyleBackColor = True
        '
        'BaseLineFit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(146, 201)
        Me.Controls.Add(Me.btCancel)
        Me.Controls.Add(Me.btCross)
        Me.Controls.Add(Me.btVertical)
        Me.Controls.Add(Me.btHorizon)
        Me.Controls.Add(Me.cbObject)
        Me.Controls.Add(Me.txExplan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BaseLineFit"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "基準線"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txExplan As System.Windows.Forms.TextBox
    Friend WithEvents cbObject As System.Windows.Forms.ComboBox
    Friend WithEvents btHorizon As System.Windows.Forms.Button
    Friend WithEvents btVertical As System.Windows.Forms.Button
    Friend WithEvents btCross As System.Windows.Forms.Button
    Friend WithEvents btCancel As System.Windows.Forms.Button
End Class
