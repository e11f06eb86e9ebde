''' <summary>
''' 出力ファイル作成時に発生する例外
''' </summary>
Public Class SxfOutputException
    Inherits System.Exception

    ''' <summary>
    ''' エラーメッセージを引数とした初期化クラス
    ''' </summary>
    ''' <param name="msg">エラーメッセージ</param>
    Sub New(ByVal msg As String)
        ' Passing msg to the base class makes it the Message text.
        MyBase.New(msg)
    End Sub

End Class
