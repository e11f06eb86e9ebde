' Holds two lists of fixed-size string arrays and saves or restores the whole object as XML with
' XmlSerializer. FileSave and FileLoad catch every exception and return False instead, so callers
' must check the result.
Imports System.IO
Imports System.Xml.Serialization

Public Class ClipBoard
#Region "T_TekkinLine & T_HenkaLine"
    Public Class T_TekkinLine

        Public Lines(12) As String
    End Class
    Public Class T_HenkaLine
        ''' <summary>
        ''' Upper bound 10 gives 11 strings per line.
        ''' </summary>
        Public Lines(10) As String
    End Class

    ''' <summary>
    ''' XmlSerializer needs this public parameterless constructor to build the object when loading.
    ''' </summary>
    Public Sub New()
    End Sub
#End Region

#Region "FileSave & FileLoad"
    Public Shared Function FileSave(ByVal filePath As String, ByRef obj As ClipBoard) As Boolean
        Try
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(ClipBoard))
            ' FileMode.Create truncates an existing file before writing.
            Using stream As FileStream = New FileStream(filePath, FileMode.Create)
                serializer.Serialize(stream, obj) ' シリアライズする
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    Public Shared Function FileLoad(ByVal filePath As String, ByRef obj As ClipBoard) As Boolean
        Try
            Dim serializer As XmlSerializer = New XmlSerializer(GetType(ClipBoard))
            Using stream As FileStream = New FileStream(filePath, FileMode.Open)
                ' obj is assigned only when deserialization succeeds; on failure the caller's
                ' object is left as it was.
                obj = serializer.Deserialize(stream) ' デシリアライズする
            End Using
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "パブリック変数"
    Public TekkinClip As New List(Of T_TekkinLine)
    Public HenkaClip As New List(Of T_HenkaLine)

#End Region
End Class
