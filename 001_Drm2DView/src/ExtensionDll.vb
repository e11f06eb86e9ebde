Imports System.IO
Imports System.Xml.Serialization

''' <summary>
''' Dll情報
''' </summary>
''' <remarks></remarks>
Public Class ExtensionDll
    ''' <summary>
    ''' Public fields map to XML elements of the same name, so renaming one stops existing extension
    ''' files from loading into it.
    ''' </summary>
    Public HelpFile As String

    ''' <summary>
    ''' Dll構造体
    ''' </summary>
    ''' <remarks></remarks>
    Public Structure DLLInfo
        ''' <summary>
        ''' Dim inside a Structure makes these fields public, so XmlSerializer reads FileName and
        ''' ClassName from elements with those names.
        ''' </summary>
        Dim FileName As String '! Dllファイルのパス
        Dim ClassName As String '! クラス名
    End Structure

    Public InputDll As DLLInfo '!処理用Dll
    Public Draw2DDll As DLLInfo '! 2D描画Dll
    Public Draw3DDll As DLLInfo '! 3D描画Dll
    Public FileConvDll As DLLInfo ' ファイルコンバートDll

    ''' <summary>
    ''' ファイル読み込み
    ''' </summary>
    ''' <param name="filePath">読み込みファイルパス</param>
    ''' <param name="obj">拡張Dll情報構造体</param>
    ''' <returns>True:成功/False:失敗</returns>
    ''' <remarks></remarks>
    Public Shared Function FileLoad(filePath As String, ByRef obj As ExtensionDll) As Boolean
        ' obj is replaced only after a full deserialization; on any failure it keeps the caller's
        ' value and False is returned.
        Try
            ' XmlSerializerオブジェクトを作成
            ' オブジェクトの型を指定する
            Dim serializer As New XmlSerializer(GetType(ExtensionDll))
            ' 読み込むファイルを開く
            Using fs As New System.IO.FileStream( _
            filePath, System.IO.FileMode.Open)

            ' XMLファイルから読み込み、逆シリアル化する
            obj = CType(serializer.Deserialize(fs), ExtensionDll)

            End Using

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

End Class
