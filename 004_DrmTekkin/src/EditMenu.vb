''' <summary>
''' Row menu of the variable-length table (Henka): retSelect 0 delete, 1 insert, 2 clear, 3 copy,
''' 4 paste; -1 when closed without a choice.
''' </summary>
Public Class EditMenu

    Public retSelect As Short = -1

    Private Sub MenuButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles DeleteButton.Click, InsertButton.Click, ClearButton.Click, CopyButton.Click, PasteButton.Click
        retSelect = CShort(CType(sender, Button).Tag)
        Me.Close()
    End Sub

End Class
