' Holds one drawing's data as in-memory tables plus a RecVol header record, and saves, loads and
' deep-copies the whole object as XML. The *TblSet methods each append one row to their list and
' refresh the matching count in RecVol. YuukouSet and CreateTekiyouTbl use those counts and read
' the PrmDrwTbl primitives. YuukouSet writes a bounding box for each object into LyJOUHOUTbl, so
' the primitive rows and the layout rows must be added before it runs. CreateTekiyouTbl appends
' rows to TekiyouTbl based on selected primitives.
Imports System.Xml.Serialization
Imports System.IO

Public Class FileInc
   Public Const MAX_PAGE As Integer = 36
   Public Const SD_TBLPTRN As Integer = 21
   ''' <summary>
   ''' Used by YuukouSet for the axis-angle tests and for wrapping arc end angles by 2π.
   ''' </summary>
   Const PAI As Double = Math.PI

   ''' <summary>
   ''' These codes are stored in T_PrmDrwTbl3.DrawParam as plain Integers. Each member ending in
   ''' _END closes a block that starts at the member of the same name; for example SUNPO 1000 runs
   ''' to SUNPO_END 1099, and HIKIYA covers 1000 codes, from 2000 to 2999.
   ''' </summary>
   Public Enum DRAW_PARAM
      NORMAL = 0
      ARROW = 1
      HIKIYA_ARROW_H = 2
      HIKIYA_ARROW_V = 3

      L_SUNPO = 11
      R_SUNPO = 12

      SUNPO = 1000
      SUNPO_END = 1099
      L_HIKI = 1100
      L_HIKI_END = 1199
      R_HIKI = 1200
      R_HIKI_END = 1299
      CIRCLE = 1400
      CIRCLE_END = 1499

      HIKIYA = 2000
      HIKIYA_END = 2999

      MOJI = 3000
      MOJI_END = 3099
   End Enum

   Public Class StrKEIPITTI
      Public KEI() As Byte
      Public PITTI() As Integer
      ''' <summary>
      ''' Both arrays stay Nothing until this is called. Afterwards each holds 32 elements, indices
      ''' 0 to 31.
      ''' </summary>
      Sub Initialize()
         ReDim KEI(0 To 31)
         ReDim PITTI(0 To 31)
      End Sub
   End Class

#Region "Public定数"

   Public Const PEN1 As Integer = 0
   Public Const PEN2 As Integer = 1

   Public Const LY_SBARV As Integer = 1   '鉄筋のレイヤー(復元後はLY_SBAR)
   Public Const LY_SBARH As Integer = 2  'レイヤー２は使用していない　CADデータをオフセットしエディットカーソルを生成するときのテンポラリレイヤー
   Public Const LY_SBARL As Integer = 3   '配筋線の相対位置線レイヤー
   Public Const LY_SBARR As Integer = 4  '鉄筋の相対位置円線レイヤー
   Public Const LY_SCOMP As Integer = 5  '図形（鉄筋）の結合ライン
   Public Const LY_SSECT As Integer = 6   '断面線レイヤー（短形やリング）
   Public Const LY_SKUMI As Integer = 7   '配筋組の長さの描画ライン　CADデータより配筋組み寸法だけの読込んだ三面図を生成
   Public Const LY_OLINE As Integer = 8  '補助線レイヤー（背景用　コンクリート長さ、かぶり,幅揃え等)
   Public Const LY_HIKI As Integer = 9  '引出線レイヤー番号（高さ）
   Public Const LY_HSUNP As Integer = 10  '寸法レイヤー番号（高さ）
   Public Const LY_KAKO As Integer = 11  '加工線　マクロ画面にて鉄筋や鉄筋の形状をプレビュー
   Public Const LY_KSUNP As Integer = 12
   Public Const LY_HWAKU As Integer = 13  '外枠
   Public Const LY_HNUM As Integer = 14 '注記レイヤー
   Public Const LY_TITLE As Integer = 15 '詳細図用　寸法線を描画するとき引出線を一緒に生成
   Public Const LY_OTHER As Integer = 16  '詳細図用
   Public Const LY_HOJO As Integer = 17  '詳細図用　1スパン、2スパン、3スパン以上のsun  １は20cm二回計３に２は40 一回計３で実寸法に変換するため

#End Region

#Region "Publicテーブル"
   Public Class T_HenkaTbl
      Public TekkinBango As Integer   ' 鉄筋番号
      Public TekkinNo As Integer      ' 鉄筋種類　No
      Public TekkinKei As Integer     ' 鉄筋径
      Public TekkinHonsu As Integer   ' 鉄筋本数
      Public TekkinKOTEI As Single    ' 全長 m
      Public TekkinTyouA As Single    ' 長さA　mm
      Public TekkinTyouB As Single    ' 長さB　mm
      Public TekkinTyouC As Single    ' 長さC　mm
      Public TekkinTyouD As Single    ' 長さD　mm
      Public TekkinTyouE As Single    ' 長さE　mm
   End Class
   Public Class T_KanriTbl
      Public ObjName As String
      Public ObjCnt As Integer
      Public PageNo As Integer
      Public HenkTekinNo As Integer
      Public OrgPage As Integer      '移動前のPage番号
   End Class

   Public Class T_LyJOUHOUTbl
      Public ObjName As Integer
      Public GentenX As Double
      Public GentenY As Double
      Public YuukouMaxX As Double
      Public YuukouMaxY As Double
      Public YuukouMinX As Double
      Public YuukouMinY As Double
      Public OrgX As Double      '移動前の原点X
      Public OrgY As Double      '移動前の原点Y
   End Class
   Public Class T_PrmDrwTbl    '鉄筋、サポートは前もって存在する旧バージョンのレイヤー構成により編集をおこない復元レイヤーテーブル
      Public ObjName As Integer      'オブジェクト名　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public DataElm As String       '要素名（No*10+　例　円形鉄筋の要素名は１１、直線鉄筋は２０、サポート鉄筋等は３９）　　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public Layer As Integer        '復元後の液架図のレイヤー名　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public SyuseiNo As Integer     '修正通番（16ビットバイナリ値）
      Public TekkinBango As Integer  '鉄筋番号  （桁数５桁で上位２桁を鉄筋の個数、下位３桁を鉄筋の種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目(020)の鉄筋種類の鉄筋６本(06)を表す）
      Public TekkinNo As Integer     '復元後解析用の鉄筋種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目の鉄筋種類の鉄筋Ｎｏは３）
      Public PenNo As Integer        'ペンの番号（０：黒、１：赤）
      Public LineType As Integer     '線種　（0000：実線、0101：破線、1010：一点鎖線、0100：点線）
      Public MojiDAKA As Single      '文字高さ（復元後の図形では未使用）
      Public MojiHANARE As Single    '文字を打つ間隔（復元後の図形では未使用）
      Public SitenKAKU As Single     'ils座標の中での角度　角度をラジアンにより表す
      Public KaitenKAKU As Single    '文字列を回転する角度
      Public Hankei As Double        '円の半径or文字高さ
      Public MojiRETU As String      '文字列
      Public StartX As Double        '描画開始のＸ座標（解説書　添付資料３－１（プログラム内部コード一覧）を参照）
      Public StartY As Double        '描画開始のＹ座標（解説書　添付資料３－１（プログラム内部コード一覧）を参照）
      Public EndX As Double          '描画終了のＸ座標（解説書　添付資料３－１（プログラム内部コード一覧）を参照）
      Public EndY As Double          '描画終了のＹ座標（解説書　添付資料３－１（プログラム内部コード一覧）を参照）
   End Class
   Public Class T_PrmDrwTbl2
      Public ObjName As Byte
      Public DataElm As String ' byte
      Public Layer As Byte
      Public SyuseiNo As Byte
      Public TekkinBango As Integer
      Public TekkinNo As Integer
      Public PenNo As Byte
      Public LineType As Byte
      Public Prm1 As Double
      Public Prm2 As Double
      Public Prm3 As Double
      Public Prm4 As Double
      Public Prm5 As Double
      Public MojiRETU As String
   End Class

   Public Class T_PrmDrwTbl3
      Public ObjName As Byte          'オブジェクト名　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public DataElm As Byte          '要素名（No*10+　例　円形鉄筋の要素名は１１、直線鉄筋は２０、サポート鉄筋等は３９）　　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public Layer As Byte            '復元後の液架図のレイヤー名　解説書　添付資料３－１（プログラム内部コード一覧）を参照
      Public SyuseiNo As Byte         '修正通番（16ビットバイナリ値）
      Public TekkinBango As Integer   '鉄筋番号  （桁数５桁で上位２桁を鉄筋の個数、下位３桁を鉄筋の種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目(020)の鉄筋種類の鉄筋６本(06)を表す）
      Public TekkinNo As Integer      '復元後解析用の鉄筋種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目の鉄筋種類の鉄筋Ｎｏは３）
      Public PenNo As Byte            'ペンの番号（０：黒、１：赤）
      Public LineType As Byte         '線種　（0000：実線、0101：破線、1010：一点鎖線、0100：点線）
      ''' <summary>
      ''' The meaning of Prm1–Prm5 depends on DataElm, as YuukouSet reads them. For 11 they are two
      ''' points, (Prm1,Prm2) and (Prm3,Prm4). For 3 they are a centre (Prm1,Prm2) and a radius
      ''' Prm3. For 13 they are a centre, radius Prm3, start angle Prm4 and sweep Prm5, in radians.
      ''' For 2 they are a start point, a direction angle Prm3 and a height Prm4 that is scaled by
      ''' RecVol.Scl.
      ''' </summary>
      Public Prm1 As Double
      Public Prm2 As Double
      Public Prm3 As Double
      Public Prm4 As Double
      Public Prm5 As Double
      Public MojiRETU As String
      Public Group As Integer       'グループ
      Public DrawParam As Integer 'DRAW_PARAM
      Public LineClass As Integer   ' C31_CurveLine=4

   End Class

   Public Class T_TekiyouTbl
      Public TekiyouCODE As Integer
      Public FDT As Byte
      Public FX1 As Double
      Public FY1 As Double
      Public FP1 As Double
      Public FP2 As Double
      Public FP3 As Double
   End Class

   Public Class T_TekkinTbl
      Public TekkinBango As Integer  ' 鉄筋番号（桁数５桁で上位２桁を鉄筋の個数、下位３桁を鉄筋の種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目の鉄筋種類の鉄筋６本を表す）
      Public TekkinKigou As String    ' 鉄筋種類記号
      Public TekkinNo As Integer     ' 鉄筋種類　Ｎｏ
      Public TekkinKei As Integer     ' 鉄筋径
      Public TekkinTyou As Single    ' 鉄筋長さ  m
      Public TekkinHonsu As Integer  ' 鉄筋本数（桁数５桁で上位２桁を鉄筋の個数、下位３桁を鉄筋の種類　Ｎｏで表す）　　（例　１２２０６ １２種類の鉄筋の内２２個目の鉄筋種類の鉄筋６本を表す）
      Public TaniJuryo As Single     ' 鉄筋１ｍ当り重量  Kg/m
      Public HonJuryo As Single
      Public Juryo As Single         ' 鉄筋重量    Kg
      Public TekiyouCODE As Integer      ' 1:な　　し　　2:折点指定のみ　　3:現場溶接のみ　　4:折点指定と現場溶接
      Public TekAspect As Single     ' 比率

      Public Henkaflg As Byte

   End Class


   Public Class T_RecVol
      Public Title As String        '図面のタイトル
      Public Up_Date As DateTime    '図面の更新日時
      Public DataElm As Byte        '再帰転写鉄筋フラグ
      Public PaperSize As String    '用紙サイズ
      Public PaperH As Long         '用紙の上寸法
      Public PaperB As Long         '用紙の下寸法
      Public WakA As Integer    '外部枠 幅（Ａ４サイズ）
      Public WakB As Integer    '外部枠 高（Ａ４サイズ）
      Public WakC As Integer    '外部枠 長さ（Ａ４サイズ）
      Public Scl As Integer         'スケール(分数)
      ''' <summary>
      ''' Each *TblSet method refreshes its matching count after every append. YuukouSet sizes its
      ''' arrays and bounds its loops by KanriTblVol, PrmDrwTblVol and LyJOUHOUTblVol rather than by
      ''' the list lengths, so rows added to a list directly leave these counts stale.
      ''' </summary>
      Public HenkaTblVol As Integer
      Public KanriTblVol As Integer
      Public LyJOUHOUTblVol As Integer
      Public PrmDrwTblVol As Integer
      Public TekiyouTblVol As Integer
      Public TekkinTblVol As Integer
   End Class
#End Region

#Region " 構造体・クラス"

   ''' <summary>
   ''' XmlSerializer writes these public fields and the nested row types in FileSave, FileLoad and
   ''' DeepCopy, so renaming or retyping any of them changes the file layout.
   ''' </summary>
   Public TekkinTbl As New List(Of T_TekkinTbl)
   Public HenkaTbl As New List(Of T_HenkaTbl)    '図面ファイル70
   Public KanriTbl As New List(Of T_KanriTbl)    '図面ファイル
   Public LyJOUHOUTbl As New List(Of T_LyJOUHOUTbl)     ' レイヤーテーブル
   Public PrmDrwTbl As New List(Of T_PrmDrwTbl3)   '図面ファイル　(用紙内の各々図形をデータテーブルにセット)
   Public TekiyouTbl As New List(Of T_TekiyouTbl)
   Public RecVol As New T_RecVol   '図面ファイル　用紙の大きさ、配筋図の大きさ、寸法タイトル等をバックアップ


   ''' <summary>
   ''' Declared with an upper bound of MAX_PAGE, so each array has 37 elements, indices 0 to 36.
   ''' </summary>
   Public lKijyunX(MAX_PAGE) As Long        'ｏutp(229)のＸ原点オフセット値・1ページ目移動後の原点(0,0)
   Public lKijyunY(MAX_PAGE) As Long        'outp(229)のＹ原点オフセット値・1ページ目移動後の原点(0,0)

#End Region

#Region " 共通 "
   ''' <summary>
   ''' Serializes the whole object as XML to filePath; FileMode.Create replaces any existing file.
   ''' Any exception, such as a bad path or a type the serializer rejects, is caught and reported
   ''' only as False.
   ''' </summary>
   Public Shared Function FileSave(ByVal filePath As String, ByRef obj As FileInc) As Boolean

      Try
         Dim serializer As XmlSerializer = New XmlSerializer(GetType(FileInc))
         Using fs As New FileStream(filePath, FileMode.Create)
            serializer.Serialize(fs, obj)
         End Using

      Catch ex As Exception
         Return False
      End Try

      Return True

   End Function
   ''' <summary>
   ''' Reads a file written by FileSave and replaces obj with a new instance. On any exception it
   ''' returns False, and obj keeps the reference it had because the assignment is never reached.
   ''' </summary>
   Public Shared Function FileLoad(ByVal filePath As String, ByRef obj As FileInc) As Boolean

      Try
         Dim serializer As XmlSerializer = New XmlSerializer(GetType(FileInc))
         Using fs As New FileStream(filePath, FileMode.Open)
            obj = DirectCast(serializer.Deserialize(fs), FileInc)
         End Using

      Catch ex As Exception
         Return False
      End Try

      Return True

   End Function

#End Region


#Region "テーブルセット"
   ''' <summary>
   ''' Appends one row to HenkaTbl, then sets RecVol.HenkaTblVol to the new list length. Every
   ''' *TblSet method below follows the same append-then-count pattern.
   ''' </summary>
   Sub HenkaTblSet(ByVal TekkinBango As Integer, _
                    ByVal TekkinNo As Integer, _
                    ByVal TekkinKei As Integer, _
                    ByVal TekkinHonsu As Integer, _
                    ByVal TekkinKOTEI As Single, _
                    ByVal TekkinTyouA As Single, _
                    ByVal TekkinTyouB As Single, _
                    ByVal TekkinTyouC As Single, _
                    ByVal TekkinTyouD As Single, _
                    ByVal TekkinTyouE As Single)


      Dim w_HenkaTbl As New FileInc.T_HenkaTbl
      w_HenkaTbl.TekkinBango = TekkinBango
      w_HenkaTbl.TekkinNo = TekkinNo
      w_HenkaTbl.TekkinKei = TekkinKei
      w_HenkaTbl.TekkinHonsu = TekkinHonsu
      w_HenkaTbl.TekkinKOTEI = TekkinKOTEI
      w_HenkaTbl.TekkinTyouA = TekkinTyouA
      w_HenkaTbl.TekkinTyouB = TekkinTyouB
      w_HenkaTbl.TekkinTyouC = TekkinTyouC
      w_HenkaTbl.TekkinTyouD = TekkinTyouD
      w_HenkaTbl.TekkinTyouE = TekkinTyouE
      HenkaTbl.Add(w_HenkaTbl)
      RecVol.HenkaTblVol = HenkaTbl.Count
   End Sub


   ''' <summary>
   ''' OrgPage is copied from PageNo only when SetFlg is True; otherwise it keeps the Integer
   ''' default of 0.
   ''' </summary>
   Sub KanriTblSet(ByVal ObjName As String, _
                   ByVal ObjCnt As Integer, _
                   ByVal PageNo As Integer, _
                   ByVal HenkTekinNo As Integer, _
                   ByVal SetFlg As Boolean)


      Dim w_KanriTbl As New FileInc.T_KanriTbl
      w_KanriTbl.ObjName = ObjName
      w_KanriTbl.ObjCnt = ObjCnt
      w_KanriTbl.PageNo = PageNo
      w_KanriTbl.HenkTekinNo = HenkTekinNo
      If SetFlg = True Then
         w_KanriTbl.OrgPage = PageNo
      End If
      KanriTbl.Add(w_KanriTbl)
      RecVol.KanriTblVol = KanriTbl.Count
   End Sub


   ''' <summary>
   ''' Henkaflg arrives as a Single but is stored as a Byte flag.
   ''' </summary>
   Sub TekkinTblSet(ByVal TekkinBango As Integer, _
                    ByVal TekkinKigou As String, _
                    ByVal TekkinNo As Integer, _
                    ByVal TekkinKei As Integer, _
                    ByVal TekkinTyou As Single, _
                    ByVal TekkinHonsu As Integer, _
                    ByVal TaniJuryo As Single, _
                    ByVal HonJuryo As Single, _
                    ByVal Juryo As Single, _
                    ByVal TekiyouCODE As Integer, _
                    ByVal TekAspect As Single, _
                    ByVal Henkaflg As Single)


      Dim w_TekkinTbl As New FileInc.T_TekkinTbl
      w_TekkinTbl.TekkinBango = TekkinBango
      w_TekkinTbl.TekkinKigou = TekkinKigou
      w_TekkinTbl.TekkinNo = TekkinNo
      w_TekkinTbl.TekkinKei = TekkinKei
      w_TekkinTbl.TekkinTyou = TekkinTyou
      w_TekkinTbl.TekkinHonsu = TekkinHonsu
      w_TekkinTbl.TaniJuryo = TaniJuryo
      w_TekkinTbl.HonJuryo = HonJuryo
      w_TekkinTbl.Juryo = Juryo
      w_TekkinTbl.TekiyouCODE = TekiyouCODE
      w_TekkinTbl.TekAspect = TekAspect
      ' Any non-zero value, including negative or fractional ones, becomes 1. For example, 0.5 is
      ' stored as 1, and only exactly 0 stays 0.
      If Henkaflg = 0 Then
         w_TekkinTbl.Henkaflg = 0
      Else
         w_TekkinTbl.Henkaflg = 1
      End If
      TekkinTbl.Add(w_TekkinTbl)
      RecVol.TekkinTblVol = TekkinTbl.Count
   End Sub

   ''' <summary>
   ''' OrgX and OrgY take the origin only when SetFlg is True; otherwise they stay 0. The Yuukou*
   ''' bounds passed in here are overwritten when YuukouSet runs.
   ''' </summary>
   Sub LyJOUHOUTblSet(ByVal ObjName As Integer, _
                       ByVal GentenX As Double, _
                       ByVal GentenY As Double, _
                       ByVal YuukouMaxX As Double, _
                       ByVal YuukouMaxY As Double, _
                       ByVal YuukouMinX As Double, _
                       ByVal YuukouMinY As Double, _
                       ByVal SetFlg As Boolean)

      Dim w_LyJOUHOUTbl As New FileInc.T_LyJOUHOUTbl

      w_LyJOUHOUTbl.ObjName = ObjName
      w_LyJOUHOUTbl.GentenX = GentenX
      w_LyJOUHOUTbl.GentenY = GentenY
      w_LyJOUHOUTbl.YuukouMaxX = YuukouMaxX
      w_LyJOUHOUTbl.YuukouMaxY = YuukouMaxY
      w_LyJOUHOUTbl.YuukouMinX = YuukouMinX
      w_LyJOUHOUTbl.YuukouMinY = YuukouMinY
      If SetFlg = True Then
         w_LyJOUHOUTbl.OrgX = GentenX
         w_LyJOUHOUTbl.OrgY = GentenY
      End If
      LyJOUHOUTbl.Add(w_LyJOUHOUTbl)
      RecVol.LyJOUHOUTblVol = LyJOUHOUTbl.Count
   End Sub

   ''' <summary>
   ''' DrawParam is taken as the enum but stored as its Integer value. ObjName and DataElm must fit
   ''' in a Byte, and ObjName later indexes the per-object arrays in YuukouSet.
   ''' </summary>
   Sub PrmDrwTblSet(ByVal ObjName As Byte, _
                     ByVal DataElm As Byte, _
                    ByVal Layer As Byte, _
                    ByVal SyuseiNo As Byte, _
                    ByVal TekkinBango As Integer, _
                    ByVal TekkinNo As Integer, _
                    ByVal PenNo As Byte, _
                    ByVal LineType As Byte, _
                    ByVal Prm1 As Double, _
                    ByVal Prm2 As Double, _
                    ByVal Prm3 As Double, _
                    ByVal Prm4 As Double, _
                    ByVal Prm5 As Double, _
                    ByVal MojiRETU As String, _
                    ByVal Group As Integer, _
                    ByVal DrawParam As DRAW_PARAM, _
                    ByVal LineClass As Integer _
                    )

      Dim w_PrmDrwTbl As New FileInc.T_PrmDrwTbl3

      w_PrmDrwTbl.ObjName = ObjName
      w_PrmDrwTbl.DataElm = DataElm
      w_PrmDrwTbl.Layer = Layer
      w_PrmDrwTbl.SyuseiNo = SyuseiNo
      w_PrmDrwTbl.TekkinBango = TekkinBango
      w_PrmDrwTbl.TekkinNo = TekkinNo
      w_PrmDrwTbl.PenNo = PenNo
      w_PrmDrwTbl.LineType = LineType
      w_PrmDrwTbl.Prm1 = Prm1
      w_PrmDrwTbl.Prm2 = Prm2
      w_PrmDrwTbl.Prm3 = Prm3
      w_PrmDrwTbl.Prm4 = Prm4
      w_PrmDrwTbl.Prm5 = Prm5
      w_PrmDrwTbl.MojiRETU = MojiRETU
      w_PrmDrwTbl.Group = Group
      w_PrmDrwTbl.DrawParam = DrawParam
      w_PrmDrwTbl.LineClass = LineClass
      PrmDrwTbl.Add(w_PrmDrwTbl)
      RecVol.PrmDrwTblVol = PrmDrwTbl.Count
   End Sub

   ''' <summary>
   ''' CreateTekiyouTbl passes FDT values of 1, 2 or 3, depending on the primitive's DataElm.
   ''' </summary>
   Sub TekiyouTblSet(ByVal TekiyouCODE As Integer, _
                     ByVal FDT As Byte, _
                     ByVal FX1 As Double, _
                     ByVal FY1 As Double, _
                     ByVal FP1 As Double, _
                     ByVal FP2 As Double, _
                     ByVal FP3 As Double)

      Dim w_TekiyouTbl As New FileInc.T_TekiyouTbl

      w_TekiyouTbl.TekiyouCODE = TekiyouCODE
      w_TekiyouTbl.FDT = FDT
      w_TekiyouTbl.FX1 = FX1
      w_TekiyouTbl.FY1 = FY1
      w_TekiyouTbl.FP1 = FP1
      w_TekiyouTbl.FP2 = FP2
      w_TekiyouTbl.FP3 = FP3

      TekiyouTbl.Add(w_TekiyouTbl)
      RecVol.TekiyouTblVol = TekiyouTbl.Count
   End Sub

   ''' <summary>
   ''' Sets only the header fields. The *Vol counts are left to the *TblSet methods, so calling this
   ''' before or after them does not affect the counts.
   ''' </summary>
   Sub RecVolSet(ByVal Title As String, ByVal DataElm As Byte, ByVal Up_Date As Date, ByVal PaperSize As String, ByVal Scl As Integer, ByVal PaperH As Long, ByVal PaperB As Long, ByVal WakA As Integer, ByVal WakB As Integer, ByVal WakC As Integer)
      RecVol.Title = Title
      RecVol.DataElm = DataElm
      RecVol.Up_Date = Up_Date
      RecVol.PaperSize = PaperSize
      RecVol.Scl = Scl
      RecVol.PaperH = PaperH
      RecVol.PaperB = PaperB
      RecVol.WakA = WakA
      RecVol.WakB = WakB
      RecVol.WakC = WakC
   End Sub

#End Region


   ''' <summary>
   ''' Computes, for each object number, the lowest and highest X and Y reached by its PrmDrwTbl
   ''' primitives, and writes them into LyJOUHOUTbl. Each primitive's ObjName indexes arrays sized
   ''' KanriTblVol + 1. So every ObjName must be at most RecVol.KanriTblVol, and LyJOUHOUTblVol must
   ''' not exceed it either.
   ''' </summary>
   Sub YuukouSet()
      '最大値最小値を求める
      '鉄筋ビット面積の値を比較してセットする

      Dim FlgSet(RecVol.KanriTblVol) As Boolean   '未処理フラグ

      ' The bounds are Integer arrays, so every Double stored in them is rounded to a whole
      ' number.
      Dim yuukoumaxX(RecVol.KanriTblVol) As Integer
      Dim yuukoumaxY(RecVol.KanriTblVol) As Integer
      Dim yuukouminX(RecVol.KanriTblVol) As Integer
      Dim yuukouminY(RecVol.KanriTblVol) As Integer

      Dim I, J As Integer

      Dim sw_OBJ As Byte
      Dim w_KEI As Double
      Dim w_MOJI As Double

      Dim w_X As Double
      Dim w_Y As Double

      Dim X1ITI, X2ITI As Double
      Dim Y1ITI, Y2ITI As Double

      '初期化
      For I = 0 To RecVol.KanriTblVol

         FlgSet(I) = False

      Next I

      ' Makes a single pass over the primitives in list order. Bounds for several objects grow
      ' side by side, keyed by ObjName.
      For J = 0 To RecVol.PrmDrwTblVol - 1

         sw_OBJ = PrmDrwTbl(J).ObjName

         ' The first primitive seen for an object seeds both min and max with one of its points,
         ' so later Min/Max updates start from real data rather than 0. A DataElm outside 11, 3,
         ' 13 and 2 leaves the seed at 0 but still marks the object as seeded.
         If FlgSet(sw_OBJ) = False Then

            Select Case PrmDrwTbl(J).DataElm
               Case 11
                  yuukoumaxX(sw_OBJ) = PrmDrwTbl(J).Prm1
                  yuukoumaxY(sw_OBJ) = PrmDrwTbl(J).Prm2

               Case 3
                  ' Seeds with centre plus radius on both axes.
                  yuukoumaxX(sw_OBJ) = PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3
                  yuukoumaxY(sw_OBJ) = PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3

               Case 13
                  ' Seeds with the point at angle Prm4 on the circle of radius Prm3.
                  yuukoumaxX(sw_OBJ) = PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3 * System.Math.Cos(PrmDrwTbl(J).Prm4)
                  yuukoumaxY(sw_OBJ) = PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3 * System.Math.Sin(PrmDrwTbl(J).Prm4)

               Case 2
                  yuukoumaxX(sw_OBJ) = PrmDrwTbl(J).Prm1
                  yuukoumaxY(sw_OBJ) = PrmDrwTbl(J).Prm2

            End Select


            FlgSet(sw_OBJ) = True

            yuukouminX(sw_OBJ) = yuukoumaxX(sw_OBJ)
            yuukouminY(sw_OBJ) = yuukoumaxY(sw_OBJ)

         End If

         ' Every primitive, including the one that just seeded its object, is then folded into the
         ' bounds.
         Select Case PrmDrwTbl(J).DataElm
            Case 11
               ' Both points, (Prm1,Prm2) and (Prm3,Prm4), are included.
               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), System.Math.Max(PrmDrwTbl(J).Prm1, PrmDrwTbl(J).Prm3))
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), System.Math.Min(PrmDrwTbl(J).Prm1, PrmDrwTbl(J).Prm3))
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), System.Math.Max(PrmDrwTbl(J).Prm2, PrmDrwTbl(J).Prm4))
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), System.Math.Min(PrmDrwTbl(J).Prm2, PrmDrwTbl(J).Prm4))

            Case 3
               ' A full circle reaches centre ± radius on both axes.
               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3)
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), PrmDrwTbl(J).Prm1 - PrmDrwTbl(J).Prm3)
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3)
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), PrmDrwTbl(J).Prm2 - PrmDrwTbl(J).Prm3)

            Case 13
               ' Only the end angle is wrapped, and only once, by 2π. After that, X1ITI > X2ITI
               ' means the sweep passes angle 0.
               X1ITI = PrmDrwTbl(J).Prm4            '開始角度
               X2ITI = PrmDrwTbl(J).Prm4 + PrmDrwTbl(J).Prm5       '回転角度
               If X2ITI > PAI * 2 Then
                  X2ITI = X2ITI - (PAI * 2)
               End If

               ' An axis extreme is added only when the sweep passes its angle: 0 for max X, π for
               ' min X, π/2 for max Y and 3π/2 for min Y. For example, start 5.5 with sweep 1.5
               ' gives an end of 7.0, which wraps to about 0.717. X1ITI > X2ITI then adds centre +
               ' radius to max X, and none of the π, π/2 or 3π/2 tests pass.
               If X1ITI > X2ITI Then
                  yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3)
               End If
               ' For start 1.0 with sweep 2.5, the end is 3.5 and is not wrapped. The π test
               ' passes (1.0 < π < 3.5) and extends min X, the π/2 test extends max Y, and the
               ' 3π/2 test fails.
               If (X1ITI < PAI And (X2ITI > PAI Or X2ITI < X1ITI)) Or (X2ITI < X1ITI And X2ITI > PAI) Then
                  yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), PrmDrwTbl(J).Prm1 - PrmDrwTbl(J).Prm3)
               End If

               If (X1ITI < PAI / 2 And (X2ITI > PAI / 2 Or X2ITI < X1ITI)) Or (X2ITI < X1ITI And X2ITI > PAI / 2) Then
                  yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3)
               End If
               If (X1ITI < PAI * 3 / 2 And (X2ITI > PAI * 3 / 2 Or X2ITI < X1ITI)) Or (X2ITI < X1ITI And X2ITI > PAI * 3 / 2) Then
                  yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), PrmDrwTbl(J).Prm2 - PrmDrwTbl(J).Prm3)
               End If
               ' Both end points of the sweep are always included, so a sweep that crosses none of
               ' the four axis angles is bounded by its end points alone.
               Y1ITI = PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3 * System.Math.Cos(X1ITI)
               Y2ITI = PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3 * System.Math.Sin(X1ITI)

               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), Y1ITI)
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), Y1ITI)
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), Y2ITI)
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), Y2ITI)

               Y1ITI = PrmDrwTbl(J).Prm1 + PrmDrwTbl(J).Prm3 * System.Math.Cos(X2ITI)
               Y2ITI = PrmDrwTbl(J).Prm2 + PrmDrwTbl(J).Prm3 * System.Math.Sin(X2ITI)

               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), Y1ITI)
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), Y1ITI)
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), Y2ITI)
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), Y2ITI)

            Case 2
               ' The start point is included first; the text extent is estimated after it.
               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), PrmDrwTbl(J).Prm1)
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), PrmDrwTbl(J).Prm1)
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), PrmDrwTbl(J).Prm2)
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), PrmDrwTbl(J).Prm2)

               'ほんとじゃない
               'テキストの指定　始点と終点は同じ
               w_MOJI = PrmDrwTbl(J).Prm4 * RecVol.Scl  '取り敢えず高さ
               ' Height is Prm4 scaled by RecVol.Scl, and length is the character count times that
               ' height. For example, Prm4 2.5, Scl 100 and four characters give a height of 250
               ' and a length of 1000.
               w_KEI = Len(PrmDrwTbl(J).MojiRETU) * (w_MOJI) '取り敢えず長さ(文字の数　のつもり)
               ' The far corner is found by stepping the length along direction Prm3 and the
               ' height along Prm3 + π/2. With Prm3 = 0 and start (0,0), that corner is (1000,
               ' 250). Only this corner and the start point enter the bounds.
               w_X = PrmDrwTbl(J).Prm1 + w_KEI * System.Math.Cos(PrmDrwTbl(J).Prm3) + w_MOJI * System.Math.Cos(PrmDrwTbl(J).Prm3 + PAI / 2)
               w_Y = PrmDrwTbl(J).Prm2 + w_KEI * System.Math.Sin(PrmDrwTbl(J).Prm3) + w_MOJI * System.Math.Sin(PrmDrwTbl(J).Prm3 + PAI / 2)

               yuukoumaxX(sw_OBJ) = System.Math.Max(yuukoumaxX(sw_OBJ), w_X)
               yuukouminX(sw_OBJ) = System.Math.Min(yuukouminX(sw_OBJ), w_X)
               yuukoumaxY(sw_OBJ) = System.Math.Max(yuukoumaxY(sw_OBJ), w_Y)
               yuukouminY(sw_OBJ) = System.Math.Min(yuukouminY(sw_OBJ), w_Y)
         End Select
      Next J

      For I = 1 To RecVol.LyJOUHOUTblVol
         LyJOUHOUTbl(I - 1).YuukouMaxX = yuukoumaxX(I)
         LyJOUHOUTbl(I - 1).YuukouMaxY = yuukoumaxY(I)
         LyJOUHOUTbl(I - 1).YuukouMinX = yuukouminX(I)
         LyJOUHOUTbl(I - 1).YuukouMinY = yuukouminY(I)
      Next
   End Sub
   ''' <summary>
   ''' Adds TekiyouTbl rows for primitives on layer LY_KAKO that have a positive TekkinBango and
   ''' PenNo 1.
   ''' </summary>
   Public Sub CreateTekiyouTbl()
      Dim flg As Integer
      Dim TekiyouCnt As Integer
      Dim i As Integer
      ' Row 1 holds TekkinBango and row 2 holds ObjName for each recorded pair, stored as strings
      ' at indices 1 to 200. A 201st distinct TekkinBango would go out of range.
      Dim TekiyoukanriTbl(2, 200) As String
      Dim tekirec As FileInc.T_PrmDrwTbl3

      TekiyouCnt = 0
      'レイヤー情報テーブルより分離型鉄筋を判別する
      'レイヤー情報テーブルよりレイヤー名が"11"　「下層加工図、上層加工図」で　鉄筋番号で始まるレイアウト番号を抽出する

      For Each tekirec In PrmDrwTbl
         ''レイヤー名が"11"　「下層加工図、上層加工図」で　鉄筋番号で始まるレイアウト番号を抽出する
         If tekirec.Layer = LY_KAKO And tekirec.TekkinBango > 0 And tekirec.PenNo = 1 Then
            ' flg 1 means a new TekkinBango. flg 2 means the TekkinBango is already recorded with
            ' the same ObjName. flg 0 means it was recorded with a different ObjName.
            flg = 1
            If TekiyouCnt = 0 Then
               'レイヤー情報テーブル寸法レイヤーでのＱＳＰテーブルへのレコードセット
               TekiyouCnt = TekiyouCnt + 1
               TekiyoukanriTbl(1, TekiyouCnt) = tekirec.TekkinBango
               TekiyoukanriTbl(2, TekiyouCnt) = tekirec.ObjName
            Else
               ' Each TekkinBango is recorded only once, so the first match decides: the first
               ' ObjName seen for a TekkinBango wins, and that number's primitives in other
               ' objects are skipped. For example, the primitives (12206, obj 3), (12206, obj 3)
               ' and (12206, obj 5) give flg 1, 2 and 0, so the first two add rows and the third
               ' adds none.
               For i = 1 To TekiyouCnt
                  If TekiyoukanriTbl(1, i) = tekirec.TekkinBango Then
                     If TekiyoukanriTbl(2, i) = tekirec.ObjName Then
                        flg = 2
                        Exit For
                     Else
                        flg = 0
                        Exit For
                     End If
                  End If
               Next i
               If flg = 1 Then
                  'レイヤー情報テーブル寸法レイヤーでのＱＳＰテーブルへのレコードセット
                  TekiyouCnt = TekiyouCnt + 1
                  TekiyoukanriTbl(1, TekiyouCnt) = tekirec.TekkinBango
                  TekiyoukanriTbl(2, TekiyouCnt) = tekirec.ObjName
               End If
            End If
            '適用テーブルセット
            If flg > 0 Then
               ' TekkinBango is passed as the TekiyouCODE. DataElm 11, 3 and 13 map to FDT 1, 2
               ' and 3 along with their Prm values. Any other DataElm adds no row, even though its
               ' pair was recorded.
               Select Case tekirec.DataElm
                  Case 11
                     TekiyouTblSet(tekirec.TekkinBango, 1, tekirec.Prm1, tekirec.Prm2, tekirec.Prm3, tekirec.Prm4, 0) '直線
                  Case 3
                     TekiyouTblSet(tekirec.TekkinBango, 2, tekirec.Prm1, tekirec.Prm2, tekirec.Prm3, 0, 0)
                  Case 13
                     TekiyouTblSet(tekirec.TekkinBango, 3, tekirec.Prm1, tekirec.Prm2, tekirec.Prm3, tekirec.Prm4, tekirec.Prm5)
                  Case Else
               End Select
            End If
         End If
      Next
   End Sub

   ''' <summary>
   ''' Returns an independent copy made by an XML round trip through memory, so only what
   ''' XmlSerializer writes survives. On failure it shows a message box and returns Nothing, which
   ''' callers must check for.
   ''' </summary>
   Public Function DeepCopy() As FileInc
      Dim retVal As FileInc
      Try
         Dim serializer As XmlSerializer = New XmlSerializer(GetType(FileInc))
         Dim ms As New MemoryStream
         serializer.Serialize(ms, Me)
         ' Rewinding is needed because Serialize leaves the position at the end, where Deserialize
         ' would find no data.
         ms.Position = 0
         retVal = CType(serializer.Deserialize(ms), FileInc)
         ms.Close()

      Catch ex As Exception
         MsgBox(ex.Message, vbCritical)
         Return Nothing
      End Try
      Return CType(retVal, FileInc)
   End Function

End Class
