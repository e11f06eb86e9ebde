' Lets the user pick one conversion type from a list handed in by the caller. The type names fill
' the combo box, and OK maps the chosen name back to its type code in m_iSelectType.
Imports DrmInterface

Public Class FileConvert

    Private m_nTypeList As List(Of ConvertType)
    Public m_iSelectType As Integer

    Public Sub New(ByRef list As List(Of ConvertType))
        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        m_nTypeList = list

    End Sub

    Private Sub FileConvert_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        For Each li As ConvertType In m_nTypeList
            cbTypeList.Items.Add(li.name)
        Next

        ' The list must hold at least one entry, since index 0 is selected.
        cbTypeList.SelectedIndex = 0
        ' This stays -1 after Cancel or when no name matches.
        m_iSelectType = -1

    End Sub

    Private Sub btOK_Click(sender As Object, e As EventArgs) Handles btOK.Click

        For Each li As ConvertType In m_nTypeList

            If li.name = cbTypeList.SelectedItem Then
                m_iSelectType = li.type
                Exit For
            End If
        Next

        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
End Class
