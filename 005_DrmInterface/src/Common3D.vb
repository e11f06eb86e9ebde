Imports OpenTK
''' <summary>
''' 単位図形を表すインターフェース
''' </summary>
''' <remarks></remarks>
Public Interface I3Ddraw

#Region "図形作成メソッド"
    ''' <summary>
    ''' 図形を作成する。
    ''' </summary>
    ''' <param name="data">入力パスのデータ</param>
    ''' <param name="nBaseData">Data of input Prog.入力プログラム基本データ</param>
    ''' <param name="output">図形を格納するクラスFileIncのインスタンス</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function CreateFileInc3D(ByRef data As Object,
                             ByRef nBaseData As InputBaseData,
                             ByRef nMageSize As InputMageSizeData,
                             ByRef output As FileInc3D) As Boolean

#End Region

#Region "色"
    ''' <summary>
    ''' 色を作成するねTekkinColor.unad use.Tekkinカラー.unaddress用
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function SetupColorDialog() As Integer

    ''' <summary>
    ''' インデックスに対する色を取得する
    ''' </summary>
    ''' <param name="ColorIndex"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GetColor(ColorIndex As Integer) As Graphics.Color4

#End Region
End Interface

''' <summary>
''' ファイル出力をするためのデータ構造体。
''' 出力では 1レイヤに対して 1つのCS-OBJECTが出力されるが、
''' 複数のレイヤを統合する処理にも使用される
''' </summary>
''' <remarks></remarks>
Public Class FileInc3D

#Region "T_ObjectInfoを格納するためのリスト"

    ''' <summary>
    ''' リスト
    ''' </summary>
    ''' <remarks></remarks>
    Public LstObject As New List(Of T_ObjectInfo)

#End Region


#Region "saving and loading ファイルの出力と読み込み"
    ''' <summary>
    ''' 1 layer 1つのT_ObjectInfoをオブジェクトとして出力するときに使用。
    ''' 1 layers it is used to be output as a single object T_ObjectInfo
    ''' </summary>
    ''' <param name="filePath">file path ファイルパス</param>
    ''' <param name="obj">object オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FileSave(filePath As String, ByRef obj As FileInc3D) As Boolean
        ' Any failure, such as a bad path or a serialization error, is swallowed and reported only
        ' as False, with no message. FileMode.Create replaces an existing file at filePath.
        Try
            ' シリアライザの作成
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(FileInc3D))

            ' FileStreamオブジェクトの作成
            Using stream As New System.IO.FileStream(filePath, System.IO.FileMode.Create)

            ' シリアル化し、XMLファイルに保存
            serializer.Serialize(stream, obj)

            ' ファイルを閉じる
            End Using

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
    ''' <summary>
    ''' 1 layers it is used to read a single object T_ObjectInfo
    ''' 1 layer 1つのT_ObjectInfoをオブジェクトとして読み込むときに使用。
    ''' </summary>
    ''' <param name="filePath">file path ファイルパス</param>
    ''' <param name="obj">object オブジェクト</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function FileLoad(filePath As String, ByRef obj As FileInc3D) As Boolean
        ' obj is assigned only after Deserialize returns, so on any failure the caller's obj keeps
        ' its previous value and False is returned.
        Try
            ' シリアライザの作成
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(FileInc3D))

            ' FileStreamオブジェクトの作成
            Using stream As New System.IO.FileStream(filePath, System.IO.FileMode.Open)

            ' XMLファイルから読み込み、逆シリアル化する
            ' Convert
            obj = DirectCast(serializer.Deserialize(stream), FileInc3D)

            ' ファイルを閉じる
            End Using

        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function
#End Region

#Region "3Dオブジェクトとして表される図形の種類を表す列挙子"
    ''' <summary>
    ''' The figure which is displayed as a 3D object.3Dオブジェクトとして表される図形
    ''' </summary>
    Public Enum OBJECT_TYPE
        ''' <summary>
        ''' Tekkin鉄筋
        ''' </summary>
        TEKKIN = 1
        ''' <summary>
        ''' Structure.構造物
        ''' </summary>
        KUTAI = 2
    End Enum
    ''' <summary>
    ''' The type of the figure which is expressed by the polygon and the cylinder.ポリゴンと円柱で表される図形の種類
    ''' </summary>
    Public Enum VERTEX_TYPE
        ''' <summary>
        ''' チょうてん頂点図
        ''' </summary>
        POLYGON = 1
        ''' <summary>
        ''' 円柱
        ''' </summary>
        CYLINDER = 2
    End Enum
#End Region

#Region "XMLに出力するための3D図形情報格納クラス"
    ''' <summary>
    ''' The class which stores polygon information which is output by XML.
    ''' XMLに出力するためのポリゴン情報格納クラス
    ''' </summary>
    Public Class T_PolygonInfo
        ''' <summary>
        ''' The index of the vertex table.頂点テーブルのインデックス
        ''' </summary>
        Public V As List(Of Integer)
        ''' <summary>
        ''' The index of the normal table.法線テーブルのインデックス
        ''' </summary>
        Public N As List(Of Integer)
        ''' <summary>
        ''' The index of the texture coordinate table.テクスチャ座標テーブルのインデックス
        ''' </summary>
        Public T As List(Of Integer)
        ''' <summary>
        ''' Whether a hide is enabled when drawing in a wire frame
        ''' ワイヤーフレームで描く時に隠すかしないか
        ''' </summary>
        Public WireframeHidden As Boolean

        ''' <summary>
        ''' constructor.コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Initializes the instance.インスタンスの初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Initialize()
            ' The parameterless constructor leaves V, N and T as Nothing, which XmlSerializer
            ' needs. Call Initialize on a new polygon before Add, or Add fails on a null list.
            V = New List(Of Integer)
            N = New List(Of Integer)
            T = New List(Of Integer)
            WireframeHidden = False
        End Sub

        ''' <summary>
        ''' It adds the vertex normal line, and the index of the texture coordinate.頂点、法線、テクスチャ座標のインデックスを追加する
        ''' </summary>
        ''' <param name="idxV">The vertex index.頂点のインデックス</param>
        ''' <param name="idxN">The normal index.法線のインデックス</param>
        ''' <param name="idxT">The texture coordinate index.テクスチャ座標のインデックス</param>
        ''' <remarks></remarks>
        Public Sub Add(idxV As Integer, idxN As Integer, idxT As Integer)
            ' Adding all three together keeps V, N and T the same length, so corner i of the
            ' polygon is described by V(i), N(i) and T(i).
            Me.V.Add(idxV)
            Me.N.Add(idxN)
            Me.T.Add(idxT)
        End Sub
    End Class


    ''' <summary>
    ''' This class expresses one unit figure.1つの単位図形を表すクラス
    ''' </summary>
    ''' <remarks></remarks>
    Public Class T_ObjectInfo
        ''' <summary>
        ''' The type of the figure.図形種類
        ''' </summary>
        Public Type As OBJECT_TYPE
        ''' <summary>
        ''' Index of the figure color.図形の色のインデックス
        ''' </summary>
        Public ColorIndex As Integer
        ''' <summary>
        ''' The type of the figure which is expressed by the polygon and the cylinder.ポリゴンと円柱で表される図形の種類
        ''' </summary>
        Public VertexType As VERTEX_TYPE
        ''' <summary>
        ''' The cylinder diameter円柱の直径
        ''' </summary>
        Public CylinderDiameter As Single
        ''' <summary>
        ''' The cylinder curve radius.円柱の曲がり半径
        ''' </summary>
        Public CylinderCurveRadius As Single

        ''' <summary>
        ''' The table of the vertex.頂点のテーブル
        ''' </summary>
        Public Vertex As List(Of Vector3)
        ''' <summary>
        ''' The table of the normal line.法線のテーブル
        ''' </summary>
        Public Normal As List(Of Vector3)
        ''' <summary>
        ''' The table of the texture coordinate.テクスチャ座標のテーブル
        ''' </summary>
        Public TexCoord As List(Of Vector2)
        ''' <summary>
        ''' The list of polygon information.ポリゴン情報のリスト
        ''' </summary>
        Public Polygon As List(Of T_PolygonInfo)

        ''' <summary>
        ''' constructor. コンストラクタ
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Initializes the T_ObjectInfo.T_ObjectInfoの初期化
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub Initialize()
            ' OBJECT_TYPE and VERTEX_TYPE have no member with value 0, so an object left unset
            ' would hold an unnamed value. Initialize gives named defaults instead: a structure
            ' drawn as polygons, colour index 0, no cylinder sizes and empty tables. Call it
            ' before filling the lists, because the constructor leaves them Nothing.
            Me.Type = FileInc3D.OBJECT_TYPE.KUTAI
            Me.ColorIndex = 0
            Me.VertexType = FileInc3D.VERTEX_TYPE.POLYGON
            Me.CylinderDiameter = 0.0F
            Me.CylinderCurveRadius = 0.0F
            Me.Vertex = New List(Of Vector3)
            Me.Normal = New List(Of Vector3)
            Me.TexCoord = New List(Of Vector2)
            Me.Polygon = New List(Of T_PolygonInfo)
        End Sub
    End Class
#End Region




End Class
