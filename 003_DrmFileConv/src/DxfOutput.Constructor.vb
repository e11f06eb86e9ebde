Imports DrmInterface

Partial Public Class DxfOutput
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ByRef would let this constructor replace the caller's variable. Here the argument is only
    ''' read and stored, so caller and dialog share one FileInc.
    ''' </summary>
    Public Sub New(ByRef inFileInc As FileInc)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_FileInc = inFileInc
        ' Each dialog starts with its own empty conversion settings and entity table, so nothing
        ' carries over from an earlier export dialog.
        m_DxfConvertInfo = New DxfConvertInfo
        m_tblEntities = New Hashtable
    End Sub

    ''' <summary>
    ''' ドキュメントの全ページ数バッファ
    ''' </summary>
    Dim m_aPageCnt(35) As Short
End Class
