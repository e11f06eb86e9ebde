Imports System.Collections.Generic
''' <summary>
''' 入力プログラムのインターフェースを定義する
''' </summary>
''' <remarks></remarks>
Public Interface IInput
#Region "被りデータの作成"
    ''' <summary>
    ''' It creates.
    ''' 被りデータを作成します
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function CreateDataInstance() As Object
#End Region

#Region "入力ファイルの拡張子を取得する"
    ''' <summary>
    ''' Getting extension of input file.
    ''' 入力ファイルの拡張子を取得します。
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetFileExtension() As String
#End Region

#Region "入力項目の一覧を取得する"
    ''' <summary>
    ''' It gets a list of input item of Koyzo.
    ''' 構造物の入力項目の一覧を取得します。
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="list">The list.一覧</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetInputListKouzou(ByRef data As Object, ByRef list As List(Of InputItem)) As Boolean
    ''' <summary>
    ''' It gets a list of input items of Haikin.
    ''' 配筋の入力項目の一覧を取得します。
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="list">The list.一覧</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetInputListHaikin(ByRef data As Object, ByRef list As List(Of InputItem)) As Boolean
#End Region

#Region "入力項目のエラーを返す"
    ''' <summary>
    ''' It errors of input item of Kouzou.
    ''' 構造物の入力項目のエラーを返します
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsInputCheckKouzou(ByRef data As Object, index As Integer, Optional ByRef errors As List(Of String) = Nothing) As Boolean
    ''' <summary>
    ''' It errors of input item of Haikin.
    ''' 配筋の入力項目のエラーを返します
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsInputCheckHaikin(ByRef data As Object, index As Integer, Optional ByRef errors As List(Of String) = Nothing) As Boolean
#End Region

#Region "入力項目の有効無効を返す"
    ''' <summary>
    ''' It enables invalidity of input item of Kouzou.
    ''' 構造物の入力項目の有効無効を返します。
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsInputEnableKouzou(ByRef data As Object, index As Integer) As Boolean
    ''' <summary>
    ''' It enables invalidity of input item of Haikin.
    ''' 配筋の入力項目の有効無効を返します。
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function IsInputEnableHaikin(ByRef data As Object, index As Integer) As Boolean
#End Region

#Region "入力用ダイアログの起動"
    ''' <summary>
    ''' It opens a dialog for entry of Kouzou.
    ''' 構造物の入力用ダイアログを起動します
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function OpenInputDialogKouzou(ByRef data As Object, index As Integer, bCheck As Boolean) As Boolean
    ''' <summary>
    ''' It opens a dialog for entry of Haikin.
    ''' 配筋の入力用ダイアログを起動します
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="index">The index.インデックス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function OpenInputDialogHaikin(ByRef data As Object, index As Integer, bCheck As Boolean) As Boolean
#End Region

#Region "入力ファイルのロード/セーブをする"
    ''' <summary>
    ''' Load input file.
    ''' 入力ファイルのロードをします。
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="path">The path.パス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Load(ByRef data As Object, path As String) As Boolean
    ''' <summary>
    ''' Save input file.
    ''' データをファイルにセーブします
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="path">The path.パス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Save(ByRef data As Object, path As String) As Boolean
#End Region

#Region "計算プログラムの呼び出し"

    ''' <summary>
    ''' 計算プログラムの呼び出しを行うためのデータを作成する
    ''' </summary>
    ''' <param name="data">入力データ</param>
    ''' <param name="drawData">作成する描画用データ</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function ConvertDataToDrawData(ByRef data As Object, ByRef drawData As Object) As Boolean

#End Region

#Region "印刷の実行"
    ''' <summary>
    ''' 印刷の実行をする
    ''' </summary>
    ''' <param name="data">The data.データ</param>
    ''' <param name="nPrinterPath">印刷するデータの値</param>
    ''' <param name="isDirect">Printing shows blind.trueは印刷ダイアログを表示しない、falseは表示する</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function Print(ByRef data As Object, ByRef baseData As InputBaseData, nPrinterPath As String, Optional ByVal isDirect As Boolean = False) As Boolean
#End Region

#Region "アプリケーションのタイトルを返す"
    ''' <summary>
    ''' 表示するアプリケーションのタイトルを返す
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetApplicationTitle() As String
#End Region

#Region "リンクされているアプリケーションキーを返す"
    ''' <summary>
    ''' リンクされている計算・描画アプリケーションとの連携キーを返す。
    ''' アプリケーションの排他などに使用する
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetLinkedKey() As String
#End Region

End Interface
#Region "入力項目用の構造体"
''' <summary>
''' 入力データの名称と、チェックボックスの有効無効を保持する構造体
''' </summary>
''' <remarks></remarks>
Public Structure InputItem
    ''' <summary>
    ''' 名前
    ''' </summary>
    ''' <remarks></remarks>
    Dim name As String
    ''' <summary>
    ''' 入力項目の対応するインデックス
    ''' </summary>
    ''' <remarks></remarks>
    Dim index As Short
    ''' <summary>
    ''' チェックボックスの有効無効
    ''' </summary>
    ''' <remarks></remarks>
    Dim enabled As Boolean
End Structure
#End Region
