''' <summary>
''' An edit dialog whose public m_szOriginal holds the pre-edit text. The restore button copies that
''' text back into txValue, and OK or Cancel sets DialogResult before closing, so ShowDialog reports
''' which button was pressed.
''' </summary>
Public Class DimensionEdit
    '編集前の値
    Public m_szOriginal As String

    Private Sub DimensionEdit_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub btBeforeValue_Click(sender As Object, e As EventArgs) Handles btBeforeValue.Click
        txValue.Text = m_szOriginal
    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class
