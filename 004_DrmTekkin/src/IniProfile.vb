' Holds an INI-style table in memory and saves it as XML. IniTbl is a list of sections, and each
' section keeps its own list of key/value pairs. getValue and setValue search sections in list
' order, then keys in list order, and act only on the first match. setValue adds a key only to a
' section that already exists, so callers create a section first with setSection. FileSave and
' FileLoad write or read the whole object with XmlSerializer, and DeepCopy passes it through the
' same serializer in memory.
Imports System.Xml.Serialization
Imports System.IO

Public Class IniProfile
    ''' <summary>
    ''' Key and Value are public read/write fields, so XmlSerializer can write and read this pair.
    ''' </summary>
    Structure KeyAndValue(Of TKey, TValue)
        Public Key As TKey
        Public Value As TValue

        Public Sub New(ByVal pair As KeyValuePair(Of TKey, TValue))
            Key = pair.Key
            Value = pair.Value
        End Sub

    End Structure

    Public Class T_Section
        Public Section As String
        Public dict As List(Of KeyAndValue(Of String, String)) = New List(Of KeyAndValue(Of String, String))

    End Class
    Public IniTbl As List(Of T_Section) = New List(Of T_Section)

    Public Function getValue(ByVal section As String, ByVal key As String, ByVal defaultStr As String) As String
        For Each s As T_Section In Me.IniTbl
            If s.Section = section Then
                For Each t As KeyAndValue(Of String, String) In s.dict
                    If t.Key = key Then
                        Return t.Value
                    End If
                Next
                ' A matching section without the key ends the search here, so later sections with
                ' the same name are never checked.
                Return defaultStr
            End If
        Next

        Return defaultStr
    End Function

    Public Function setValue(ByVal section As String, ByVal key As String, ByVal val As String) As Boolean
        For i As Integer = 0 To Me.IniTbl.Count - 1
            Dim s As T_Section = Me.IniTbl(i)
            If s.Section = section Then
                For j As Integer = 0 To s.dict.Count - 1
                    ' KeyAndValue is a value type, so t is a copy and the changed copy has to be
                    ' stored back into s.dict(j).
                    Dim t As KeyAndValue(Of String, String) = s.dict(j)
                    If t.Key = key Then
                        t.Value = val
                        s.dict(j) = t
                        Me.IniTbl(i) = s
                        Return True
                    End If
                Next
                ' A key that is missing from an existing section is appended to the end of that
                ' section.
                s.dict.Add(New KeyAndValue(Of String, String)(New KeyValuePair(Of String, String)(key, val)))
                Return True
            End If
        Next
        ' No section with this name exists, so nothing is stored and False is returned.
        Return False
    End Function

    Public Function getSection(ByVal section As String) As T_Section
        For Each s As T_Section In Me.IniTbl
            If s.Section = section Then
                Return s
            End If
        Next
        ' The fallback section has Section = Nothing and is not added to IniTbl, so changes to it
        ' are lost unless it is passed to setSection.
        Return New T_Section()
    End Function

    Public Function setSection(ByVal section As String, ByVal sec As T_Section) As Boolean
        For Each s As T_Section In Me.IniTbl
            If s.Section = section Then
                ' Setting a List item changes its version, so the loop must return at once rather
                ' than continue the For Each.
                Me.IniTbl(Me.IniTbl.IndexOf(s)) = sec
                Return True
            End If
        Next
        ' The Section field of sec is not checked against the section argument, so the stored name
        ' comes from sec.
        Me.IniTbl.Add(sec)
        ' The return value is True when a section was replaced and False when one was appended.
        Return False
    End Function


    ''' <summary>
    ''' 結果をファイルに保存
    ''' </summary>
    Public Shared Function FileSave(ByVal filePath As String, ByRef obj As IniProfile) As Boolean
        Try
            Dim xs As New XmlSerializer(GetType(IniProfile))
            ' FileMode.Create replaces any existing file.
            Using Fs As New FileStream(filePath, FileMode.Create)
                xs.Serialize(Fs, obj)
            End Using
        Catch ex As Exception
            ' Any failure, whether in I/O or in serialization, is reported only as False.
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' ファイルから値を取得
    ''' </summary>
    Public Shared Function FileLoad(ByVal filePath As String, ByRef obj As IniProfile) As Boolean
        Try
            Dim xs As New XmlSerializer(GetType(IniProfile))
            Using Fs As New FileStream(filePath, FileMode.Open)
                ' obj is replaced only after deserialization succeeds, so on failure the caller's
                ' object is left as it was.
                obj = CType(xs.Deserialize(Fs), IniProfile)
            End Using
        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' データの複製
    ''' </summary>
    Public Function DeepCopy() As IniProfile
        Try
            Dim xs As New XmlSerializer(GetType(IniProfile))
            Dim ms As New MemoryStream()
            xs.Serialize(ms, Me)
            ' The stream is rewound to the start, because Deserialize reads from the current
            ' position, which sits at the end after Serialize.
            ms.Position = 0
            Dim target As IniProfile = CType(xs.Deserialize(ms), IniProfile)
            ms.Close()
            Return target
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            ' A failure shows a message box and returns Nothing, so callers must check the result.
            Return Nothing
        End Try
    End Function
End Class
