''' <summary>
''' 変換形式の名称と種類を保持する構造体
''' </summary>
''' <remarks></remarks>
Public Structure ConvertType
    ''' <summary>
    ''' 名前
    ''' </summary>
    ''' <remarks></remarks>
    Dim name As String
    ''' <summary>
    ''' 変換形式の種類
    ''' </summary>
    ''' <remarks></remarks>
    Dim type As Short
End Structure

''' <summary>
''' ファイル変換インターフェース
''' </summary>
''' <remarks></remarks>
Public Interface IFileConverter
    ''' <summary>
    ''' 変換形式の一覧を取得する
    ''' </summary>
    ''' <param name="list">一覧</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetConvertTypeList(ByRef list As List(Of ConvertType)) As Boolean

    ''' <summary>
    ''' ファイルを変換する
    ''' </summary>
    ''' <param name="data">図形データ</param>
    ''' <param name="index">変換形式のインデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function FileConvert(ByRef data As FileInc, index As Integer) As Boolean
End Interface
