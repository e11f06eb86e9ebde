''' <summary>
''' A selection dialog that fills a combo box with the names of the layouts in the owning
''' LayoutForm's current layout list. When the horizontal, vertical or cross button is pressed, it
''' finds the layout whose name equals the combo box text, asks LayoutForm to move that layout, and
''' closes. Load and each click both read GetNowLayoutList, so the names shown and the layout that
''' is matched come from the same source.
''' </summary>
Public Class BaseLineFit
    Private m_nLayoutForm As LayoutForm

    Sub New(ByRef nLayoutForm As LayoutForm)

        m_nLayoutForm = nLayoutForm

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

    End Sub

    Private Sub BaseLineFit_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' When IsDrawMsg returns False the combo box stays empty, so every button press ends in
        ' the "select an object" message.
        If (m_nLayoutForm.IsDrawMsg() = False) Then
            Exit Sub
        End If

        'レイアウトを基準に決定していく
        Dim nNowList As List(Of DrawProc.LayoutInfo) = Me.m_nLayoutForm.GetDrawProc().GetNowLayoutList()

        For Each nLayut As DrawProc.LayoutInfo In nNowList
            Me.cbObject.Items.Add(nLayut.Name)
        Next

    End Sub

    Private Function GetSelectLayoutInfo() As DrawProc.LayoutInfo
        Dim nNowList As List(Of DrawProc.LayoutInfo) = Me.m_nLayoutForm.GetDrawProc().GetNowLayoutList()

        For Each nLayut As DrawProc.LayoutInfo In nNowList
            ' Matching is by exact name text, so with duplicate names the first layout in the list
            ' is returned.
            If (Me.cbObject.Text = nLayut.Name) Then
                Return nLayut
            End If
        Next

        MsgBox("オブジェクトを選択して下さい。", MsgBoxStyle.Information, My.Resources.MsgBoxTitle)
        ' This runs when the text is empty or typed by hand and matches no name; callers then exit
        ' and leave the dialog open.
        Return Nothing
    End Function

    Private Sub btCancel_Click(sender As Object, e As EventArgs) Handles btCancel.Click
        Me.Close()
    End Sub

    Private Sub btHorizon_Click(sender As Object, e As EventArgs) Handles btHorizon.Click
        Dim nLayoutInfo As DrawProc.LayoutInfo = GetSelectLayoutInfo()
        If (nLayoutInfo Is Nothing) Then
            Exit Sub
        End If

        Me.m_nLayoutForm.MoveHorizon(nLayoutInfo)

        Me.Close()
    End Sub

    Private Sub btVertical_Click(sender As Object, e As EventArgs) Handles btVertical.Click
        Dim nLayoutInfo As DrawProc.LayoutInfo = GetSelectLayoutInfo()
        If (nLayoutInfo Is Nothing) Then
            Exit Sub
        End If

        Me.m_nLayoutForm.MoveVertical(nLayoutInfo)

        Me.Close()
    End Sub

    Private Sub btCross_Click(sender As Object, e As EventArgs) Handles btCross.Click
        Dim nLayoutInfo As DrawProc.LayoutInfo = GetSelectLayoutInfo()
        If (nLayoutInfo Is Nothing) Then
            Exit Sub
        End If

        Me.m_nLayoutForm.MoveCross(nLayoutInfo)

        Me.Close()
    End Sub

End Class
