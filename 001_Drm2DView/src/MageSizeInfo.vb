' Keeps five slot tables of size entries, each holding a Tekkin and a Starlap set keyed by the
' diameters in D_TEKKIN. It can reset the tables to built-in values, mark one slot as the current
' selection, and save and load all of them through an XML file. Initialize fills the slots with
' hard-coded values. GetMageSize, GetSelectMageSize and GetName then read them by E_TYPE index, so
' an Initialize overload or FileLoad must run first, because the list starts as Nothing. FileSave
' flattens every slot into two lists of MageSizeSerialize records tagged with slot and diameter
' and serializes the object, and FileLoad reads those records back into fresh slots.
Imports System.IO
Imports System.Xml.Serialization
Imports DrmInterface
Public Class MageSizeInfo

    ''' <summary>
    ''' These fourteen diameters are the only accepted keys. FileSave walks this array to pull
    ''' entries out of each slot, and FileLoad rejects any record whose diameter is not listed here.
    ''' </summary>
    Public Shared ReadOnly D_TEKKIN() As Integer = {6, 8, 10, 13, 16, 19, 22, 25, 29, 32, 35, 38, 41, 51}
    ''' <summary>
    ''' Linear search over D_TEKKIN. For example, IsD(13) returns True and IsD(12) returns False.
    ''' </summary>
    Public Shared Function IsD(ByVal value As Integer) As Boolean
        Dim c As Integer
        For Each c In D_TEKKIN
            If c = value Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' E_TYPE values are used directly as list indexes. ALL (-1) is only a selector meaning every
    ''' slot in Initialize. S and E are aliases that bound the loops from 0 to 4, giving five slots.
    ''' </summary>
    Public Enum E_TYPE
        ALL = -1
        KensetsuShou = 0
        DouroKoudan = 1
        Ramen = 2
        User1 = 3
        User2 = 4
        S = KensetsuShou
        E = User2
    End Enum
    ''' <summary>
    ''' Holds one InputMageSizeData per slot in E_TYPE order. Being private, it is not written by
    ''' XmlSerializer, which is why FileSave copies it into the public flat lists.
    ''' </summary>
    Private m_nMageSizeList As List(Of InputMageSizeData)
    ''' <summary>
    ''' Public, so it is written to and read from the XML file. GetSelectMageSize uses it as a list
    ''' index, and a value outside 0 to 4 makes that lookup throw.
    ''' </summary>
    Public m_iSelectIdx As Integer
    ''' <summary>
    ''' Resets the selection to slot 0 and then rebuilds all five tables from built-in values.
    ''' </summary>
    Public Sub Initialize()
        m_iSelectIdx = 0
        Initialize(E_TYPE.ALL)
    End Sub
    ''' <summary>
    ''' Rebuilds only the slot named by type, or all slots for ALL, and leaves the other slots as
    ''' they are.
    ''' </summary>
    Public Sub Initialize(ByVal type As E_TYPE)
        Dim ms As InputMageSizeData

        ' A List indexer can only replace existing elements, so on first use five placeholder
        ' elements are added before the indexed assignments below. All five start as the single
        ' empty instance created here until a branch replaces them. The capacity argument is only
        ' a starting size, and the list grows to five.
        If m_nMageSizeList Is Nothing Then
            ms = New InputMageSizeData()
            m_nMageSizeList = New List(Of InputMageSizeData)(4)
            For idx As E_TYPE = E_TYPE.S To E_TYPE.E
                m_nMageSizeList.Add(ms)
            Next
        End If

        ' Slot 0 defaults: the Tekkin second argument is 3×D (13→39) and the fourth is 12×D
        ' (13→156), while the Starlap fourth argument is 6×D (13→78).
        If type = E_TYPE.ALL Or type = E_TYPE.KensetsuShou Then
            ms = New InputMageSizeData()
            ms.AddTekkin(6, 18.0F, 28.0F, 72.0F)
            ms.AddTekkin(8, 24.0F, 38.0F, 96.0F)
            ms.AddTekkin(10, 30.0F, 47.0F, 120.0F)
            ms.AddTekkin(13, 39.0F, 61.0F, 156.0F)
            ms.AddTekkin(16, 48.0F, 75.0F, 192.0F)
            ms.AddTekkin(19, 57.0F, 90.0F, 228.0F)
            ms.AddTekkin(22, 66.0F, 104.0F, 264.0F)
            ms.AddTekkin(25, 75.0F, 118.0F, 300.0F)
            ms.AddTekkin(29, 87.0F, 137.0F, 348.0F)
            ms.AddTekkin(32, 96.0F, 151.0F, 384.0F)
            ms.AddTekkin(35, 105.0F, 165.0F, 420.0F)
            ms.AddTekkin(38, 114.0F, 179.0F, 456.0F)
            ms.AddTekkin(41, 123.0F, 193.0F, 492.0F)
            ms.AddTekkin(51, 153.0F, 240.0F, 612.0F)
            ms.AddStarlap(6, 15.0F, 24.0F, 36.0F)
            ms.AddStarlap(8, 20.5F, 31.0F, 48.0F)
            ms.AddStarlap(10, 25.0F, 39.0F, 60.0F)
            ms.AddStarlap(13, 32.5F, 51.0F, 78.0F)
            ms.AddStarlap(16, 40.0F, 63.0F, 96.0F)
            ms.AddStarlap(19, 47.5F, 75.0F, 114.0F)
            ms.AddStarlap(22, 55.0F, 86.0F, 132.0F)
            ms.AddStarlap(25, 62.5F, 98.0F, 150.0F)
            ms.AddStarlap(29, 72.5F, 114.0F, 174.0F)
            ms.AddStarlap(32, 80.0F, 126.0F, 192.0F)
            ms.AddStarlap(35, 87.5F, 137.0F, 210.0F)
            ms.AddStarlap(38, 95.0F, 149.0F, 228.0F)
            ms.AddStarlap(41, 102.5F, 161.0F, 246.0F)
            ms.AddStarlap(51, 127.5F, 200.0F, 306.0F)
            m_nMageSizeList(E_TYPE.KensetsuShou) = ms
        End If

        ' Slot 1 has the same Tekkin values as slot 0, but its Starlap fourth argument is 12×D
        ' instead of 6×D (13→156 rather than 78).
        If type = E_TYPE.ALL Or type = E_TYPE.DouroKoudan Then
            ms = New InputMageSizeData()
            ms.AddTekkin(6, 18.0F, 28.0F, 72.0F)
            ms.AddTekkin(8, 24.0F, 38.0F, 96.0F)
            ms.AddTekkin(10, 30.0F, 47.0F, 120.0F)
            ms.AddTekkin(13, 39.0F, 61.0F, 156.0F)
            ms.AddTekkin(16, 48.0F, 75.0F, 192.0F)
            ms.AddTekkin(19, 57.0F, 90.0F, 228.0F)
            ms.AddTekkin(22, 66.0F, 104.0F, 264.0F)
            ms.AddTekkin(25, 75.0F, 118.0F, 300.0F)
            ms.AddTekkin(29, 87.0F, 137.0F, 348.0F)
            ms.AddTekkin(32, 96.0F, 151.0F, 384.0F)
            ms.AddTekkin(35, 105.0F, 165.0F, 420.0F)
            ms.AddTekkin(38, 114.0F, 179.0F, 456.0F)
            ms.AddTekkin(41, 123.0F, 193.0F, 492.0F)
            ms.AddTekkin(51, 153.0F, 240.0F, 612.0F)
            ms.AddStarlap(6, 15.0F, 24.0F, 72.0F)
            ms.AddStarlap(8, 20.5F, 31.0F, 96.0F)
            ms.AddStarlap(10, 25.0F, 39.0F, 120.0F)
            ms.AddStarlap(13, 32.5F, 51.0F, 156.0F)
            ms.AddStarlap(16, 40.0F, 63.0F, 192.0F)
            ms.AddStarlap(19, 47.5F, 75.0F, 228.0F)
            ms.AddStarlap(22, 55.0F, 86.0F, 264.0F)
            ms.AddStarlap(25, 62.5F, 98.0F, 300.0F)
            ms.AddStarlap(29, 72.5F, 114.0F, 348.0F)
            ms.AddStarlap(32, 80.0F, 126.0F, 384.0F)
            ms.AddStarlap(35, 87.5F, 137.0F, 420.0F)
            ms.AddStarlap(38, 95.0F, 149.0F, 456.0F)
            ms.AddStarlap(41, 102.5F, 161.0F, 492.0F)
            ms.AddStarlap(51, 127.5F, 200.0F, 612.0F)
            m_nMageSizeList(E_TYPE.DouroKoudan) = ms
        End If

        ' Slot 2 matches slot 0 for diameters 6 and 8 and for all Starlap values. From 10 upward
        ' its Tekkin second and third arguments are much larger (10→105 and 165, against 30 and
        ' 47).
        If type = E_TYPE.ALL Or type = E_TYPE.Ramen Then
            ms = New InputMageSizeData()
            ms.AddTekkin(6, 18.0F, 28.0F, 72.0F)
            ms.AddTekkin(8, 24.0F, 38.0F, 96.0F)
            ms.AddTekkin(10, 105.0F, 165.0F, 120.0F)
            ms.AddTekkin(13, 140.0F, 220.0F, 156.0F)
            ms.AddTekkin(16, 170.0F, 267.0F, 192.0F)
            ms.AddTekkin(19, 200.0F, 314.0F, 228.0F)
            ms.AddTekkin(22, 240.0F, 377.0F, 264.0F)
            ms.AddTekkin(25, 270.0F, 424.0F, 300.0F)
            ms.AddTekkin(29, 310.0F, 487.0F, 348.0F)
            ms.AddTekkin(32, 340.0F, 534.0F, 384.0F)
            ms.AddTekkin(35, 370.0F, 581.0F, 420.0F)
            ms.AddTekkin(38, 400.0F, 628.0F, 456.0F)
            ms.AddTekkin(41, 430.0F, 675.0F, 492.0F)
            ms.AddTekkin(51, 540.0F, 848.0F, 612.0F)

            ms.AddStarlap(6, 15.0F, 24.0F, 36.0F)
            ms.AddStarlap(8, 20.5F, 31.0F, 48.0F)
            ms.AddStarlap(10, 25.0F, 39.0F, 60.0F)
            ms.AddStarlap(13, 32.5F, 51.0F, 78.0F)
            ms.AddStarlap(16, 40.0F, 63.0F, 96.0F)
            ms.AddStarlap(19, 47.5F, 75.0F, 114.0F)
            ms.AddStarlap(22, 55.0F, 86.0F, 132.0F)
            ms.AddStarlap(25, 62.5F, 98.0F, 150.0F)
            ms.AddStarlap(29, 72.5F, 114.0F, 174.0F)
            ms.AddStarlap(32, 80.0F, 126.0F, 192.0F)
            ms.AddStarlap(35, 87.5F, 137.0F, 210.0F)
            ms.AddStarlap(38, 95.0F, 149.0F, 228.0F)
            ms.AddStarlap(41, 102.5F, 161.0F, 246.0F)
            ms.AddStarlap(51, 127.5F, 200.0F, 306.0F)
            m_nMageSizeList(E_TYPE.Ramen) = ms
        End If

        ' Slot 3 uses a Tekkin second argument of 5.5×D from 10 upward (10→55, 51→280.5) with
        ' smaller third arguments, and the same Starlap fourth arguments as slot 1.
        If type = E_TYPE.ALL Or type = E_TYPE.User1 Then
            ms = New InputMageSizeData()
            ms.AddTekkin(6, 18.0F, 28.0F, 72.0F)
            ms.AddTekkin(8, 24.0F, 38.0F, 96.0F)
            ms.AddTekkin(10, 55.0F, 43.0F, 120.0F)
            ms.AddTekkin(13, 71.5F, 56.0F, 156.0F)
            ms.AddTekkin(16, 88.0F, 69.0F, 192.0F)
            ms.AddTekkin(19, 104.5F, 82.0F, 228.0F)
            ms.AddTekkin(22, 121.0F, 95.0F, 264.0F)
            ms.AddTekkin(25, 137.5F, 108.0F, 300.0F)
            ms.AddTekkin(29, 159.5F, 125.0F, 348.0F)
            ms.AddTekkin(32, 176.0F, 138.0F, 384.0F)
            ms.AddTekkin(35, 192.5F, 151.0F, 420.0F)
            ms.AddTekkin(38, 209.0F, 164.0F, 456.0F)
            ms.AddTekkin(41, 225.5F, 177.0F, 492.0F)
            ms.AddTekkin(51, 280.5F, 220.0F, 612.0F)
            ms.AddStarlap(6, 15.0F, 24.0F, 72.0F)
            ms.AddStarlap(8, 20.5F, 31.0F, 96.0F)
            ms.AddStarlap(10, 25.0F, 39.0F, 120.0F)
            ms.AddStarlap(13, 32.5F, 51.0F, 156.0F)
            ms.AddStarlap(16, 40.0F, 63.0F, 192.0F)
            ms.AddStarlap(19, 47.5F, 75.0F, 228.0F)
            ms.AddStarlap(22, 55.0F, 86.0F, 264.0F)
            ms.AddStarlap(25, 62.5F, 98.0F, 300.0F)
            ms.AddStarlap(29, 72.5F, 114.0F, 348.0F)
            ms.AddStarlap(32, 80.0F, 126.0F, 384.0F)
            ms.AddStarlap(35, 87.5F, 137.0F, 420.0F)
            ms.AddStarlap(38, 95.0F, 149.0F, 456.0F)
            ms.AddStarlap(41, 102.5F, 161.0F, 492.0F)
            ms.AddStarlap(51, 127.5F, 200.0F, 612.0F)
            m_nMageSizeList(E_TYPE.User1) = ms
        End If


        ' Slot 4 holds exactly the same values as slot 0, so resetting it gives the slot 0
        ' defaults.
        If type = E_TYPE.ALL Or type = E_TYPE.User2 Then
            ms = New InputMageSizeData()
            ms.AddTekkin(6, 18.0F, 28.0F, 72.0F)
            ms.AddTekkin(8, 24.0F, 38.0F, 96.0F)
            ms.AddTekkin(10, 30.0F, 47.0F, 120.0F)
            ms.AddTekkin(13, 39.0F, 61.0F, 156.0F)
            ms.AddTekkin(16, 48.0F, 75.0F, 192.0F)
            ms.AddTekkin(19, 57.0F, 90.0F, 228.0F)
            ms.AddTekkin(22, 66.0F, 104.0F, 264.0F)
            ms.AddTekkin(25, 75.0F, 118.0F, 300.0F)
            ms.AddTekkin(29, 87.0F, 137.0F, 348.0F)
            ms.AddTekkin(32, 96.0F, 151.0F, 384.0F)
            ms.AddTekkin(35, 105.0F, 165.0F, 420.0F)
            ms.AddTekkin(38, 114.0F, 179.0F, 456.0F)
            ms.AddTekkin(41, 123.0F, 193.0F, 492.0F)
            ms.AddTekkin(51, 153.0F, 240.0F, 612.0F)
            ms.AddStarlap(6, 15.0F, 24.0F, 36.0F)
            ms.AddStarlap(8, 20.5F, 31.0F, 48.0F)
            ms.AddStarlap(10, 25.0F, 39.0F, 60.0F)
            ms.AddStarlap(13, 32.5F, 51.0F, 78.0F)
            ms.AddStarlap(16, 40.0F, 63.0F, 96.0F)
            ms.AddStarlap(19, 47.5F, 75.0F, 114.0F)
            ms.AddStarlap(22, 55.0F, 86.0F, 132.0F)
            ms.AddStarlap(25, 62.5F, 98.0F, 150.0F)
            ms.AddStarlap(29, 72.5F, 114.0F, 174.0F)
            ms.AddStarlap(32, 80.0F, 126.0F, 192.0F)
            ms.AddStarlap(35, 87.5F, 137.0F, 210.0F)
            ms.AddStarlap(38, 95.0F, 149.0F, 228.0F)
            ms.AddStarlap(41, 102.5F, 161.0F, 246.0F)
            ms.AddStarlap(51, 127.5F, 200.0F, 306.0F)
            m_nMageSizeList(E_TYPE.User2) = ms
        End If
    End Sub


    ''' <summary>
    ''' ALL or any value outside 0 to 4 makes the list indexer throw ArgumentOutOfRangeException.
    ''' Calling this before Initialize or FileLoad fails because the list is still Nothing.
    ''' </summary>
    Public Function GetMageSize(ByVal idx As E_TYPE) As InputMageSizeData
        Dim ms As InputMageSizeData
        ms = m_nMageSizeList(idx)
        Return ms
    End Function

    ''' <summary>
    ''' Same lookup as GetMageSize, but driven by m_iSelectIdx, which FileLoad takes from the file
    ''' without a range check.
    ''' </summary>
    Public Function GetSelectMageSize() As InputMageSizeData
        Dim ms As InputMageSizeData
        ms = m_nMageSizeList(m_iSelectIdx)
        Return ms

    End Function
    ''' <summary>
    ''' Maps each slot to a fixed display label. ALL and any other value fall through and return
    ''' Nothing, so callers must allow for that.
    ''' </summary>
    Public Function GetName(ByVal idx As E_TYPE) As String
        Select Case idx
            Case E_TYPE.KensetsuShou
                Return "国交省"
            Case E_TYPE.DouroKoudan
                Return "NEXCO"
            Case E_TYPE.Ramen
                Return "国交省(ラーメン構造)"
            Case E_TYPE.User1
                Return "ユーザー①"
            Case E_TYPE.User2
                Return "ユーザー②"
        End Select
        Return Nothing
    End Function

    ''' <summary>
    ''' Writes 5 slots × 14 diameters = 70 records into each list. Every diameter in D_TEKKIN must
    ''' be present in both sets of every slot, because entries are fetched by diameter key. Returns
    ''' False after showing the error if anything fails.
    ''' </summary>
    Public Function FileSave(ByVal filePath As String) As Boolean
        Dim INS As InputMageSizeData
        Try

            ' New lists are created on each call so that repeated saves do not append duplicate
            ' records.
            m_nTekkinSerialize = New List(Of MageSizeSerialize)()
            m_nStarlapSerialize = New List(Of MageSizeSerialize)()
            Dim ser As MageSizeSerialize
            Dim ts As InputMageSizeData.MageSize
            Dim D As Integer
            For idx As Integer = E_TYPE.S To E_TYPE.E

                INS = m_nMageSizeList(idx)

                For Each D In D_TEKKIN
                    ts = CType(INS.nTekkin(D), InputMageSizeData.MageSize)
                    ser = New MageSizeSerialize()
                    ' The slot index travels with each record so that FileLoad can route it back
                    ' to the same slot.
                    ser.type = idx
                    ser.D = D
                    ser.R = ts.R
                    ser.a = ts.a
                    ser.b = ts.b
                    m_nTekkinSerialize.Add(ser)
                Next
                For Each D In D_TEKKIN
                    ts = CType(INS.nStarlap(D), InputMageSizeData.MageSize)
                    ser = New MageSizeSerialize()
                    ser.type = idx
                    ser.D = D
                    ser.R = ts.R
                    ser.a = ts.a
                    ser.b = ts.b
                    m_nStarlapSerialize.Add(ser)
                Next
            Next

        ' Only instance public fields are written: m_iSelectIdx and the two record lists. The
        ' shared D_TEKKIN and the private slot list are left out. FileMode.Create overwrites any
        ' existing file.
        Dim sirial As XmlSerializer = New XmlSerializer(GetType(MageSizeInfo))
        Using fs As FileStream = New FileStream(filePath, FileMode.Create)
            sirial.Serialize(fs, Me)
        End Using
        Catch ex As Exception
            ' By this point the record lists may be only partly built; they are left as they are.
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' These lists exist as the XML payload. On a saving instance they keep the last saved
    ''' snapshot. FileLoad reads records from a separate deserialized instance, so these fields on
    ''' Me are not refreshed by a load.
    ''' </summary>
    Public m_nTekkinSerialize As List(Of MageSizeSerialize)
    Public m_nStarlapSerialize As List(Of MageSizeSerialize)

    ''' <summary>
    ''' One flattened entry carrying its slot index, diameter and three values. The fields are
    ''' public so that XmlSerializer includes them.
    ''' </summary>
    Public Class MageSizeSerialize
        Public type As Integer
        Public D As Integer
        Public R As Single
        Public a As Single
        Public b As Single
    End Class
    Public Function FileLoad(ByVal filePath As String) As Boolean
        Try
            ' Deserializes into a separate instance msif and then copies from it, because
            ' XmlSerializer cannot fill Me in place.
            Dim sirial As XmlSerializer = New XmlSerializer(GetType(MageSizeInfo))
            Dim msif As MageSizeInfo
            Using fs As FileStream = New FileStream(filePath, FileMode.Open)
                msif = CType(sirial.Deserialize(fs), MageSizeInfo)
            End Using

            ' The current tables are discarded here, before any record is checked. If a later step
            ' returns False, nothing restores the earlier tables, so the list may be empty or only
            ' partly filled.
            m_nMageSizeList = New List(Of InputMageSizeData)(4)

            Dim msd As InputMageSizeData
            ' Five distinct empty instances are created so that each slot collects only its own
            ' records.
            For idx As E_TYPE = E_TYPE.S To E_TYPE.E
                msd = New InputMageSizeData()
                m_nMageSizeList.Add(msd)
            Next

            ' Selection index copied straight from the file.
            m_iSelectIdx = msif.m_iSelectIdx
            For Each ms As MageSizeSerialize In msif.m_nTekkinSerialize
                ' A record with, for example, D = 12 fails IsD, which shows a warning and stops
                ' the load with False.
                If IsD(ms.D) = False Then
                    MsgBox("鉄筋径が不正です。[" & ms.D & "]" & vbCrLf & "初期状態で読み込みます。", MsgBoxStyle.Exclamation, My.Resources.MsgBoxTitle)
                    Return False
                End If
                ' ms.type selects the slot. A value outside 0 to 4 throws, is caught below, and
                ' ends the load with False.
                msd = m_nMageSizeList(ms.type)
                msd.AddTekkin(ms.D, ms.R, ms.a, ms.b)
            Next
            For Each ms As MageSizeSerialize In msif.m_nStarlapSerialize
                If IsD(ms.D) = False Then
                    MsgBox("スターラップ径が不正です。[" & ms.D & "]" & vbCrLf & " 初期状態で読み込みます。", MsgBoxStyle.Exclamation, My.Resources.MsgBoxTitle)
                    Return False
                End If
                msd = m_nMageSizeList(ms.type)
                msd.AddStarlap(ms.D, ms.R, ms.a, ms.b)
            Next
        Catch ex As Exception
            ' Any exception, such as a missing file, malformed XML or a bad slot index, returns
            ' False with no message, unlike FileSave and the diameter checks above.
            Return False
        End Try
        Return True
    End Function
End Class
