Imports DrmInterface

''' <summary>
''' ファイル変換DLLの入口。Drm2DView が FileConvClassName の名前で読み込み、
''' ファイルコンバーターの選択肢と変換ダイアログを提供する。
''' </summary>
Public Class FileConverter
    Implements IFileConverter

    ''' <summary>DXF出力 (DxfOutput)</summary>
    Public Const TypeDxf As Short = 0
    ''' <summary>SXF出力 (SxfOutput、SFC/P21 はダイアログで選ぶ)</summary>
    Public Const TypeSxf As Short = 1

    ''' <summary>
    ''' Appends two entries to the caller's list, DXF then SXF, and always returns True. It does not
    ''' clear entries already in the list, and the caller must create the list first. Each entry's
    ''' type is the constant that FileConvert later matches.
    ''' </summary>
    Public Function GetConvertTypeList(ByRef list As List(Of ConvertType)) As Boolean Implements IFileConverter.GetConvertTypeList
        Dim dxf As ConvertType
        dxf.name = My.Resources.DxfOutputTitle
        dxf.type = TypeDxf
        list.Add(dxf)

        Dim sxf As ConvertType
        sxf.name = My.Resources.SxfOutputTitle
        sxf.type = TypeSxf
        list.Add(sxf)
        Return True
    End Function

    ''' <summary>
    ''' index は選ばれた ConvertType.type。該当するダイアログを図面データの上で開く。
    ''' </summary>
    Public Function FileConvert(ByRef data As FileInc, index As Integer) As Boolean Implements IFileConverter.FileConvert
        ' index is compared with the two type constants. Any other value returns False and opens
        ' no dialog.
        Select Case index
            Case TypeDxf
                Using dlg As New DxfOutput(data)
                    dlg.ShowDialog()
                End Using
            Case TypeSxf
                Using dlg As New SxfOutput(data)
                    dlg.ShowDialog()
                End Using
            Case Else
                Return False
        End Select
        ' True is returned once the dialog closes, whatever the user chose in it.
        Return True
    End Function
End Class
