<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditMenu
    Inherits System.Windows.Forms.Form

    Friend WithEvents DeleteButton As System.Windows.Forms.Button
    Friend WithEvents InsertButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents CopyButton As System.Windows.Forms.Button
    Friend WithEvents PasteButton As System.Windows.Forms.Button
    Friend WithEvents CloseButton As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.InsertButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.CopyButton = New System.Windows.Forms.Button()
        Me.PasteButton = New System.Windows.Forms.Button()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Dim buttons() As System.Windows.Forms.Button = {Me.DeleteButton, Me.InsertButton, Me.ClearButton, Me.CopyButton, Me.PasteButton, Me.CloseButton}
        Dim texts() As String = {"行削除(&D)", "行挿入(&I)", "行クリア(&C)", "行複写(&O)", "行貼付(&P)", "キャンセル"}
        For i As Integer = 0 To buttons.Length - 1
            buttons(i).Location = New System.Drawing.Point(8, 8 + i * 30)
            buttons(i).Size = New System.Drawing.Size(110, 26)
            buttons(i).Text = texts(i)
            buttons(i).Tag = i
            buttons(i).TabIndex = i
            Me.Controls.Add(buttons(i))
        Next
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(126, 196)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EditMenu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "編集"
        Me.ResumeLayout(False)
    End Sub

End Class
