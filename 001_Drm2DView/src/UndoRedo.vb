' Keeps undo/redo history as snapshots of the two global data sets g_nKouzouFileInc and
' g_nHaikinFileInc. SavePoint stores deep copies after the current position, Undo and Redo move
' the position and restore deep copies into the globals, and SetFileSavePoint records the position
' at the last file save for the change checks. Initialize must run before a new document is
' recorded; the list is never shortened, and m_nMaxList marks how much of it is valid.
Imports DrmInterface

'Undo-Redo用
Public Class UndoRedo

    Private m_nSaveList As New List(Of FileIO) 'データとファイル更新日時の退避配列（List型）
    Private m_nPos As Integer = -1              'Listポインタ
    ''' <summary>
    ''' Logical end of the history. Entries at or beyond it stay in the list but are unreachable by
    ''' Redo.
    ''' </summary>
    Private m_nMaxList As Integer = 0           'List数
    Private m_nFileSavePos As Integer = 0       'File保存時のm_nPos位置

#Region "公開メソッド"
    Public Sub Initialize()
        m_nPos = -1
        m_nMaxList = 0
        m_nFileSavePos = 0
        m_nSaveList = New List(Of FileIO)
    End Sub

    Public Sub SetFileSavePoint()
        m_nFileSavePos = m_nPos
    End Sub

    Public Sub SavePoint()
        Dim saveItem As New FileIO()

        m_nPos = m_nPos + 1
        saveItem.m_nKouzouFileInc = g_nKouzouFileInc.DeepCopy
        saveItem.m_nHaikinFileInc = g_nHaikinFileInc.DeepCopy
        ' Example: five entries, undone back to m_nPos = 1. SavePoint sets m_nPos to 2, overwrites
        ' entry 2 and sets m_nMaxList to 3, so entries 3 and 4 can no longer be redone.
        If m_nPos < m_nSaveList.Count Then
            m_nSaveList(m_nPos) = saveItem
            m_nMaxList = m_nPos + 1
        Else
            m_nSaveList.Add(saveItem)
            m_nMaxList = m_nSaveList.Count
        End If
        Dim kouzouFileInc As FileInc, haikinFileInc As FileInc
        ' index - 1 is the last physical entry, which can lie beyond m_nMaxList after an
        ' overwrite.
        Dim index As Integer = m_nSaveList.Count
        If m_nSaveList(index - 1).m_nKouzouFileInc.RecVol.KanriTblVol = 0 Or m_nSaveList(index - 1).m_nHaikinFileInc.RecVol.KanriTblVol = 0 Then
            Exit Sub    '別スレッドで処理中の場合はNOP
        End If
        ' Back-fills earlier entries whose data set is empty. It walks from the last entry toward
        ' 0, giving each empty snapshot the nearest later non-empty one. Example: volumes [0, 0,
        ' 5] become all entries sharing entry 2's data.
        If m_nSaveList(0).m_nKouzouFileInc.RecVol.KanriTblVol = 0 Then
            kouzouFileInc = m_nSaveList(index - 1).m_nKouzouFileInc
            For i As Integer = index - 2 To 0 Step -1
                If m_nSaveList(i).m_nKouzouFileInc.RecVol.KanriTblVol = 0 Then
                    m_nSaveList(i).m_nKouzouFileInc = kouzouFileInc
                Else
                    kouzouFileInc = m_nSaveList(i).m_nKouzouFileInc
                End If
            Next
        End If
        If m_nSaveList(0).m_nHaikinFileInc.RecVol.KanriTblVol = 0 Then
            haikinFileInc = m_nSaveList(index - 1).m_nHaikinFileInc
            For i As Integer = index - 2 To 0 Step -1
                If m_nSaveList(i).m_nHaikinFileInc.RecVol.KanriTblVol = 0 Then
                    m_nSaveList(i).m_nHaikinFileInc = haikinFileInc
                Else
                    haikinFileInc = m_nSaveList(i).m_nHaikinFileInc
                End If
            Next
        End If
    End Sub

    Public Sub Undo()
        If m_nMaxList = 0 Then Exit Sub
        m_nPos = m_nPos - 1
        ' Undo at the first entry stays there and restores entry 0 again.
        If m_nPos < 0 Then m_nPos = 0
        g_nKouzouFileInc = m_nSaveList.Item(m_nPos).m_nKouzouFileInc.DeepCopy
        g_nHaikinFileInc = m_nSaveList.Item(m_nPos).m_nHaikinFileInc.DeepCopy
    End Sub

    Public Sub Redo()
        If m_nMaxList = 0 Then Exit Sub
        m_nPos = m_nPos + 1
        If m_nPos >= m_nMaxList Then
            m_nPos = m_nMaxList - 1
        End If
        g_nKouzouFileInc = m_nSaveList.Item(m_nPos).m_nKouzouFileInc.DeepCopy
        g_nHaikinFileInc = m_nSaveList.Item(m_nPos).m_nHaikinFileInc.DeepCopy
    End Sub

    Public Function IsFileSave(ByVal nOpenFile As String) As Boolean
        ' With no open file name, any recorded snapshot counts as unsaved.
        If nOpenFile Is Nothing Then
            Return (m_nPos <> -1)
        End If
        Return (m_nPos <> m_nFileSavePos)
    End Function

    'Open直後の初期状態をUNDO、REDOの配列に格納
    Public Sub InitReturn()
        If m_nPos <= 0 Then
            'Open後処理の中でinitializeが呼ばれているから０番目はUndo管理の中には
            'なにもない状態になる。その結果１番目のlist登録をinitReturnが行う
            Exit Sub
        End If
        ' 複製を渡す（そのまま渡すと以後の編集が初期状態の退避データを書き換える）
        g_nKouzouFileInc = m_nSaveList(0).m_nKouzouFileInc.DeepCopy
        g_nHaikinFileInc = m_nSaveList(0).m_nHaikinFileInc.DeepCopy
        ' The restored opening state is recorded as a new entry after m_nPos, so the return can be
        ' undone and later entries drop out of redo.
        Call SavePoint()
    End Sub

    Public Function IsUndo() As Boolean
        ' Entry 0 is the initial state, so undo needs m_nPos of at least 1.
        Return CBool(IIf(m_nPos > 0 And m_nMaxList > 0, True, False))

    End Function

    Public Function IsRedo() As Boolean
        ' Example: m_nMaxList = 3 and m_nPos = 1 gives 1 < 2, so Redo is available.
        Return CBool(IIf(m_nPos < m_nMaxList - 1 And m_nMaxList > 0, True, False))
    End Function
    Public Function IsChangeKouzou() As Boolean
        If m_nSaveList.Count = 0 Then
            'まっさらから始めてインポートする場合はundoリストがなくkouzouのデータもないのでfalseが戻る
            Return False
        End If
        ' A change is reported only when entry 0 holds structural data, the position differs from
        ' the last save, and at least two entries follow entry 0.
        Return (m_nSaveList(0).m_nKouzouFileInc.RecVol.KanriTblVol > 0 And m_nFileSavePos <> m_nPos) And m_nPos > 1
    End Function
    Public Function IsChangeHaikin() As Boolean
        If m_nSaveList.Count = 0 Then
            'まっさらから始めてインポートする場合はundoリストがなくhaikinのデータもないのでfalseが戻る
            Return False
        End If
        Return (m_nSaveList(0).m_nHaikinFileInc.RecVol.KanriTblVol > 0 And m_nFileSavePos <> m_nPos) And m_nPos > 1
    End Function
#End Region


End Class
