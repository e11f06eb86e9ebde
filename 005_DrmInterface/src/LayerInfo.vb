Imports System.Drawing
Imports System.Windows.Forms
Imports System.Xml.Serialization
#Region "レイヤとテキスト属性クラス"
''' <summary>
''' leyes and text have the class of attributes.レイヤとテキスト属性を持つクラス
''' </summary>
''' <remarks></remarks>
Public Class LayerInfo

#Region "クラス"
    ''' <summary>
    ''' データを保管するレイヤの名称と色を持つクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class T_LAYER
        ''' <summary>
        ''' No.層番号
        ''' </summary>
        ''' <remarks></remarks>
        Public No As Short        '層番号
        ''' <summary>
        ''' Name.名称
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' The color of Line1.線１の色
        ''' </summary>
        Public Line1ColorValue As Integer    '線１の色
        ''' <summary>
        ''' The color of Line2.線２の色
        ''' </summary>
        Public Line2ColorValue As Integer    '線２の色

        ''' <summary>
        ''' The color of Line1.線１の色
        ''' </summary>
        <XmlIgnore()>
        Public Property Line1() As Color
            Get
                ' The colour is kept as an OLE integer in Line1ColorValue because the Color
                ' property is XmlIgnore and only the integer is saved. OLE order is 0x00BBGGRR, so
                ' red (255,0,0) is stored as 255 and yellow (255,255,0) as 65535. Alpha is not
                ' stored.
                Return ColorTranslator.FromOle(Line1ColorValue)
            End Get
            Set(ByVal Value As Color)
                Line1ColorValue = System.Drawing.ColorTranslator.ToOle(Value)
            End Set
        End Property
        ''' <summary>
        ''' The color of Line2.線２の色
        ''' </summary>
        <XmlIgnore()>
        Public Property Line2() As Color
            Get
                ' Line2 is stored in its own integer, independent of Line1, with the same OLE
                ' encoding.
                Return ColorTranslator.FromOle(Line2ColorValue)
            End Get
            Set(ByVal Value As Color)
                Line2ColorValue = System.Drawing.ColorTranslator.ToOle(Value)
            End Set
        End Property
    End Class
    ''' <summary>
    ''' テキストで表記されるべきところ値を持つクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class T_TEXT
        ''' <summary>
        ''' Name.名称
        ''' </summary>
        Public Name As String
        ''' <summary>
        ''' color文字(12)　色
        ''' </summary>
        Public colorValue As Integer

        ''' <summary>
        ''' color文字(12)　色
        ''' </summary>
        <XmlIgnore()>
        Public Property Color() As Color
            Get
                ' Same OLE integer storage as the layer colours. Only colorValue reaches the XML
                ' file, so alpha is lost.
                Return ColorTranslator.FromOle(colorValue)
            End Get
            Set(ByVal Value As Color)
                colorValue = System.Drawing.ColorTranslator.ToOle(Value)
            End Set
        End Property
    End Class
#End Region
    ''' <summary>
    ''' Layers and text should be chosen value.レイヤとテキストの値すべき
    ''' </summary>
    ''' <remarks></remarks>
    Public m_nLayerColor As New List(Of T_LAYER)  'レイヤ毎の色 A color of each layer
    ''' <summary>
    ''' Text color.テキストの色
    ''' </summary>
    ''' <remarks></remarks>
    Public m_nLayerText As New List(Of T_TEXT)    'テキストCOLOR TEXT COLOR
    ''' <summary>
    ''' 鉄筋優先.Tekkin priority
    ''' </summary>
    ''' <remarks></remarks>
    Public m_bTekkinPriority As Boolean   '鉄筋優先 Tekkin priority
    ''' <summary>
    ''' 単色表示.We display.
    ''' </summary>
    ''' <remarks></remarks>
    Public m_bMonoOutput As Boolean  '単色表示 We display.
    ''' <summary>
    ''' The line width.線幅
    ''' </summary>
    ''' <remarks></remarks>
    Public m_bLineHaba As Boolean    '線幅   The line width.
    ''' <summary>
    ''' It initializes.初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()

        '[ インスタンスメンバ＆変数の初期化 ]
        InitializeLayer()      'レイヤ毎の色 A color of each layer
        ' These calls build new lists rather than clearing the old ones, so any list reference
        ' taken before Initialize no longer reflects the settings.
        InitializeText()        'テキストCOLOR TEXT COLOR
        m_bTekkinPriority = False         '鉄筋優先 Tekkin priority
        m_bMonoOutput = False               '単色表示
        m_bLineHaba = False         '線幅   The line width.

    End Sub
    ''' <summary>
    ''' Layer initialization.レイヤ初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeLayer()
        ' Builds 17 layers numbered 1 to 17 in insertion order, so No equals list position plus
        ' one. Inserting or reordering a layer renumbers every layer after it.
        Dim nLayer As New T_LAYER
        Dim i As Integer = 1

        'レイヤ宣言
        m_nLayerColor = New List(Of T_LAYER)

        nLayer.No = i
        nLayer.Name = "垂直方向鉄筋"
        ' Every default layer starts with Line1 and Line2 set to the same colour.
        nLayer.Line1 = Color.FromArgb(255, 0, 0)
        nLayer.Line2 = Color.FromArgb(255, 0, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        ' A new T_LAYER is needed before each Add. T_LAYER is a class, so reusing nLayer would
        ' make every list entry the same object with the last name and colour.
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "水平方向鉄筋"
        nLayer.Line1 = Color.FromArgb(255, 255, 0)
        nLayer.Line2 = Color.FromArgb(255, 255, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "左傾斜鉄筋"
        nLayer.Line1 = Color.FromArgb(0, 255, 255)
        nLayer.Line2 = Color.FromArgb(0, 255, 255)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "右傾斜鉄筋"
        nLayer.Line1 = Color.FromArgb(0, 255, 0)
        nLayer.Line2 = Color.FromArgb(0, 255, 0)
        m_nLayerColor.Add(nLayer)


        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "複合鉄筋"
        nLayer.Line1 = Color.FromArgb(0, 255, 255)
        nLayer.Line2 = Color.FromArgb(0, 255, 255)
        m_nLayerColor.Add(nLayer)


        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "鉄筋断面"
        nLayer.Line1 = Color.FromArgb(128, 0, 0)
        nLayer.Line2 = Color.FromArgb(128, 0, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "組立筋"
        nLayer.Line1 = Color.FromArgb(255, 0, 255)
        nLayer.Line2 = Color.FromArgb(255, 0, 255)
        m_nLayerColor.Add(nLayer)


        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "構造物外形線"
        nLayer.Line1 = Color.FromArgb(0, 0, 0)
        nLayer.Line2 = Color.FromArgb(0, 0, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "引き出し線"
        nLayer.Line1 = Color.FromArgb(128, 0, 128)
        nLayer.Line2 = Color.FromArgb(128, 0, 128)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "配筋図寸法線"
        nLayer.Line1 = Color.FromArgb(0, 0, 128)
        nLayer.Line2 = Color.FromArgb(0, 0, 128)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "鉄筋加工図"
        nLayer.Line1 = Color.FromArgb(0, 128, 128)
        nLayer.Line2 = Color.FromArgb(0, 128, 128)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "加工図寸法線"
        nLayer.Line1 = Color.FromArgb(0, 0, 128)
        nLayer.Line2 = Color.FromArgb(0, 0, 128)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "鉄筋表枠線"
        nLayer.Line1 = Color.FromArgb(0, 0, 128)
        nLayer.Line2 = Color.FromArgb(0, 0, 128)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "表内数値"
        nLayer.Line1 = Color.FromArgb(0, 128, 0)
        nLayer.Line2 = Color.FromArgb(0, 128, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "表題"
        nLayer.Line1 = Color.FromArgb(0, 0, 0)
        nLayer.Line2 = Color.FromArgb(0, 0, 0)
        m_nLayerColor.Add(nLayer)


        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "その他"
        nLayer.Line1 = Color.FromArgb(0, 0, 0)
        nLayer.Line2 = Color.FromArgb(0, 0, 0)
        m_nLayerColor.Add(nLayer)

        i += 1
        nLayer = New T_LAYER
        nLayer.No = i
        nLayer.Name = "基準線・補助線"
        nLayer.Line1 = Color.FromArgb(0, 0, 0)
        nLayer.Line2 = Color.FromArgb(0, 0, 0)
        m_nLayerColor.Add(nLayer)

        i += 1

    End Sub
    ''' <summary>
    ''' It initializes by text.テキストで初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InitializeText()
        Dim nTextLayer As New T_TEXT

        '[ インスタンスメンバ＆変数の初期化 ]
        '文字情報初期化
        m_nLayerText = New List(Of T_TEXT)
        ' T_TEXT has no number, so an entry is identified only by its position or name in this
        ' list. Keep the order when adding kinds.
        nTextLayer.Name = "文字(5mm未満)"             'TEXT 5MM
        nTextLayer.Color = Color.FromArgb(255, 0, 0)     'STR colorF
        m_nLayerText.Add(nTextLayer)
        '２０１４／６／１７追加の種類文字    2014/6/17 types character added
        nTextLayer = New T_TEXT
        nTextLayer.Name = "文字(10mm未満)"            ' In TEXT 10 mm
        nTextLayer.Color = Color.FromArgb(255, 255, 0)   'STR colorF
        m_nLayerText.Add(nTextLayer)

        nTextLayer = New T_TEXT
        nTextLayer.Name = "文字(10mm以上)"              'STR 10 mm more
        nTextLayer.Color = Color.FromArgb(0, 255, 255)    'STR colorF
        m_nLayerText.Add(nTextLayer)

        nTextLayer = New T_TEXT
        nTextLayer.Name = "寸法値(寸法線)"              'Present a value (dimension line)
        nTextLayer.Color = Color.FromArgb(0, 255, 0)      'present color value
        m_nLayerText.Add(nTextLayer)

        nTextLayer = New T_TEXT
        nTextLayer.Name = "寸法値(引出線)"                  'present values ​​(leader lines)
        nTextLayer.Color = Color.FromArgb(0, 255, 255)      'Present color value
        m_nLayerText.Add(nTextLayer)

        '2011/9/30 
        nTextLayer = New T_TEXT
        nTextLayer.Name = "加工図数量"
        nTextLayer.Color = Color.FromArgb(128, 0, 0)
        m_nLayerText.Add(nTextLayer)
        '2011/9/30        
        nTextLayer = New T_TEXT
        nTextLayer.Name = "鉄筋表数量"
        nTextLayer.Color = Color.FromArgb(255, 0, 255)
        m_nLayerText.Add(nTextLayer)

    End Sub
    ''' <summary>
    ''' It saves a file.ファイルを保存する
    ''' </summary>
    ''' <param name="filePath">file path ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FileSave(filePath As String) As Boolean

        ' Serializes Me, so the public lists, the three flags and the ColorValue integers are
        ' written. The XmlIgnore Color properties are not. On failure a message box is shown and
        ' False is returned.
        Try
            ' シリアライザの作成
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(LayerInfo))

            ' FileStreamオブジェクトの作成
            Using stream As New System.IO.FileStream(filePath, System.IO.FileMode.Create)

            ' シリアル化し、XMLファイルに保存
            serializer.Serialize(stream, Me)

            ' ファイルを閉じる
            End Using

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            FileSave = False
            Exit Function
        End Try
        FileSave = True
    End Function
    ''' <summary>
    ''' It reads a file.ファイルを読み込む
    ''' </summary>
    ''' <param name="filePath">file path.ファイルパス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FileLoad(filePath As String) As Boolean

        Try
            ' シリアライザの作成
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(LayerInfo))

            ' FileStreamオブジェクトの作成
            Using stream As New System.IO.FileStream(filePath, System.IO.FileMode.Open)

            ' XMLファイルから読み込み、逆シリアル化する
            ' Convert
            Dim commonInfo As LayerInfo
            ' Me cannot be replaced by the deserialized instance, so each field is copied across.
            ' The lists are taken over as they are, not copied.
            commonInfo = DirectCast(serializer.Deserialize(stream), LayerInfo)
            ' These assignments run only after Deserialize succeeds, so a failed load leaves the
            ' current settings unchanged. Unlike FileSave, no message is shown.
            m_nLayerColor = commonInfo.m_nLayerColor
            m_nLayerText = commonInfo.m_nLayerText
            m_bTekkinPriority = commonInfo.m_bTekkinPriority
            m_bMonoOutput = commonInfo.m_bMonoOutput
            m_bLineHaba = commonInfo.m_bLineHaba


            ' ファイルを閉じる
            End Using

        Catch ex As Exception
            FileLoad = False
            Exit Function
        End Try
        FileLoad = True
    End Function
End Class
#End Region
