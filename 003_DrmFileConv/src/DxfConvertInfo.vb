' Holds the DXF conversion settings: three DXF definition tables (layers, line types and text
' styles), four lookup tables, and one fallback style name. The lookup tables map source-side
' names or numbers onto names or color numbers in the DXF tables. Initialize fills every table
' with built-in defaults. It then pads the three DXF tables with blank rows up to fixed row
' counts. FileSave and FileLoad round-trip the whole object as XML through XmlSerializer, which
' writes and reads the public fields. FileLoad copies the loaded values onto the current instance
' instead of returning a new object.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization 'For XMLSerializer

'************************************************************************************************************************************************************************************
'クラス名       :DxfConvertInfo
'
'クラス概要     :DXF変換設定情報クラス
'
'作成日時       :2019.04.08
'
'更新履歴       :
'
'************************************************************************************************************************************************************************************
Public Class DxfConvertInfo
    '固定値
    Public Const MAX_ROWS_DXF_LAYER As Integer = 20     'DXFレイヤタブの表示可能行数
    ''' <summary>
    ''' These are minimum counts used by FillDxfLists. A list that is already longer, for example
    ''' one loaded from a file, is neither trimmed nor padded.
    ''' </summary>
    Public Const MAX_ROWS_DXF_LTYPE As Integer = 10     'DXFレイヤタイプタブの表示可能行数
    Public Const MAX_ROWS_DXF_STYLE As Integer = 10     'DXFレイヤスタイルタブの表示可能行数

    'メンバ変数
    Public m_lstDxfLayer As New List(Of T_DXF_LAYER)
    ''' <summary>
    ''' Every field in the record classes below is a String, numeric ones included, so colors,
    ''' heights and pattern lengths are stored and serialized as text.
    ''' </summary>
    Public m_lstDxfLtype As New List(Of T_DXF_LTYPE)
    Public m_lstDxfStyle As New List(Of T_DXF_STYLE)

    ''' <summary>
    ''' Each Dxf* value in these lookup lists is matched by plain string to a Name or color in the
    ''' DXF tables above. The match holds only as the Initialize methods set it up.
    ''' </summary>
    Public m_lstConvLayer As New List(Of T_CONVERT_LAYER)
    Public m_lstConvPen As New List(Of T_CONVERT_PEN)
    Public m_lstConvLtype As New List(Of T_CONVERT_LTYPE)
    Public m_lstConvStyle As New List(Of T_CONVERT_STYLE)
    ''' <summary>
    ''' Has no initializer, so it stays Nothing until InitializeConvertStyle or FileLoad assigns it.
    ''' </summary>
    Public m_otherConvStyle As String

    'DXFレイヤ定義
    Public Class T_DXF_LAYER
        Public Name As String
        Public ColorNumber As String
        Public LtypeName As String
    End Class

    'DXFレイヤタイプ定義
    Public Class T_DXF_LTYPE
        Public Name As String
        Public Description As String
        Public PatternLength As String
        Public Pattern As String
    End Class

    'DXFレイヤスタイル定義
    Public Class T_DXF_STYLE
        Public Name As String
        Public Height As String
        Public WidthFactor As String
        Public Angle As String
        Public PrimaryFontName As String
        Public BigFontName As String
    End Class

    'レイヤコード/DXFレイヤ対照定義
    Public Class T_CONVERT_LAYER
        Public LayerName As String
        Public DxfLayerName As String
    End Class

    'ペン番号サイズ/DXFペン番号対照定義
    Public Class T_CONVERT_PEN
        Public ColorNumber As String
        Public DxfColorNumber As String
    End Class

    'ラインタイプ対照定義
    Public Class T_CONVERT_LTYPE
        Public LtypeName As String
        Public DxfLtypeName As String
    End Class

    'スタイル対照定義
    Public Class T_CONVERT_STYLE
        Public StyleName As String
        Public DxfStyleName As String
    End Class

    ''' <summary>
    ''' Rebuilds every table from the built-in defaults. Any values already held by the instance are
    ''' discarded, because each step replaces its list.
    ''' </summary>
    Public Sub Initialize()
        '初期値のセット
        InitializeDxfLayer()
        InitializeDxfLtype()
        InitializeDxfStyle()
        ' Padding must come after the three DXF initializers. Each of them assigns a fresh list,
        ' so blank rows added earlier would be lost.
        FillDxfLists()

        ' The lookup tables are not padded; they keep exactly the records their initializers add.
        InitializeConvertLayer()
        InitializeConvertPen()
        InitializeConvertLtype()
        InitializeConvertStyle()
    End Sub

    '空行のレコード追加
    Public Sub FillDxfLists()
        'レイヤ
        While (m_lstDxfLayer.Count < MAX_ROWS_DXF_LAYER)
            ' Blank rows use empty strings rather than Nothing, so XmlSerializer writes them as
            ' empty elements and they survive a save and load. With the defaults, 18 layers get 2
            ' blank rows to reach 20.
            Dim T As New T_DXF_LAYER
            T.Name = ""
            T.ColorNumber = ""
            T.LtypeName = ""
            m_lstDxfLayer.Add(T)
        End While
        'ラインタイプ
        While (m_lstDxfLtype.Count < MAX_ROWS_DXF_LTYPE)
            ' With the defaults, 7 line types get 3 blank rows to reach 10.
            Dim T As New T_DXF_LTYPE
            T.Name = ""
            T.Description = ""
            T.PatternLength = ""
            T.Pattern = ""
            m_lstDxfLtype.Add(T)
        End While
        'スタイル
        While (m_lstDxfStyle.Count < MAX_ROWS_DXF_STYLE)
            ' With the defaults, 2 styles get 8 blank rows to reach 10.
            Dim T As New T_DXF_STYLE
            T.Name = ""
            T.Height = ""
            T.WidthFactor = ""
            T.Angle = ""
            T.PrimaryFontName = ""
            T.BigFontName = ""
            m_lstDxfStyle.Add(T)
        End While
    End Sub

    'DXFレイヤの初期設定
    Public Sub InitializeDxfLayer()
        Dim no As Short = 1
        ' Assigning a new list drops all current layers, including any blank padding rows.
        m_lstDxfLayer = New List(Of T_DXF_LAYER)

        '0 レイヤ設定
        Dim d0 As New T_DXF_LAYER
        ' Layer "0" comes first and is the only default layer without a counterpart in
        ' InitializeConvertLayer.
        d0.Name = "0"
        d0.ColorNumber = "3"
        ' Every default layer uses CONTINUOUS, which is the first Name defined in
        ' InitializeDxfLtype.
        d0.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d0)

        '1 外形寸法
        no = no + 1
        Dim d1 As New T_DXF_LAYER
        ' The 17 layers from SBARV through HOJO appear in the same order as the DxfLayerName
        ' values in InitializeConvertLayer.
        d1.Name = "SBARV"
        d1.ColorNumber = "2"
        d1.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d1)

        '2 外形寸法
        no = no + 1
        Dim d2 As New T_DXF_LAYER
        d2.Name = "SBARH"
        d2.ColorNumber = "2"
        d2.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d2)

        '3 外形寸法
        no = no + 1
        Dim d3 As New T_DXF_LAYER
        d3.Name = "SBARL"
        d3.ColorNumber = "2"
        d3.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d3)

        '4 外形寸法
        no = no + 1
        Dim d4 As New T_DXF_LAYER
        d4.Name = "SBARR"
        d4.ColorNumber = "2"
        d4.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d4)

        '5 外形寸法
        no = no + 1
        Dim d5 As New T_DXF_LAYER
        d5.Name = "SCOMP"
        d5.ColorNumber = "2"
        d5.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d5)

        '6 外形寸法
        no = no + 1
        Dim d6 As New T_DXF_LAYER
        d6.Name = "SSECT"
        d6.ColorNumber = "2"
        d6.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d6)

        '7 加工
        no = no + 1
        Dim d7 As New T_DXF_LAYER
        d7.Name = "SKUMI"
        d7.ColorNumber = "2"
        d7.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d7)

        '8 外形線
        no = no + 1
        Dim d8 As New T_DXF_LAYER
        d8.Name = "OLINE"
        d8.ColorNumber = "7"
        d8.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d8)

        '9 外形からの引き出し線
        no = no + 1
        Dim d9 As New T_DXF_LAYER
        d9.Name = "HIKI"
        d9.ColorNumber = "4"
        d9.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d9)

        '10 外形寸法の引き出し線
        no = no + 1
        Dim d10 As New T_DXF_LAYER
        d10.Name = "HSUNP"
        d10.ColorNumber = "4"
        d10.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d10)

        '11 加工寸法
        no = no + 1
        Dim d11 As New T_DXF_LAYER
        d11.Name = "KAKO"
        d11.ColorNumber = "2"
        d11.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d11)

        '12 加工からの引き出し線
        no = no + 1
        Dim d12 As New T_DXF_LAYER
        d12.Name = "KSUNP"
        d12.ColorNumber = "4"
        d12.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d12)

        '13 輪郭枠
        no = no + 1
        Dim d13 As New T_DXF_LAYER
        d13.Name = "HWAKU"
        d13.ColorNumber = "6"
        d13.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d13)

        '14 番号
        no = no + 1
        Dim d14 As New T_DXF_LAYER
        d14.Name = "HNUM"
        d14.ColorNumber = "3"
        d14.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d14)

        '15 表題
        no = no + 1
        Dim d15 As New T_DXF_LAYER
        d15.Name = "TITLE"
        d15.ColorNumber = "1"
        d15.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d15)

        '16 その他
        no = no + 1
        Dim d16 As New T_DXF_LAYER
        d16.Name = "OTHER"
        d16.ColorNumber = "7"
        d16.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d16)

        '17 補助
        no = no + 1
        Dim d17 As New T_DXF_LAYER
        d17.Name = "HOJO"
        d17.ColorNumber = "7"
        d17.LtypeName = "CONTINUOUS"
        m_lstDxfLayer.Add(d17)

        no = no + 1
    End Sub


    'DXFレイヤタイプの初期設定
    Public Sub InitializeDxfLtype()
        Dim no As Short = 1
        ' Assigning a new list drops all current line types, including any blank padding rows.
        m_lstDxfLtype = New List(Of T_DXF_LTYPE)

        '001
        Dim T1 As New T_DXF_LTYPE
        T1.Name = "CONTINUOUS"
        T1.Description = "-----------------"
        T1.PatternLength = "0"
        T1.Pattern = "0.0"
        m_lstDxfLtype.Add(T1)

        '002
        no = no + 1
        Dim T2 As New T_DXF_LTYPE
        T2.Name = "DASHED"
        T2.Description = "-- -- -- -- -- --"
        T2.PatternLength = "1"
        T2.Pattern = "0.0,0.0"
        m_lstDxfLtype.Add(T2)

        '003
        no = no + 1
        Dim T3 As New T_DXF_LTYPE
        T3.Name = "HIDDEN"
        T3.Description = "--  --  --  --  -"
        ' PatternLength is the sum of the absolute dash and gap values: 3.0 + 2.0 = 5. Negative
        ' entries are gaps.
        T3.PatternLength = "5"
        T3.Pattern = "3.0,-2.0"
        m_lstDxfLtype.Add(T3)

        '004
        no = no + 1
        Dim T4 As New T_DXF_LTYPE
        ' CENTER and DOT are defined here, but no default record in InitializeConvertLtype targets
        ' them.
        T4.Name = "CENTER"
        T4.Description = "-------- - ------"
        ' 15.5 + 1.5 + 1.5 + 1.5 = 20.
        T4.PatternLength = "20"
        T4.Pattern = "15.5,-1.5,1.5,-1.5"
        m_lstDxfLtype.Add(T4)

        '005
        no = no + 1
        Dim T5 As New T_DXF_LTYPE
        T5.Name = "DOT"
        T5.Description = "................."
        T5.PatternLength = "0"
        T5.Pattern = "0.0,0.0"
        m_lstDxfLtype.Add(T5)

        '006
        no = no + 1
        Dim T6 As New T_DXF_LTYPE
        T6.Name = "DASHDOT"
        T6.Description = "__ . __ . __ . __"
        ' 0.5 + 0.25 + 0.0 + 0.25 = 1. A 0.0 entry is a dot.
        T6.PatternLength = "1"
        T6.Pattern = "0.5,-0.25,0.0,-0.25"
        m_lstDxfLtype.Add(T6)

        '007
        no = no + 1
        Dim T7 As New T_DXF_LTYPE
        T7.Name = "DIVIDE"
        T7.Description = "__ . . __ . . __"
        ' 0.5 + 0.25 + 0.0 + 0.25 + 0.0 + 0.25 = 1.25.
        T7.PatternLength = "1.25"
        T7.Pattern = "0.5,-0.25,0.0,-0.25,0.0,-0.25"
        m_lstDxfLtype.Add(T7)

        no = no + 1
    End Sub

    '初期データセット(レイヤスタイル)
    Public Sub InitializeDxfStyle()
        Dim no As Short = 1
        ' Assigning a new list drops all current styles, including any blank padding rows.
        m_lstDxfStyle = New List(Of T_DXF_STYLE)
        '001
        Dim T1 As New T_DXF_STYLE
        ' STANDARD is the target of every default style mapping and of m_otherConvStyle. KANJI is
        ' defined, but no default mapping points to it.
        T1.Name = "STANDARD"
        T1.Height = "0.0"
        T1.WidthFactor = "1.0"
        T1.Angle = "0.0"
        T1.PrimaryFontName = "monotxt"
        T1.BigFontName = "BIGFONT.SHX"
        m_lstDxfStyle.Add(T1)

        '002
        no = no + 1
        Dim T2 As New T_DXF_STYLE
        T2.Name = "KANJI"
        T2.Height = "0.0"
        T2.WidthFactor = "1.0"
        T2.Angle = "0.0"
        T2.PrimaryFontName = "monotxt"
        T2.BigFontName = "BIGFONT.SHX"
        m_lstDxfStyle.Add(T2)

        no = no + 1
    End Sub

    'レイヤコード/DXFレイヤ対照設定
    Public Sub InitializeConvertLayer()
        Dim rec As T_CONVERT_LAYER

        ' Assigning a new list discards any existing mappings, including ones loaded from a file.
        m_lstConvLayer = New List(Of T_CONVERT_LAYER)

        '図形-ファイル変換時のレイヤ自動設定
        '1 SBARV
        rec = New T_CONVERT_LAYER
        ' LayerName is empty in all 17 default records, so the defaults preset only the DXF side
        ' of each pair.
        rec.LayerName = ""
        rec.DxfLayerName = "SBARV"
        m_lstConvLayer.Add(rec)

        '2 SBARH
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SBARH"
        m_lstConvLayer.Add(rec)

        '3 SBARL
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SBARL"
        m_lstConvLayer.Add(rec)

        '4 SBARR
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SBARR"
        m_lstConvLayer.Add(rec)

        '5 SCOMP
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SCOMP"
        m_lstConvLayer.Add(rec)

        '6 SSECT
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SSECT"
        m_lstConvLayer.Add(rec)

        '7 SKUMI
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "SKUMI"
        m_lstConvLayer.Add(rec)

        '8 OLINE
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "OLINE"
        m_lstConvLayer.Add(rec)

        '9 HIKI
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "HIKI"
        m_lstConvLayer.Add(rec)

        '10 HSUNP
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "HSUNP"
        m_lstConvLayer.Add(rec)

        '11 KAKO
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "KAKO"
        m_lstConvLayer.Add(rec)

        '12 KSUNP
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "KSUNP"
        m_lstConvLayer.Add(rec)

        '13 HWAKU
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "HWAKU"
        m_lstConvLayer.Add(rec)

        '14 HNUM
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "HNUM"
        m_lstConvLayer.Add(rec)

        '15 TITLE
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "TITLE"
        m_lstConvLayer.Add(rec)

        '16 OTHER
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "OTHER"
        m_lstConvLayer.Add(rec)

        '17 HOJO
        rec = New T_CONVERT_LAYER
        rec.LayerName = ""
        rec.DxfLayerName = "HOJO"
        m_lstConvLayer.Add(rec)
    End Sub


    'ペン番号サイズ/DXFペン番号対照設定
    '（AutoCADのペン番号　1～255）
    Public Sub InitializeConvertPen()
        ' no starts at 0 and is incremented after each record, so ColorNumber runs from "0" to "7"
        ' across the eight records.
        Dim no As Short = 0
        m_lstConvPen = New List(Of T_CONVERT_PEN)

        '1 00
        Dim rec1 As New T_CONVERT_PEN
        ' Trace: the first record gets ColorNumber "0" and DxfColorNumber "1". Records 2 through 7
        ' likewise map n to n + 1.
        rec1.ColorNumber = no.ToString
        rec1.DxfColorNumber = "1"
        m_lstConvPen.Add(rec1)
        no = no + 1

        '2 01
        Dim rec2 As New T_CONVERT_PEN
        rec2.ColorNumber = no.ToString
        rec2.DxfColorNumber = "2"
        m_lstConvPen.Add(rec2)
        no = no + 1

        '3 02
        Dim rec3 As New T_CONVERT_PEN
        rec3.ColorNumber = no.ToString
        rec3.DxfColorNumber = "3"
        m_lstConvPen.Add(rec3)
        no = no + 1

        '4 03
        Dim rec4 As New T_CONVERT_PEN
        rec4.ColorNumber = no.ToString
        rec4.DxfColorNumber = "4"
        m_lstConvPen.Add(rec4)
        no = no + 1

        '5 04
        Dim rec5 As New T_CONVERT_PEN
        rec5.ColorNumber = no.ToString
        rec5.DxfColorNumber = "5"
        m_lstConvPen.Add(rec5)
        no = no + 1

        '6 05
        Dim rec6 As New T_CONVERT_PEN
        rec6.ColorNumber = no.ToString
        rec6.DxfColorNumber = "6"
        m_lstConvPen.Add(rec6)
        no = no + 1

        '7 06
        Dim rec7 As New T_CONVERT_PEN
        rec7.ColorNumber = no.ToString
        rec7.DxfColorNumber = "7"
        m_lstConvPen.Add(rec7)
        no = no + 1

        '8 07
        Dim rec8 As New T_CONVERT_PEN
        rec8.ColorNumber = no.ToString
        ' The eighth record maps "7" to "0", breaking the n + 1 pattern of the earlier records.
        rec8.DxfColorNumber = "0"
        m_lstConvPen.Add(rec8)
        no = no + 1
    End Sub

    '初期データセット
    Public Sub InitializeConvertLtype()
        Dim rec As T_CONVERT_LTYPE

        ' Assigning a new list discards any existing line type mappings.
        m_lstConvLtype = New List(Of T_CONVERT_LTYPE)

        '1 実線(DEFAULT)
        rec = New T_CONVERT_LTYPE
        rec.LtypeName = "実線(DEFAULT)"
        ' Each of the five DxfLtypeName values here matches a Name added in InitializeDxfLtype.
        rec.DxfLtypeName = "CONTINUOUS"
        m_lstConvLtype.Add(rec)

        '2 点線(Dashed)
        rec = New T_CONVERT_LTYPE
        rec.LtypeName = "点線(Dashed)"
        rec.DxfLtypeName = "DASHED"
        m_lstConvLtype.Add(rec)

        '3 破線(Hidden)
        rec = New T_CONVERT_LTYPE
        rec.LtypeName = "破線(Hidden)"
        rec.DxfLtypeName = "HIDDEN"
        m_lstConvLtype.Add(rec)

        '4 1点鎖線(DashDot)
        rec = New T_CONVERT_LTYPE
        rec.LtypeName = "1点鎖線(DashDot)"
        rec.DxfLtypeName = "DASHDOT"
        m_lstConvLtype.Add(rec)

        '5 2点鎖線(Divided)
        rec = New T_CONVERT_LTYPE
        rec.LtypeName = "2点鎖線(Divided)"
        rec.DxfLtypeName = "DIVIDE"
        m_lstConvLtype.Add(rec)
    End Sub

    '初期データセット
    Public Sub InitializeConvertStyle()
        Dim rec As T_CONVERT_STYLE

        ' Assigning a new list discards any existing style mappings.
        m_lstConvStyle = New List(Of T_CONVERT_STYLE)

        '1 英数字(5mm未満)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "英数字(5mm未満)"
        ' All nine default style mappings point to STANDARD, whatever the size or kind in
        ' StyleName.
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '2 英数字(10mm未満)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "英数字(10mm未満)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '3 英数字(10mm以上)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "英数字(10mm以上)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '4 漢字　(5mm未満)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "漢字　(5mm未満)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '5 漢字　(10mm未満)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "漢字　(10mm未満)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '6 漢字　(10mm以上)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "漢字　(10mm以上)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '7 寸法値(寸法線)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "寸法値(寸法線)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '8 寸法値(引出線)
        rec = New T_CONVERT_STYLE
        rec.StyleName = "寸法値(引出線)"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        '9 加工図数量
        rec = New T_CONVERT_STYLE
        rec.StyleName = "加工図数量"
        rec.DxfStyleName = "STANDARD"
        m_lstConvStyle.Add(rec)

        ' Fallback name, set to the same STANDARD style as the listed mappings.
        m_otherConvStyle = "STANDARD"
    End Sub

    ''' <summary>
    ''' Writes the whole instance as XML to filePath. Returns True on success, or False after
    ''' showing the error in a message box.
    ''' </summary>
    Public Function FileSave(ByVal filePath As String) As Boolean
        Try
            ' Serializes the public fields, including the nested record lists with their blank
            ' rows. The Const values are not written.
            Dim ser As New XmlSerializer(GetType(DxfConvertInfo)) 'Serializerオブジェクトの作成
            'ファイルを開く
            Using fs As New FileStream(filePath, FileMode.Create)
                'シリアル化し、XMLファイルに書き込む
                ser.Serialize(fs, Me)
            End Using
        Catch oEx As Exception
            ' A bad path, denied access or serialization error ends here. FileMode.Create empties
            ' an existing file first, so a failure during Serialize can leave it partly written.
            MsgBox(oEx.Message, MsgBoxStyle.Critical)
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Reads a file written by FileSave. Only after deserialization fully succeeds does it replace
    ''' this instance's fields. On any failure it returns False with no message and leaves the
    ''' fields unchanged.
    ''' </summary>
    Public Function FileLoad(ByVal filePath As String) As Boolean
        ' Declared outside Try so the Finally block can close the stream when a step after opening
        ' throws.
        Dim fs As System.IO.FileStream = Nothing

        Try
            Dim ser As New XmlSerializer(GetType(DxfConvertInfo)) 'Serializerオブジェクトの作成
            'ファイルを開く
            fs = New FileStream(filePath, FileMode.Open)
            '読み込んでデシリアル化する
            Dim settings As New XmlReaderSettings()
            ' A DOCTYPE in the file makes XmlReader throw, which is caught and yields False. With
            ' no resolver set, no external resources are fetched while reading.
            settings.DtdProcessing = DtdProcessing.Prohibit
            settings.XmlResolver = Nothing
            Dim pdata As DxfConvertInfo
            ' Disposing the reader leaves fs open, because XmlReaderSettings.CloseInput defaults
            ' to False. That is why the stream is closed separately.
            Using reader As XmlReader = XmlReader.Create(fs, settings)
                ' XmlSerializer builds a new DxfConvertInfo through the parameterless constructor,
                ' so Initialize is not run on the loaded object.
                pdata = CType(ser.Deserialize(reader), DxfConvertInfo)
            End Using
            ' The lists are taken by reference from the loaded object, which is then dropped.
            ' Padding is not reapplied, so rows come back exactly as saved.
            Me.m_lstDxfLayer = pdata.m_lstDxfLayer
            Me.m_lstDxfLtype = pdata.m_lstDxfLtype
            Me.m_lstDxfStyle = pdata.m_lstDxfStyle
            Me.m_lstConvLayer = pdata.m_lstConvLayer
            Me.m_lstConvPen = pdata.m_lstConvPen
            Me.m_lstConvLtype = pdata.m_lstConvLtype
            Me.m_lstConvStyle = pdata.m_lstConvStyle
            ' If the file has no element for this field, it is loaded as Nothing.
            Me.m_otherConvStyle = pdata.m_otherConvStyle
            '閉じる
            fs.Close()
        Catch oEx As Exception
            ' Any exception ends here with no message: a missing file, malformed XML, a DTD, or a
            ' type mismatch.
            Return False
        Finally
            ' A second Close has no effect. This line matters when an exception skipped the Close
            ' inside Try.
            If fs IsNot Nothing Then fs.Close()
        End Try
        Return True
    End Function

End Class
