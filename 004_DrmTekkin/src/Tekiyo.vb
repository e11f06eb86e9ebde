''' <summary>
''' Holds a list of entries, each with key, type, ang and icon strings and a list of wk1 and wk2
''' string pairs, and saves or loads the whole list as XML through XmlSerializer. Both shared
''' functions return False on any exception instead of throwing, so callers must check the result.
''' </summary>
Public Class Tekiyo
    Public Tek As New List(Of tobj)

    Public Class tobj
        Public key As String
        Public type As String
        Public ang As String
        Public icon As String
        Public items As New List(Of item)
    End Class

    Public Class item
        Public wk1 As String
        Public wk2 As String
    End Class

    Public Shared Function FileSave(ByVal filePath As String, ByRef obj As Tekiyo) As Boolean
        Try
            Dim xmlserializer As New System.Xml.Serialization.XmlSerializer(GetType(Tekiyo))
            ' FileMode.Create replaces any existing file, so a failed write can leave it
            ' truncated.
            Using fs1 As New System.IO.FileStream(filePath, System.IO.FileMode.Create)
                xmlserializer.Serialize(fs1, obj)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Shared Function FileLoad(ByVal filePath As String, ByRef obj As Tekiyo) As Boolean
        Try
            Dim xmlserializer As New System.Xml.Serialization.XmlSerializer(GetType(Tekiyo))
            Using fs1 As New System.IO.FileStream(filePath, System.IO.FileMode.Open)
                ' The caller's obj changes only after deserialization succeeds; on failure it
                ' keeps its previous value.
                obj = CType(xmlserializer.Deserialize(fs1), Tekiyo)
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
End Class
