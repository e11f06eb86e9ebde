''' <summary>
''' DRM標準の例外クラス
''' </summary>
''' <remarks></remarks>
Public Class DrmException
    Inherits ApplicationException
    ''' <summary>
    ''' Constructor. Use if there were things provided Message to ApplicationException.コンストラクタ。ApplicationExceptionに有っ用意されてMessageを渡して使用する
    ''' </summary>
    ''' <param name="Message"></param>
    ''' <remarks></remarks>
    Public Sub New(Message As String)
        ' The message is passed to ApplicationException unchanged and is what Message returns. No
        ' inner exception is kept.
        MyBase.New(Message)
    End Sub
End Class
