''' <summary>
''' Holds a named list of groups, each with its own list of key and value strings, and writes or
''' reads the whole tree as XML through XmlSerializer. Both shared functions catch every exception
''' and return False instead of throwing, so callers must check the result.
''' </summary>
Public Class ClsSDWeight
    Public DefName As String
    Public Weight As New List(Of tobj)

    Public Class tobj
        Public name As String
        Public items As New List(Of item)
    End Class

    Public Class item
        Public key As String
        Public val As String
    End Class

    Public Shared Function FileSave(ByVal filePath As String, ByRef obj As ClsSDWeight) As Boolean
        Try
            Dim xmlserializer As New System.Xml.Serialization.XmlSerializer(GetType(ClsSDWeight))
            ' FileMode.Create truncates an existing file, so a failed Serialize can leave it
            ' partly written.
            Using fs1 As New System.IO.FileStream(filePath, System.IO.FileMode.Create)
                xmlserializer.Serialize(fs1, obj)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Shared Function FileLoad(ByVal filePath As String, ByRef obj As ClsSDWeight) As Boolean
        Try
            Dim xmlserializer As New System.Xml.Serialization.XmlSerializer(GetType(ClsSDWeight))
            Using fs1 As New System.IO.FileStream(filePath, System.IO.FileMode.Open)
                ' obj is reassigned only after Deserialize returns, so on failure the caller keeps
                ' the object it passed in.
                obj = CType(xmlserializer.Deserialize(fs1), ClsSDWeight)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
