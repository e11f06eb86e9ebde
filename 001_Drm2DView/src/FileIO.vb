' Saves and restores two FileInc values as one XML document through XmlSerializer, which writes
' this class's public fields. FileSave and FileLoad report errors only through their False result.
Imports DrmInterface
Imports System.IO
Imports System.Xml.Serialization

Public Class FileIO

    Public m_nKouzouFileInc As FileInc
    Public m_nHaikinFileInc As FileInc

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
            Dim serializer As New XmlSerializer(GetType(FileIO))
            ' 書き込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Create)
            ' シリアル化し、XMLファイルに保存する
            serializer.Serialize(fs, Me)
            ' 閉じる
            End Using

        Catch ex As Exception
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

        ' FileMode.Open throws when the file does not exist, and that is caught and returned as
        ' False.
        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(FileIO))
            ' 読み込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Open)
            ' XMLファイルから読み込み、逆シリアル化する
            Dim obj As FileIO
            obj = CType(serializer.Deserialize(fs), FileIO)
            ' Copying the fields into Me, rather than returning a new object, lets callers keep
            ' their existing reference. A missing or malformed file leaves both fields untouched.
            Me.m_nKouzouFileInc = obj.m_nKouzouFileInc
            Me.m_nHaikinFileInc = obj.m_nHaikinFileInc

            End Using

        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function
End Class
