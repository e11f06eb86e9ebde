' Keeps two lists of file paths, each capped at ten entries, with the most recent last: one for
' opened files and one for drawing-input files. Both lists can be saved to and restored from an
' XML file. Add and AddInput share the same move-to-end and trim logic. FileSave writes the public
' list fields as XML, and FileLoad swaps in the lists read back from such a file.
Imports System.IO
Imports System.Xml.Serialization

Public Class FileHistory

    Public m_nFileList As List(Of String)
    Public m_nFileInputList As List(Of String)

    Public Sub New()

        m_nFileList = New List(Of String)
        m_nFileInputList = New List(Of String)
    End Sub

    ''' <summary>
    ''' ファイルリストの登録
    ''' </summary>
    ''' <param name="nFilePath">登録するファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function Add(nFilePath As String) As Boolean

        ' A path already present is removed first, so it appears only once, at the end. Exit For
        ' leaves the loop right after Remove, before the enumerator can fail on the changed list.
        For Each li As String In m_nFileList
            If nFilePath = li Then
                m_nFileList.Remove(li)
                Exit For
            End If
        Next

        m_nFileList.Add(nFilePath)

        ' Index 0 holds the oldest entry. Adding an 11th new path to a full list of 10 drops the
        ' first entry, leaving 10.
        If m_nFileList.Count > 10 Then
            m_nFileList.RemoveAt(0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' 図面作成ファイルリストの登録
    ''' </summary>
    ''' <param name="nFilePath">登録するファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function AddInput(nFilePath As String) As Boolean

        For Each li As String In m_nFileInputList
            If nFilePath = li Then
                m_nFileInputList.Remove(li)
                Exit For
            End If
        Next

        m_nFileInputList.Add(nFilePath)

        If m_nFileInputList.Count > 10 Then
            m_nFileInputList.RemoveAt(0)
        End If

        Return True
    End Function

    ''' <summary>
    ''' ファイル保存
    ''' </summary>
    ''' <param name="filePath">保存ファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function FileSave(filePath As String) As Boolean

        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(FileHistory))
            ' 書き込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Create)
            ' シリアル化し、XMLファイルに保存する
            serializer.Serialize(fs, Me)
            ' 閉じる
            End Using

        Catch ex As Exception
            ' Save failures are shown to the user, while load failures below are silent.
            MsgBox(ex.Message, vbCritical, My.Resources.MsgBoxTitle)
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' ファイル読み込み
    ''' </summary>
    ''' <param name="filePath">読み込みファイルパス</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Function FileLoad(filePath As String) As Boolean

        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(FileHistory))
            ' 読み込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Open)
            ' XMLファイルから読み込み、逆シリアル化する
            Dim obj As FileHistory
            obj = CType(serializer.Deserialize(fs), FileHistory)
            ' Both lists are replaced only after the whole file deserializes. On any error the
            ' current lists stay as they were.
            Me.m_nFileList = obj.m_nFileList
            Me.m_nFileInputList = obj.m_nFileInputList
            End Using

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function


End Class
