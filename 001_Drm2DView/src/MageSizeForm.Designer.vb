<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MageSizeForm
   Inherits System.Windows.Forms.Form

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

   Private components As System.ComponentModel.IContainer

   <System.Diagnostics.DebuggerStepThrough()> _
   Private Sub InitializeComponent()
      Me.laType = New System.Windows.Forms.Label()
      Me.cbType = New System.Windows.Forms.ComboBox()
      Me.gbTekkin = New System.Windows.Forms.GroupBox()
      Me.dgTekkin = New System.Windows.Forms.DataGridView()
      Me.gbStarlap = New System.Windows.Forms.GroupBox()
      Me.dgStarlap = New System.Windows.Forms.DataGridView()
      Me.btInitialize = New System.Windows.Forms.Button()
      Me.btOK = New System.Windows.Forms.Button()
      Me.btCancel = New System.Windows.Forms.Button()
      Me.gbTekkin.SuspendLayout()
      Me.gbStarlap.SuspendLayout()
      Me.SuspendLayout()
      '
      'laType
      '
      Me.laType.AutoSize = True
      Me.laType.Location = New System.Drawing.Point(12, 15)
      Me.laType.Name = "laType"
      Me.laType.Text = "曲げ加工寸法"
      '
      'cbType
      '
      Me.cbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cbType.Location = New System.Drawing.Point(100, 12)
      Me.cbType.Name = "cbType"
      Me.cbType.Size = New System.Drawing.Size(200, 20)
      Me.cbType.TabIndex = 0
      '
      'gbTekkin
      '
      Me.gbTekkin.Controls.Add(Me.dgTekkin)
      Me.gbTekkin.Location = New System.Drawing.Point(12, 44)
      Me.gbTekkin.Name = "gbTekkin"
      Me.gbTekkin.Size = New System.Drawing.Size(300, 380)
      Me.gbTekkin.Text = "主鉄筋"
      '
      'dgTekkin
      '
      Me.dgTekkin.AllowUserToAddRows = False
      Me.dgTekkin.AllowUserToDeleteRows = False
      Me.dgTekkin.Dock = System.Windows.Forms.DockStyle.Fill
      Me.dgTekkin.Name = "dgTekkin"
      Me.dgTekkin.RowHeadersVisible = False
      Me.dgTekkin.TabIndex = 1
      '
      'gbStarlap
      '
      Me.gbStarlap.Controls.Add(Me.dgStarlap)
      Me.gbStarlap.Location = New System.Drawing.Point(324, 44)
      Me.gbStarlap.Name = "gbStarlap"
      Me.gbStarlap.Size = New System.Drawing.Size(300, 380)
      Me.gbStarlap.Text = "中スターラップ"
      '
      'dgStarlap
      '
      Me.dgStarlap.AllowUserToAddRows = False
      Me.dgStarlap.AllowUserToDeleteRows = False
      Me.dgStarlap.Dock = System.Windows.Forms.DockStyle.Fill
      Me.dgStarlap.Name = "dgStarlap"
      Me.dgStarlap.RowHeadersVisible = False
      Me.dgStarlap.TabIndex = 2
      '
      'btInitialize
      '
      Me.btInitialize.Location = New System.Drawing.Point(12, 436)
      Me.btInitialize.Name = "btInitialize"
      Me.btInitialize.Size = New System.Drawing.Size(100, 28)
      Me.btInitialize.TabIndex = 3
      Me.btInitialize.Text = "初期値に戻す"
      '
      'btOK
      '
      Me.btOK.Location = New System.Drawing.Point(444, 436)
      Me.btOK.Name = "btOK"
      Me.btOK.Size = New System.Drawing.Size(86, 28)
      Me.btOK.TabIndex = 4
      Me.btOK.Text = "OK"
      '
      'btCancel
      '
      Me.btCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.btCancel.Location = New System.Drawing.Point(538, 436)
      Me.btCancel.Name = "btCancel"
      Me.btCancel.Size = New System.Drawing.Size(86, 28)
      Me.btCancel.TabIndex = 5
      Me.btCancel.Text = "キャンセル"
      '
      'MageSizeForm
      '
      Me.AcceptButton = Me.btOK
      Me.CancelButton = Me.btCancel
      Me.ClientSize = New System.Drawing.Size(636, 476)
      Me.Controls.Add(Me.laType)
      Me.Controls.Add(Me.cbType)
      Me.Controls.Add(Me.gbTekkin)
      Me.Controls.Add(Me.gbStarlap)
      Me.Controls.Add(Me.btInitialize)
      Me.Controls.Add(Me.btOK)
      Me.Controls.Add(Me.btCancel)
      Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
      Me.MaximizeBox = False
      Me.MinimizeBox = False
      Me.Name = "MageSizeForm"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "曲げ加工寸法"
      Me.gbTekkin.ResumeLayout(False)
      Me.gbStarlap.ResumeLayout(False)
      Me.ResumeLayout(False)
      Me.PerformLayout()
   End Sub

   Friend WithEvents laType As System.Windows.Forms.Label
   Friend WithEvents cbType As System.Windows.Forms.ComboBox
   Friend WithEvents gbTekkin As System.Windows.Forms.GroupBox
   Friend WithEvents dgTekkin As System.Windows.Forms.DataGridView
   Friend WithEvents gbStarlap As System.Windows.Forms.GroupBox
   Friend WithEvents dgStarlap As System.Windows.Forms.DataGridView
   Friend WithEvents btInitialize As System.Windows.Forms.Button
   Friend WithEvents btOK As System.Windows.Forms.Button
   Friend WithEvents btCancel As System.Windows.Forms.Button
End Class
