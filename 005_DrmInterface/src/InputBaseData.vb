Imports System.Xml.Serialization
''' <summary>
''' 入力プログラムのデータ基本データクラス
''' 
''' </summary>
''' <remarks></remarks>
Public Class InputBaseData
#Region "インスタンスメンバ"
    ''' <summary>
    ''' It is the digit of an output of degree.次数の出力桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public iOneKeta As Integer
    ''' <summary>
    ''' It is the number of significant figures of an output of degree.次数の出力有効桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public iOneMaru As Integer
    ''' <summary>
    ''' It is the digit of an output of Tekkin'stddia and'DkibouS.鉄筋径と寸法Ｋ記号の出力桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public iJKeta As Integer
    ''' <summary>
    ''' It is the number of significant figures of an output of Tekkin'stddia and'DkibouS.鉄筋径と寸法Ｋ記号の出力有効桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public iJMaru As Integer
    ''' <summary>
    ''' Table as it may dimensions.表-として有り得る寸法値の単位
    ''' </summary>
    ''' <remarks></remarks>
    Public iTTani As Integer
    ''' <summary>
    ''' Table as it may dimensions.表-として有り得る寸法値の有効桁数
    ''' </summary>
    ''' <remarks></remarks>
    Public iTMaru As Integer
    ''' <summary>
    ''' Lap Method.重ね継手法
    ''' </summary>
    ''' <remarks></remarks>
    Public iKasaneKei As Integer
    ''' <summary>
    ''' Only Initialize reads these defaults. Changing one affects newly initialized data, not
    ''' values already held in an instance.
    ''' </summary>
    Private Const MageKei_ As Integer = 29
    ''' <summary>
    ''' Right line method.曲げ筋　折り曲げ方法
    ''' </summary>
    ''' <remarks></remarks>
    Public iMageKei As Integer
    Private Const TugiKei_ As Integer = 25
    ''' <summary>
    ''' Next Tekkin method-how to display the dimension K.次鉄筋法-寸法Ｋの表示方法
    ''' </summary>
    ''' <remarks></remarks>
    Public iTugiKei As Integer
    ''' <summary>
    ''' Next Tekkin method-Omitting invariant.次鉄筋法-不変の寸法値の省略
    ''' </summary>
    ''' <remarks></remarks>
    Public iTugiInval As Integer
    Private Const TugiBai_ As Integer = 35
    ''' <summary>
    ''' Next Tekkin method-Redefined multiplier value.次鉄筋法-再定義する倍数値
    ''' </summary>
    ''' <remarks></remarks>
    Public iTugiBai As Integer
    Private Const MageGen_ As Integer = 0
    ''' <summary>
    ''' Right line method-bending deduction.曲げ筋法-曲げ控除
    ''' </summary>
    ''' <remarks></remarks>
    Public iMageGen As Integer
    Private Const HenkaTable_ As Integer = 0
    ''' <summary>
    ''' Table conversion.表変換
    ''' </summary>
    ''' <remarks></remarks>
    Public iHenkaTable As Integer
#End Region
    ''' <summary>
    ''' It initializes.初期化
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Initialize()
        ' The constructor sets nothing, so every field is 0 until Initialize runs. Every field is
        ' set here.
        iOneKeta = 1
        iOneMaru = 0
        iJKeta = 3
        iJMaru = 0
        iTTani = 3
        iTMaru = 0
        iKasaneKei = 0
        iTugiKei = TugiKei_
        iTugiInval = 0
        iMageKei = MageKei_
        iTugiBai = TugiBai_
        iMageGen = MageGen_
        iHenkaTable = HenkaTable_
    End Sub

    ''' <summary>
    ''' Almost makes it same within the instance of data.データのインスタンス内をほぼ同じにします
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function DeepCopy() As InputBaseData
        ' The copy is made by an XML round trip, so only public read/write members are carried
        ' over. All of them are Integer, so the result shares no state with Me. On failure a
        ' message box is shown and Nothing is returned, so callers must check for Nothing.
        Try
            Dim xmlS As New XmlSerializer(GetType(InputBaseData))
            Dim ms As New System.IO.MemoryStream()
            ' Create copy data from serializable.
            ' シリアライズ可能なものからコピーを作る
            xmlS.Serialize(ms, Me)
            ' The stream is rewound after writing. Without this, Deserialize would start at the
            ' end of the data and fail.
            ms.Position = 0
            Dim dist = DirectCast(xmlS.Deserialize(ms), InputBaseData)
            ms.Close()
            Return dist
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
            Return Nothing
        End Try
    End Function
End Class

''' <summary>
''' The size of lap.-継手構造のサイズリスト
''' </summary>
''' <remarks></remarks>
Public Class InputMageSizeData
    ''' <summary>
    ''' Size of main reinforcement framework.主鉄筋組み立てのサイズ
    ''' </summary>
    ''' <remarks></remarks>
    Public nTekkin As New Hashtable
    ''' <summary>
    ''' Size of middle star lap.中スターラップのサイズ
    ''' </summary>
    ''' <remarks></remarks>
    Public nStarlap As New Hashtable
    ''' <summary>
    ''' It defines curvature, a long under branch, and lengths b.曲げの半径、長いしたの長さ、長いうえの長さを定義する
    ''' </summary>
    ''' <remarks></remarks>
    Class MageSize
        ''' <summary>
        ''' It defines curvature.曲げの半径 R
        ''' </summary>
        ''' <remarks></remarks>
        Public R As Single
        ''' <summary>
        ''' The length b of the long under branch長いしたの長さ a
        ''' </summary>
        ''' <remarks></remarks>
        Public a As Single
        ''' <summary>
        ''' The length b of the long under branch.長いしたの長さ b
        ''' </summary>
        ''' <remarks></remarks>
        Public b As Single
    End Class

    ''' <summary>
    ''' It adds a main reinforcement wound framework.主鉄筋組み立て筋を追加する
    ''' </summary>
    ''' <param name="D">鉄筋径 Tekkin diameter</param>
    ''' <param name="R">Curvature.曲げの半径</param>
    ''' <param name="a">The length b of the long under branch.長いしたの長さ</param>
    ''' <param name="b">The length b of the long under branch.長いしたの長さ</param>
    ''' <remarks></remarks>
    Public Sub AddTekkin(D As Integer, R As Single, a As Single, b As Single)
        ' Hashtable.Add throws on a duplicate key, so each diameter D can be added only once. The
        ' key is a boxed Integer, so lookups must also use an Integer: a Short or Single with the
        ' same value does not match.
        Dim mu As New MageSize
        mu.R = R
        mu.a = a
        mu.b = b
        nTekkin.Add(D, mu)
    End Sub
    ''' <summary>
    ''' Adds a middle star lap.中スターラップを追加する
    ''' </summary>
    ''' <param name="D">鉄筋径 Tekkin diameter</param>
    ''' <param name="R">Curvature.曲げの半径</param>
    ''' <param name="a">The length b of the long under branch.長いしたの長さ</param>
    ''' <param name="b">The length b of the long under branch.長いしたの長さ</param>
    ''' <remarks></remarks>
    Public Sub AddStarlap(D As Integer, R As Single, a As Single, b As Single)
        ' nStarlap is a separate table from nTekkin, so the same diameter may appear in both. A
        ' duplicate D within this table throws.
        Dim mu As New MageSize
        mu.R = R
        mu.a = a
        mu.b = b
        nStarlap.Add(D, mu)
    End Sub


End Class
