' Writes drawing data to a file through one of two native libraries, chosen once by the output
' type given to the constructor: SFC routes every call to the part21 entry points in
' common_lib.dll, and P21 routes them to the AP202 entry points in common_lib_AP202.dll. The
' nested enums and structures mirror the records those libraries take, field by field, as 4-byte
' integers, doubles, fixed-size strings, inline arrays and SAFEARRAYs. A caller sets Path and the
' optional header fields, calls Initialize to open the file, passes tables, assemblies and
' features to the Append methods, and ends with Close or Dispose. Each native call returns an
' integer. A negative value makes CheckAndThrowError fetch the library's pending message and throw
' SxfOutputException.
Imports System.Runtime.InteropServices

''' <summary>
''' Dispose only runs Close. None of the native write or close calls takes a file handle, so the
''' library decides which file they act on, not this object.
''' </summary>
Public Class SxfWrapper : Implements IDisposable
    ''' <summary>
    ''' Fixed at construction and read through OutputType. Every public method uses it to pick one
    ''' function from each imported pair.
    ''' </summary>
    Public Enum E_OutputType
        SFC
        P21
    End Enum

    ''' <summary>
    ''' Initialize maps this to the string it passes to the version setter. V3 becomes "3" and V3_1
    ''' becomes "3.1". V2 matches no Case, so fileVersion keeps its initial value.
    ''' </summary>
    Public Enum E_FileVersion
        V2
        V3
        V3_1
    End Enum

    ''' <summary>
    ''' Implicit values are Portrait = 0 and Landscape = 1. S_Sheet.orient sends them as a 4-byte
    ''' integer, so reordering the members changes what is written.
    ''' </summary>
    Public Enum E_Orient As Integer
        [Portrait]
        [Landscape]
    End Enum

    ''' <summary>
    ''' A0 to A4 take 0 to 4 by position, and Custom is pinned to 9. S_Sheet.type carries this
    ''' number to the library unchanged.
    ''' </summary>
    Public Enum E_SheetType As Integer
        A0
        A1
        A2
        A3
        A4
        Custom = 9
    End Enum

    ''' <summary>
    ''' Numbering starts at 1 (FM = 1, FG = 2, G = 3, P = 4). A default S_Sfigorg therefore carries
    ''' 0 in flag, which matches no member.
    ''' </summary>
    Public Enum E_SFigFlag As Integer
        FM = 1
        FG
        G
        P
    End Enum

    ''' <summary>
    ''' This is the first argument of the assembly writer. AppendAssembly picks the member from the
    ''' structure's runtime type: Sheet = 1, SFigOrg = 2, CCurveOrg = 3.
    ''' </summary>
    Public Enum E_Assembly As Integer
        Sheet = 1
        SFigOrg
        CCurveOrg
    End Enum

    ''' <summary>
    ''' Table kind codes run 1 to 7 in declaration order. AppendTable does not test the structures
    ''' in this order; for example, S_Predefined_Linetype maps to PredefinedLine = 4 and
    ''' S_Line_Width maps to LineWidth = 6.
    ''' </summary>
    Public Enum E_Table As Integer
        Layer = 1
        PredefinedColor
        UserdefinedColor
        PredefinedLine
        UserdefinedLine
        LineWidth
        TextFont
    End Enum

    ''' <summary>
    ''' Left = 0 and Right = 1. The direction fields of S_Arc, S_Ellipse_Arc and S_Clothoid describe
    ''' these codes as counter-clockwise and clockwise.
    ''' </summary>
    Public Enum E_RotationDirection As Integer
        Left
        Right
    End Enum

    ''' <summary>
    ''' Codes run 1 to 11 in declaration order and line up with the numbered list in the dimension,
    ''' label and balloon comments; for example, FilledArrow = 6. An unset field holds 0, which is
    ''' not a member.
    ''' </summary>
    Public Enum E_ArrowCode As Integer
        BlankedArrow = 1
        BlankedBox
        BlankedDot
        DimensionOrigin
        FilledBox
        FilledArrow
        FilledDot
        IntegralSymbol
        OpenArrow
        Slash
        UnfilledArrow
    End Enum

    ''' <summary>
    ''' The explicit values 0 to 2 are sent as-is in the arrow option fields of the dimension
    ''' structures.
    ''' </summary>
    Public Enum E_ArrowInOutCode As Integer ' 矢印オプション
        None = 0 ' 寸法補助線を超えない
        Outer = 1 ' 寸法補助線の外側に矢印
        Inner = 2 ' 寸法補助線の内側まで
    End Enum

    ''' <summary>
    ''' Values 1 to 9 go bottom row first, then middle, then top, left to right within each row:
    ''' CenterMiddle = 5 and RightTop = 9. This matches the b_pnt code list in every text-bearing
    ''' structure.
    ''' </summary>
    Public Enum E_TextAlignment As Integer
        LeftBottom = 1
        CenterBottom
        RightBottom
        LeftMiddle
        CenterMiddle
        RightMiddle
        LeftTop
        CenterTop
        RightTop
    End Enum

    ''' <summary>
    ''' Horizontal = 1 and Vertical = 2 match the codes of the direct fields. 0, the value of an
    ''' unset field, is not a member.
    ''' </summary>
    Public Enum E_TextDirection As Integer
        Horizontal = 1
        Vertical
    End Enum

    ''' <summary>
    ''' Marker codes run 1 to 7 in declaration order. Only S_Point_Marker.marker_code uses this
    ''' type.
    ''' </summary>
    Public Enum E_MarderCode As Integer
        Asterisk = 1
        Circle
        Dot
        Plus
        Square
        Triangle
        X
    End Enum

    ''' <summary>
    ''' Close = 0 and Open = 1, the same order the S_Spline.open_close comment gives.
    ''' </summary>
    Public Enum E_OpenCloseType As Integer
        Close
        Open
    End Enum

    ''' <summary>
    ''' No = 0 and Yes = 1. Every flag field typed with this enum sends it as a 4-byte integer.
    ''' </summary>
    Public Enum E_Boolean As Integer
        No
        Yes
    End Enum

    ''' <summary>
    ''' Holds only the feature-type strings that AppendFeature passes to the native writer next to
    ''' the structure. MustInherit stops the class from being created directly. Each string reaches
    ''' the library exactly as spelled here, so changing a value changes the feature type written.
    ''' </summary>
    Public MustInherit Class E_Feature
        Public Const PointMarker As String = "POINT_MARKER"
        Public Const Line As String = "LINE"
        Public Const Polyline As String = "POLYLINE"
        Public Const Circle As String = "CIRCLE"
        Public Const Arc As String = "ARC"
        Public Const Ellipse As String = "ELLIPSE"
        Public Const EllipseArc As String = "ELLIPSE_ARC"
        Public Const Text As String = "TEXT"
        Public Const Spline As String = "SPLINE"
        Public Const Clothoid As String = "CLOTHOID"
        Public Const SFigLocate As String = "SFIG_LOCATE"
        Public Const ExternallyDefinedSymbol As String = "EXTERNALLY_DEFINED_SYMBOL"
        Public Const LinearDimension As String = "LINEAR_DIMENSION"
        Public Const CurveDimension As String = "CURVE_DIMENSION"
        Public Const AngularDimension As String = "ANGULAR_DIMENSION"
        Public Const RadiusDimension As String = "RADIUS_DIMENSION"
        Public Const DiameterDimension As String = "DIAMETER_DIMENSION"
        Public Const Label As String = "LABEL"
        Public Const Balloon As String = "BALLOON"
        Public Const ExternallyDefinedHatch As String = "EXTERNALLY_DEFINED_HATCH"
        Public Const FillAreaStyleColour As String = "FILL_AREA_STYLE_COLOUR"
        Public Const FillAreaStyleHatching As String = "FILL_AREA_STYLE_HATCHING"
        Public Const FillAreaStyleTiles As String = "FILL_AREA_STYLE_TILES"
    End Class

    ' レイヤテーブル
    Public Structure S_Layer
        ''' <summary>
        ''' Structures in Visual Basic default to sequential layout, so the field order in each
        ''' structure is the byte order the library reads; moving or inserting a field shifts every
        ''' later field. Each ByValTStr field embeds a 257-element buffer in the record. Longer text
        ''' is cut to fit with a terminating null rather than growing the record.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' レイヤ名称
        <MarshalAs(UnmanagedType.I4)>
        Public lflag As E_Boolean ' レイヤ印字フラグ(NO:非印字 YES:印字)
    End Structure

    ' 定義済線種テーブル
    Public Structure S_Predefined_Linetype
        ''' <summary>
        ''' The name is sent as typed. AppendTable does not compare it with the E_PredefinedLineName
        ''' constants.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 線種名称
    End Structure

    ''' <summary>
    ''' Plain String constants with spaces and hyphens kept character for character. Assigning one
    ''' to a name field copies it into that field's fixed 257-element buffer.
    ''' </summary>
    Public MustInherit Class E_PredefinedLineName
        Public Const Continuous As String = "continuous"
        Public Const Dashed As String = "dashed"
        Public Const Dashed_Spaced As String = "dashed spaced"
        Public Const Long_Dashed_Dotted As String = "long dashed dotted"
        Public Const Long_Dashed_DoubleDotted As String = "long dashed double-dotted"
        Public Const Long_Dashed_TriplicateDotted As String = "long dashed triplicate-dotted"
        Public Const Dotted As String = "dotted"
        Public Const Chain As String = "chain"
        Public Const Chain_Double_Dash As String = "chain double dash"
        Public Const Dashed_Dotted As String = "dashed dotted"
        Public Const DoubleDashed_Dotted As String = "double-dashed dotted"
        Public Const Dashed_DoubleDotted As String = "dashed double-dotted"
        Public Const DoubleDashed_DoubleDotted As String = "double-dashed double-dotted"
        Public Const Dashed_TriplicateDotted As String = "dashed triplicate-dotted"
        Public Const DoubleDashed_TriplicateDotted As String = "double-dashed triplicate-dotted"
    End Class

    ' 定義済色テーブル
    Public Structure S_Predefined_Colour
        ''' <summary>
        ''' SIZECONST is the same named argument as SizeConst, because Visual Basic ignores the case
        ''' of identifiers. The mixed spellings across the file all mean the same buffer size.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SIZECONST:=257)>
        Public name As String ' 色名称
    End Structure

    ''' <summary>
    ''' These Const declarations have no As clause, so each takes the String type of its literal.
    ''' They can be assigned straight to S_Predefined_Colour.name.
    ''' </summary>
    Public MustInherit Class E_PredefinedColorName
        Public Const Black = "black"
        Public Const Red = "red"
        Public Const Green = "green"
        Public Const Blue = "blue"
        Public Const Yellow = "yellow"
        Public Const Magenta = "magenta"
        Public Const Cyan = "cyan"
        Public Const White = "white"
        Public Const DeepPink = "deeppink"
        Public Const Brown = "brown"
        Public Const Orange = "orange"
        Public Const LightGreen = "lightgreen"
        Public Const LightBlue = "lightblue"
        Public Const Lavender = "lavender"
        Public Const LightGray = "lightgray"
        Public Const DarkGray = "darkgray"
    End Class

    ' ユーザー定義色テーブル
    Public Structure S_Userdefined_Colour
        ''' <summary>
        ''' Each channel goes out as a full 4-byte integer. Values outside the 0 to 255 range in the
        ''' comments are not clamped or checked here.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public red As Integer ' 赤度合い        [0-255]
        <MarshalAs(UnmanagedType.I4)>
        Public green As Integer ' 緑度合い        [0-255]
        <MarshalAs(UnmanagedType.I4)>
        Public blue As Integer ' 青度合い        [0-255]
    End Structure

    ' 線幅テーブル
    Public Structure S_Line_Width
        ''' <summary>
        ''' One double per table entry, passed through AppendTable as E_Table.LineWidth.
        ''' </summary>
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double
    End Structure

    ' 文字フォントテーブル
    Public Structure S_Text_Font
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' フォント名称
    End Structure

    ' ユーザー定義線種テーブル
    Public Structure S_Userdefined_Linetype
        ''' <summary>
        ''' AppendTable sends this as UserdefinedLine. Its record is a fixed-size name buffer, one
        ''' integer and eight inline doubles.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 線種名称
        <MarshalAs(UnmanagedType.I4)>
        Public segment As Integer ' 構成セグメント数
        ''' <summary>
        ''' ByValArray embeds exactly 8 doubles inline, not a pointer. Assign pitch an array of at
        ''' least 8 elements before passing the record; an array with fewer elements cannot be
        ''' marshalled.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, ArraySubType:=UnmanagedType.R8, SizeConst:=8)>
        Public pitch() As Double ' ピッチ
    End Structure

    ' 図面行
    Public Structure S_Sheet
        ''' <summary>
        ''' AppendAssembly sends this structure as E_Assembly.Sheet.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 図面行称
        <MarshalAs(UnmanagedType.I4)>
        Public type As E_SheetType ' 使用図紙サイズ
        <MarshalAs(UnmanagedType.I4)>
        Public orient As E_Orient ' 配置状態
        ''' <summary>
        ''' x and y are 4-byte integers, unlike the double coordinates in the feature structures.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public x As Integer ' 図面Ｘ軸長さ
        <MarshalAs(UnmanagedType.I4)>
        Public y As Integer ' 図面Ｙ軸長さ
    End Structure

    ' 図形定義部品
    Public Structure S_Sfigorg
        ''' <summary>
        ''' AppendAssembly sends this as E_Assembly.SFigOrg. flag carries an E_SFigFlag value, which
        ''' starts at 1.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 図形定義名称
        <MarshalAs(UnmanagedType.I4)>
        Public flag As E_SFigFlag ' 図形定義種別
    End Structure

    ' 複合曲線定義部品 '2020.11.02追加
    Public Structure S_Ccurve_Org
        ''' <summary>
        ''' AppendAssembly sends this as E_Assembly.CCurveOrg. Unlike the feature structures it has
        ''' no layer field, so its record starts with color.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public flag As Integer ' 移動拡大／縮小不可フラグ (0:禁止し ていない 1:禁止している)
    End Structure

    Public Structure S_Spline ' 2020.11.02追加
        ''' <summary>
        ''' AppendFeature sends this as SPLINE. It starts with the same four integers (layer, color,
        ''' type, line_width) that most curve features use.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public open_close As E_OpenCloseType ' 開・閉それぞれの場合　[0:閉　1:開]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 制御点数
        ''' <summary>
        ''' SafeArray fields carry a reference to a SAFEARRAY instead of inline data, so x and y can
        ''' have any length. number travels as its own field, and nothing here checks it against the
        ''' array lengths.
        ''' </summary>
        <MarshalAs(UnmanagedType.SafeArray)>
        Public x As Array ' X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public y As Array ' Y座標　[図面座標系(×10μM)]
    End Structure

    Public Structure S_Clothoid ' 2020.11.02追加
        ''' <summary>
        ''' AppendFeature sends this as CLOTHOID. Every value after the four leading integers is a
        ''' double except direction, which is a 4-byte E_RotationDirection.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public base_x As Double ' X始点座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public base_y As Double ' Y始点座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public parameter As Double ' パラメータ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.I4)>
        Public direction As E_RotationDirection ' 挿入時の方向指定　[0:反時計回り 1:時計回り]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角度　[0.0≦angle<360.0 (単位：度)]
        <MarshalAs(UnmanagedType.R8)>
        Public start_length As Double ' 開始弧長　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public end_length As Double ' 終了弧長　[図面座標系(×10μM)]
    End Structure

    ' タグ部品
    ' 未作成

    ' 図形位置決め部品
    Public Structure S_Sfigloc
        ''' <summary>
        ''' AppendFeature sends this as SFIG_LOCATE. The name buffer sits between layer and the
        ''' coordinates, so the doubles come after a 257-element block.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.ByValTStr, SIZECONST:=257)>
        Public name As String ' 図形定義名称
        <MarshalAs(UnmanagedType.R8)>
        Public x As Double ' 配置Ｘ座標
        <MarshalAs(UnmanagedType.R8)>
        Public y As Double ' 配置Ｙ座標
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360°]
        ''' <summary>
        ''' ratio_x and ratio_y are separate doubles, so the two axes can be scaled by different
        ''' amounts.
        ''' </summary>
        <MarshalAs(UnmanagedType.R8)>
        Public ratio_x As Double ' Ｘ軸拡大／縮小率
        <MarshalAs(UnmanagedType.R8)>
        Public ratio_y As Double ' Ｙ軸拡大／縮小率
    End Structure

    Public Structure S_Ellipse ' 2020.11.02追加
        ''' <summary>
        ''' AppendFeature sends this as ELLIPSE. radius_x, radius_y and rotation_angle follow the
        ''' center in that order.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public center_x As Double ' 中心点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public center_y As Double ' 中心点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius_x As Double ' X方向の長さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius_y As Double ' Y方向の長さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public rotation_angle As Double ' 回転角度　[0.0≦rotation_angle<360.0 (単位：度)]
    End Structure

    Public Structure S_Ellipse_Arc ' 2020.11.02追加
        ''' <summary>
        ''' Same leading fields as S_Ellipse, but direction is inserted before rotation_angle and
        ''' the start and end angles are appended. The two records therefore cannot be swapped, even
        ''' for the fields they share.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public center_x As Double ' 中心点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public center_y As Double ' 中心点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius_x As Double ' X方向の長さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius_y As Double ' Y方向の長さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.I4)>
        Public direction As E_RotationDirection ' 挿入時の方向指定　[0:反時計回り 1:時計回り]
        <MarshalAs(UnmanagedType.R8)>
        Public rotation_angle As Double ' 回転角度　[0.0≦rotation_angle<360.0 (単位：度)]
        <MarshalAs(UnmanagedType.R8)>
        Public start_angle As Double ' 開始角度　[0.0≦start_angle<360.0 (単位：度)]
        <MarshalAs(UnmanagedType.R8)>
        Public end_angle As Double ' 終了角度　[0.0≦end_angle<360.0 (単位：度)]
    End Structure

    ' 図形定義終了部品　'必要ない（判断）
    ' 未作成

    ' 図形属性部品　'必要ない（判断）
    Public Structure S_Attribute
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public p_name As String ' 図面名称
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public c_name As String ' コメント名称
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public c_type As String ' コメント種類
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public d_title As String ' 図面表題
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public d_number As String ' 図面番号
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public d_type As String ' 種類
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public d_scale As String ' 縮尺
        <MarshalAs(UnmanagedType.I4)>
        Public d_year As Integer ' 日付(年) [1960～2032]
        <MarshalAs(UnmanagedType.I4)>
        Public d_month As Integer ' 日付(月) [1～12]
        <MarshalAs(UnmanagedType.I4)>
        Public d_day As Integer ' 日付(日) [1～31]
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public c_contractor As String ' 契約者
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public c_owner As String ' 所有者
    End Structure

    ' 塗りつぶし領域外形定義部品
    ' 未作成

    ' テキスト部品
    Public Structure S_Text
        ''' <summary>
        ''' AppendFeature sends this as TEXT. Unlike the curve structures it has no type or
        ''' line_width field, so font comes straight after color.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント　[文字フォントテーブルインデックス][1～]
        ''' <summary>
        ''' The string is embedded in the record as a fixed 257-element buffer; longer text is cut
        ''' to fit.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValTStr, SIZECONST:=257)>
        Public str As String ' テキスト列
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        ''' <summary>
        ''' b_pnt uses the E_TextAlignment numbering, so 5 puts the reference point at the center of
        ''' the string.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 単一円部品
    Public Structure S_Circle
        ''' <summary>
        ''' AppendFeature sends this as CIRCLE. It is the four leading integers followed by three
        ''' doubles for the center and radius.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public center_x As Double ' 中心点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public center_y As Double ' 中心点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius As Double ' 半径 　[図面座標系(×10μM)]
    End Structure

    ' 単一円弧部品
    Public Structure S_Arc
        ''' <summary>
        ''' AppendFeature sends this as ARC. The direction integer sits between radius and the two
        ''' angles, which breaks up the run of doubles.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public center_x As Double ' 中心点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public center_y As Double ' 中心点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public radius As Double ' 半径　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.I4)>
        Public direction As E_RotationDirection ' 挿入時の方向指定 [0:反時計回り 1:時計回り]
        <MarshalAs(UnmanagedType.R8)>
        Public start_angle As Double ' 開始角度　[0.0≦start_angle<360.0 (単位：度)]
        <MarshalAs(UnmanagedType.R8)>
        Public end_angle As Double ' 終了角度　[0.0≦end_angle<360.0 (単位：度)]
    End Structure


    ' 直線部品
    Public Structure S_Line
        ''' <summary>
        ''' AppendFeature sends this as LINE. The four leading integers are followed by the start
        ''' and end points as doubles.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public start_x As Double ' 始点X座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public start_y As Double ' 始点Y座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public end_x As Double ' 終点X座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public end_y As Double ' 終点Y座標　[図面座標系(×10μM)]]
    End Structure

    ' 折れ線部品
    Public Structure S_Polyline
        ''' <summary>
        ''' AppendFeature sends this as POLYLINE. The point count goes as its own integer, ahead of
        ''' the two coordinate arrays.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 起点・終点を含めた座標点数 [0～]
        ''' <summary>
        ''' number is not derived from x or y. A caller that changes the array lengths has to update
        ''' number too.
        ''' </summary>
        <MarshalAs(UnmanagedType.SafeArray)>
        Public x As Array ' Ｘ座標 [図面座標系(×1μM)]]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public y As Array ' Ｙ座標 [図面座標系(×1μM)]]
    End Structure

    ' 点記号
    Public Structure S_Point_Marker
        ''' <summary>
        ''' AppendFeature sends this as POINT_MARKER. It has no line type or width, so the start
        ''' coordinates follow color directly.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.R8)>
        Public start_x As Double ' Ｘ始点座標 [図面座標系(×1μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public start_y As Double ' Ｙ始点座標 [図面座標系(×1μM)]]
        <MarshalAs(UnmanagedType.I4)>
        Public marker_code As E_MarderCode ' マーカーコード
        <MarshalAs(UnmanagedType.R8)>
        Public rotate_angle As Double ' 回転角度[図面座標系(×1μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public scale As Double ' スケール
    End Structure

    ' 寸法部品（直径寸法）
    Public Structure S_DiameterDim
        ''' <summary>
        ''' AppendFeature sends this as DIAMETER_DIMENSION. The record holds the dimension line,
        ''' then two arrow blocks (code, option, position, angle), then a text block. The same text
        ''' block ends every dimension, label and balloon structure, so these share field names but
        ''' not offsets.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x1 As Double ' 寸法線始点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y1 As Double ' 寸法線始点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x2 As Double ' 寸法線終点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y2 As Double ' 寸法線終点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_x As Double ' 矢印１配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_y As Double ' 矢印１配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_r As Double ' 矢印１回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_x As Double ' 矢印２配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_y As Double ' 矢印２配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_r As Double ' 矢印２回転角度　[度]　[0°≦x<360 ° ]
        ''' <summary>
        ''' flg is an E_Boolean that precedes the text block. It is a 4-byte value like the arrow
        ''' codes around it.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public flg As E_Boolean ' 表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=257)>
        Public str As String ' テキスト
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 寸法部品（角度寸法）
    Public Structure S_AngularDim
        ''' <summary>
        ''' AppendFeature sends this as ANGULAR_DIMENSION. Two auxiliary-line blocks sit between the
        ''' arc and the arrows, each with a display flag and three points.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x As Double ' 寸法線弧中心Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y As Double ' 寸法線弧中心Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_radius As Double ' 寸法線弧半径[0.0mm<sun_radius]　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_angle0 As Double ' 寸法線弧開始角度　　　　　　　　　　　 [0.0≦sun_angle0<360]　[単位:度]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_angle1 As Double ' 寸法線弧終了角度　　　　　　　　　　　 [0.0≦sun_angle1<360]　[単位:度]
        ''' <summary>
        ''' flg2 and flg3 each head their own auxiliary-line block, and flg4 comes just before the
        ''' text block. A field given to the wrong flag moves meaning between blocks even though the
        ''' byte layout stays the same.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public flg2 As E_Boolean ' 寸法補助線１表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x0 As Double ' 寸法補助線１Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y0 As Double ' 寸法補助線１Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x1 As Double ' 寸法補助線１Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y1 As Double ' 寸法補助線１Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x2 As Double ' 寸法補助線１Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y2 As Double ' 寸法補助線１Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public flg3 As E_Boolean ' 寸法補助線２表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x0 As Double ' 寸法補助線２Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y0 As Double ' 寸法補助線２Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x1 As Double ' 寸法補助線２Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y1 As Double ' 寸法補助線２Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x2 As Double ' 寸法補助線２Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y2 As Double ' 寸法補助線２Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_x As Double ' 矢印１配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_y As Double ' 矢印１配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_r As Double ' 矢印１回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_x As Double ' 矢印２配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_y As Double ' 矢印２配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_r As Double ' 矢印２回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public flg4 As E_Boolean ' 表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=257)>
        Public str As String ' テキスト
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 寸法部品（直線寸法）
    Public Structure S_LinearDim
        ''' <summary>
        ''' AppendFeature sends this as LINEAR_DIMENSION. Its layout is S_AngularDim's, except that
        ''' the arc center, radius and two angles (five doubles) are replaced by the two
        ''' dimension-line end points (four doubles).
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x1 As Double ' 寸法線始点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y1 As Double ' 寸法線始点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x2 As Double ' 寸法線終点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y2 As Double ' 寸法線終点Y座標　[図面座標系(×10μM)]
        ''' <summary>
        ''' The auxiliary-line, arrow and text blocks from here on line up field for field with
        ''' those in S_AngularDim and S_CurveDim.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public flg2 As E_Boolean ' 寸法補助線１表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x0 As Double ' 寸法補助線１Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y0 As Double ' 寸法補助線１Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x1 As Double ' 寸法補助線１Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y1 As Double ' 寸法補助線１Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x2 As Double ' 寸法補助線１Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y2 As Double ' 寸法補助線１Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public flg3 As E_Boolean ' 寸法補助線２表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x0 As Double ' 寸法補助線２Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y0 As Double ' 寸法補助線２Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x1 As Double ' 寸法補助線２Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y1 As Double ' 寸法補助線２Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x2 As Double ' 寸法補助線２Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y2 As Double ' 寸法補助線２Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_x As Double ' 矢印１配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_y As Double ' 矢印１配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_r As Double ' 矢印１回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_x As Double ' 矢印２配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_y As Double ' 矢印２配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_r As Double ' 矢印２回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public flg4 As E_Boolean ' 表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=257)>
        Public str As String ' テキスト
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 寸法部品（半径寸法）
    Public Structure S_RadiusDim
        ''' <summary>
        ''' AppendFeature sends this as RADIUS_DIMENSION. It has one arrow block and no auxiliary
        ''' lines, so its field names lack the 1 and 2 suffixes used in the other dimensions.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x1 As Double ' 寸法線始点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y1 As Double ' 寸法線始点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x2 As Double ' 寸法線終点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y2 As Double ' 寸法線終点Y座標　[図面座標系(×10μM)]
        ''' <summary>
        ''' There is only one arrow here. arr_code1 and arr_code2 are the arrow's code and option,
        ''' not two arrows.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public arr_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr_x As Double ' 矢印配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr_y As Double ' 矢印配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr_r As Double ' 矢印回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public flg As E_Boolean ' 表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=257)>
        Public str As String ' テキスト
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 寸法部品（曲線寸法）
    Public Structure S_CurveDim
        ''' <summary>
        ''' AppendFeature sends this as CURVE_DIMENSION. Its fields are identical to S_AngularDim in
        ''' name, type and order. AppendFeature tells the two apart only by structure type, so keep
        ''' them as distinct structures.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_x As Double ' 寸法線弧中心Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_y As Double ' 寸法線弧中心Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_radius As Double ' 寸法線弧半径[0.0mm<sun_radius]　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_angle0 As Double ' 寸法線弧開始角度　　　　　　　　　　　 [0.0≦sun_angle0<360]　[単位:度]
        <MarshalAs(UnmanagedType.R8)>
        Public sun_angle1 As Double ' 寸法線弧終了角度　　　　　　　　　　　 [0.0≦sun_angle1<360]　[単位:度]
        <MarshalAs(UnmanagedType.I4)>
        Public flg2 As E_Boolean ' 寸法補助線１表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x0 As Double ' 寸法補助線１Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y0 As Double ' 寸法補助線１Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x1 As Double ' 寸法補助線１Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y1 As Double ' 寸法補助線１Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_x2 As Double ' 寸法補助線１Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho1_y2 As Double ' 寸法補助線１Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public flg3 As E_Boolean ' 寸法補助線２表示有無フラグ
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x0 As Double ' 寸法補助線２Ｘ座標０（指定点Ｘ座標)　
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y0 As Double ' 寸法補助線２Ｙ座標０（指定点Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x1 As Double ' 寸法補助線２Ｘ座標１（寸法線終端Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y1 As Double ' 寸法補助線２Ｙ座標１（寸法線終端Ｙ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_x2 As Double ' 寸法補助線２Ｘ座標２（終点Ｘ座標）
        <MarshalAs(UnmanagedType.R8)>
        Public ho2_y2 As Double ' 寸法補助線２Ｙ座標２（終点Ｙ座標）
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr1_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_x As Double ' 矢印１配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_y As Double ' 矢印１配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr1_r As Double ' 矢印１回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code1 As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.I4)>
        Public arr2_code2 As E_ArrowInOutCode ' 矢印オプション
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_x As Double ' 矢印２配置点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_y As Double ' 矢印２配置点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public arr2_r As Double ' 矢印２回転角度　[度]　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.I4)>
        Public flg4 As E_Boolean ' 表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント
        <MarshalAs(UnmanagedType.ByValTStr, sizeconst:=257)>
        Public str As String ' テキスト
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' ラベル
    Public Structure S_Label
        ''' <summary>
        ''' AppendFeature sends this as LABEL. The vertices are passed as two SAFEARRAY references
        ''' with their count sent separately in vertex_number.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public vertex_number As Integer ' 座標点数[1～3]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public vertex_x As Array ' X座標列　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public vertex_y As Array ' Y座標列　[図面座標系(×10μM)]]
        ''' <summary>
        ''' The label carries one arrow: a code and an angle, with no separate position or option
        ''' field.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public arr_code As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.R8)>
        Public arr_r As Double ' 矢印回転角度　[0°≦x<360]
        <MarshalAs(UnmanagedType.I4)>
        Public flg As E_Boolean ' 矢印表示有無フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント　[文字フォントテーブルインデックス][1～]
        <MarshalAs(UnmanagedType.ByValTStr, SIZECONST:=257)>
        Public str As String ' テキスト列
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 吹き出し
    Public Structure S_Balloon
        ''' <summary>
        ''' AppendFeature sends this as BALLOON. After the vertex arrays it adds a center and
        ''' radius, then an arrow and the text block.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス) [1～]
        <MarshalAs(UnmanagedType.I4)>
        Public type As Integer ' 線種[線種テーブルインデックス]　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public line_width As Integer ' 線幅(線幅テーブルインデックス)　[1～]
        <MarshalAs(UnmanagedType.I4)>
        Public vertex_number As Integer ' 座標点数[1]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public vertex_x As Array ' 起点Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.SafeArray)>
        Public vertex_y As Array ' 起点Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public center_x As Double ' バルーン中心Ｘ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public center_y As Double ' バルーン中心Ｙ座標　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.R8)>
        Public radius As Double ' バルーン半径　[図面座標系(×10μM)]]
        <MarshalAs(UnmanagedType.I4)>
        Public arr_code As E_ArrowCode ' 矢印コード　　[1:中空矢印 2:中空枠 3:中空点 4:原点矢印 5:塗り枠 6:塗り矢印 7:塗り丸 8:インテグラル記号 9:開き矢印 10:スラッシュ 11:矢印なし]
        <MarshalAs(UnmanagedType.R8)>
        Public arr_r As Double ' 矢印回転角度　[0°≦x<360]
        <MarshalAs(UnmanagedType.I4)>
        Public flg As E_Boolean ' フラグ
        <MarshalAs(UnmanagedType.I4)>
        Public font As Integer ' フォント　[文字フォントテーブルインデックス][1～]
        <MarshalAs(UnmanagedType.ByValTStr, SIZECONST:=257)>
        Public str As String ' テキスト列
        <MarshalAs(UnmanagedType.R8)>
        Public text_x As Double ' 文字始点Ｘ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public text_y As Double ' 文字始点Ｙ座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public height As Double ' 文字の高さ　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public width As Double ' 文字列幅　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public spc As Double ' 文字間スペース　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public angle As Double ' 回転角　[0°≦x<360 ° ]
        <MarshalAs(UnmanagedType.R8)>
        Public slant As Double ' 斜度　[度]
        <MarshalAs(UnmanagedType.I4)>
        Public b_pnt As E_TextAlignment ' 基準点位置　[1:左下 2:中央下 3:右下 4:左中央 5:中央中央 6:右中央 7:左上 8:中央上 9:右上]
        <MarshalAs(UnmanagedType.I4)>
        Public direct As E_TextDirection ' 文字列表示方向　[1:横書　2:縦書]
    End Structure

    ' 外部定義図形部品
    Public Structure S_Externally_Defined_Symbol
        ''' <summary>
        ''' AppendFeature sends this as EXTERNALLY_DEFINED_SYMBOL. color_flag and color are separate
        ''' integers that come before the name buffer.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color_flag As Integer ' 図形要素の色種類
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス)
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 外部定義図形名称
        <MarshalAs(UnmanagedType.R8)>
        Public start_x As Double ' 始点X座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public start_y As Double ' 始点Y座標　[図面座標系(×10μM)]
        <MarshalAs(UnmanagedType.R8)>
        Public rotate_angle As Double ' 回転角度　[0°≦x<360°]
        <MarshalAs(UnmanagedType.R8)>
        Public scale As Double ' スケール　[-]
    End Structure

    ' 外部定義ハッチング部品
    Public Structure S_Externally_Defined_Hatch
        ''' <summary>
        ''' AppendFeature sends this as EXTERNALLY_DEFINED_HATCH. out_id and the in_id entries are
        ''' indexes of other parts, and number is sent on its own without being checked against
        ''' in_id.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' 外部定義ハッチング名称
        <MarshalAs(UnmanagedType.I4)>
        Public out_id As Integer ' 塗りつぶし領域外形部品インデックス[-]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 分割閉曲線部品インデックス数
        <MarshalAs(UnmanagedType.SafeArray)>
        Public in_id() As Array ' 分割閉曲線部品インデックス
    End Structure

    ' 色指定塗りつぶし領域部品
    Public Structure S_Fill_area_style_colour
        ''' <summary>
        ''' AppendFeature sends this as FILL_AREA_STYLE_COLOUR. Its layout matches the hatch record
        ''' except that color replaces the name buffer.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer ' 色域(色テーブルインデックス)
        <MarshalAs(UnmanagedType.I4)>
        Public out_id As Integer ' 塗りつぶし領域外形部品インデックス[-]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 分割閉曲線部品インデックス数
        <MarshalAs(UnmanagedType.SafeArray)>
        Public in_id() As Array ' 分割閉曲線部品インデックス
    End Structure

    ' 線種指定塗りつぶし領域部品
    Public Structure S_Fill_area_style_hatching
        ''' <summary>
        ''' AppendFeature sends this as FILL_AREA_STYLE_HATCHING. The per-set settings are seven
        ''' arrays, each embedded inline as exactly four elements whatever hatch_number says.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.I4)>
        Public hatch_number As Integer ' ハッチング種類数
        ''' <summary>
        ''' Each of these ByValArray fields needs an array of at least 4 elements when the record is
        ''' marshalled, even if fewer hatch sets are used.
        ''' </summary>
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.I4, sizeconst:=4)>
        Public hatch_color() As Integer ' ハッチング色指定
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.I4, sizeconst:=4)>
        Public hatch_type() As Integer ' ハッチング線種指定
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.I4, sizeconst:=4)>
        Public hatch_line_width() As Integer ' ハッチング線幅
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.R8, sizeconst:=4)>
        Public hatch_start_x() As Double ' ハッチング始点Ｘ座標
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.R8, sizeconst:=4)>
        Public hatch_start_y() As Double ' ハッチング始点Ｙ座標
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.R8, sizeconst:=4)>
        Public hatch_spacing() As Double ' ハッチング間隔
        <MarshalAs(UnmanagedType.ByValArray, arraysubtype:=UnmanagedType.R8, sizeconst:=4)>
        Public hatch_angle() As Double ' ハッチング回転角
        <MarshalAs(UnmanagedType.I4)>
        Public out_id As Integer ' 塗りつぶし領域外形部品インデックス[-]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 分割閉曲線部品インデックス数
        <MarshalAs(UnmanagedType.SafeArray)>
        Public in_id() As Array ' 分割閉曲線部品インデックス
    End Structure

    ' タイル状塗りつぶし領域部品
    Public Structure S_Fill_area_style_tiles
        ''' <summary>
        ''' AppendFeature sends this as FILL_AREA_STYLE_TILES. The pattern origin, two repeat
        ''' vectors with their angles, scales and rotation are all doubles between the name and
        ''' out_id.
        ''' </summary>
        <MarshalAs(UnmanagedType.I4)>
        Public layer As Integer ' レイヤ
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=257)>
        Public name As String ' タイル状パターン名称
        <MarshalAs(UnmanagedType.I4)>
        Public hatch_color As Integer ' ハッチング色指定
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_x As Double ' パターンの基準点Ｘ座標[図面座標系]
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_y As Double ' パターンの基準点Ｙ座標[図面座標系]
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_vector1 As Double ' パターンの繰り返しベクトル１[図面座標系]
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_vector1_angle As Double ' パターンの繰り返しベクトル１の角度
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_vector2 As Double ' パターンの繰り返しベクトル２[図面座標系]
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_vector2_angle As Double ' パターンの繰り返しベクトル２の角度
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_scale_x As Double ' パターンのＸ方向拡大・縮小率
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_scale_y As Double ' パターンのＹ方向拡大・縮小率
        <MarshalAs(UnmanagedType.R8)>
        Public hatch_pattern_angle As Double ' 回転角
        <MarshalAs(UnmanagedType.I4)>
        Public out_id As Integer ' 塗りつぶし領域外形部品インデックス[-]
        <MarshalAs(UnmanagedType.I4)>
        Public number As Integer ' 分割閉曲線部品インデックス数
        <MarshalAs(UnmanagedType.SafeArray)>
        Public in_id() As Array ' 分割閉曲線部品インデックス
    End Structure

    ' 投影線部品（この資料では対象外）
    Public Structure S_ProjLine
        <MarshalAs(UnmanagedType.I4)>
        Public target_ID As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_x0 As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_y0 As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_x1 As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_y1 As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_x2 As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public ho_y2 As Integer
    End Structure

    ' 端子記号部品（この資料では対象外）
    Public Structure S_TermSymbol
        <MarshalAs(UnmanagedType.I4)>
        Public target_ID As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public flag As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public color As Integer
        <MarshalAs(UnmanagedType.I4)>
        Public code As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public direction_x As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public direction_y As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public x As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public y As Integer
        <MarshalAs(UnmanagedType.R8)>
        Public scale As Integer
    End Structure

    ' タグ部品（この資料では対象外）
    ' 作成は行っていない

    Private _outputType As E_OutputType

    ''' <summary>
    ''' ExactSpelling binds to the decorated export name exactly as written. LPStr with CharSet.Ansi
    ''' sends the path and header strings as ANSI text. SetLastError is set, but errors are read
    ''' through the library's message function, not through Marshal.GetLastWin32Error.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFopen_part21@@YGHQADHNNNHH0000@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFopen_part21(<MarshalAs(UnmanagedType.LPStr)> file_name As String, <MarshalAs(UnmanagedType.I4)> rw_flg As Integer, <MarshalAs(UnmanagedType.R8)> tolerance1 As Double, <MarshalAs(UnmanagedType.R8)> tolerance2 As Double, <MarshalAs(UnmanagedType.R8)> devide As Double, <MarshalAs(UnmanagedType.I4)> level As Integer, <MarshalAs(UnmanagedType.I4)> mode As Integer, <MarshalAs(UnmanagedType.LPStr)> author As String, <MarshalAs(UnmanagedType.LPStr)> organization As String, <MarshalAs(UnmanagedType.LPStr)> trans_name As String, <MarshalAs(UnmanagedType.LPStr)> version As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Initialize calls this before the open function and opens the file only if it returns 0.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFset_file_version_part21@@YGHQAD@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFset_file_version_part21(<MarshalAs(UnmanagedType.LPStr)> file_version As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Takes no arguments, so it closes whatever file the library currently has open.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFclose_part21@@YGHXZ", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFclose_part21() As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' AsAny marshals the boxed structure by the layout of its runtime type. One declaration
    ''' therefore serves every feature structure, and the string argument names which one the
    ''' pointer refers to.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFwrite_next_feature@@YGHPADPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_next_feature(<MarshalAs(UnmanagedType.LPStr)> feauture_type As String, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Same AsAny pattern as the feature writer, with an E_Assembly code in place of the feature
    ''' name.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFwrite_assembly_name@@YGHHPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_assembly_name(<MarshalAs(UnmanagedType.I4)> assembly_type As E_Assembly, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Same AsAny pattern, with an E_Table code naming the table the record belongs to.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFwrite_table@@YGHHPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_table(<MarshalAs(UnmanagedType.I4)> table_type As E_Table, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Returns the pending error through three out parameters: a pointer to the feature-type text,
    ''' the message number and a pointer to the message text. CheckAndThrowError reads both pointers
    ''' as ANSI strings and does not free them.
    ''' </summary>
    <DllImport("common_lib.dll", EntryPoint:="?SXFPopMsg@@YGHAAPADPAH0@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFPopMsg(ByRef feauture_type As IntPtr, ByRef msgno As Integer, ByRef message As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Each AP202 import has the same parameters as its part21 counterpart and differs only in DLL
    ''' and entry name. Keep each pair in step, because every public method picks one of the two by
    ''' OutputType.
    ''' </summary>
    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFopen_AP202@@YGHQADHNNNHH0000@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFopen_AP202(<MarshalAs(UnmanagedType.LPStr)> file_name As String, <MarshalAs(UnmanagedType.I4)> rw_flg As Integer, <MarshalAs(UnmanagedType.R8)> tolerance1 As Double, <MarshalAs(UnmanagedType.R8)> tolerance2 As Double, <MarshalAs(UnmanagedType.R8)> devide As Double, <MarshalAs(UnmanagedType.I4)> level As Integer, <MarshalAs(UnmanagedType.I4)> mode As Integer, <MarshalAs(UnmanagedType.LPStr)> author As String, <MarshalAs(UnmanagedType.LPStr)> organization As String, <MarshalAs(UnmanagedType.LPStr)> trans_name As String, <MarshalAs(UnmanagedType.LPStr)> version As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFset_file_version_AP202@@YGHQAD@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFset_file_version_AP202(<MarshalAs(UnmanagedType.LPStr)> file_version As String) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFclose_AP202@@YGHXZ", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFclose_AP202() As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFwrite_next_feature_AP202@@YGHPADPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_next_feature_AP202(<MarshalAs(UnmanagedType.LPStr)> feauture_type As String, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFwrite_assembly_name_AP202@@YGHHPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_assembly_name_AP202(<MarshalAs(UnmanagedType.I4)> assembly_type As E_Assembly, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFwrite_table_AP202@@YGHHPAX@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFwrite_table_AP202(<MarshalAs(UnmanagedType.I4)> table_type As E_Table, <MarshalAs(UnmanagedType.AsAny)> STRUCT As Object) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    <DllImport("common_lib_AP202.dll", EntryPoint:="?SXFPopMsg_AP202@@YGHAAPADPAH0@Z", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)>
    Private Shared Function SXFPopMsg_AP202(ByRef feauture_type As IntPtr, ByRef msgno As Integer, ByRef message As IntPtr) As <MarshalAs(UnmanagedType.I4)> Integer
    End Function

    ''' <summary>
    ''' Version, Path, the tolerances and the header strings are read only inside Initialize.
    ''' Changing them after the file is open does not affect that file.
    ''' </summary>
    Public Version As E_FileVersion = E_FileVersion.V2
    ''' <summary>
    ''' Required. Initialize throws before any native call when Path is null or empty.
    ''' </summary>
    Public Path As String
    ''' <summary>
    ''' ToleLength and ToleAngle go to the open call as its first and second tolerance arguments, in
    ''' that order.
    ''' </summary>
    Public ToleLength As Double = 0.01
    Public ToleAngle As Double = 0.001
    ''' <summary>
    ''' Author, Organization and TransName are passed through to the open call as header strings
    ''' without checks.
    ''' </summary>
    Public Author As String = ""
    Public Organization As String = ""
    Public TransName As String = "DRAFT-MAN"

    ''' <summary>
    ''' Becomes True only after Initialize gets a non-negative result. Close clears it only after
    ''' its own result check passes or is skipped, and Close does nothing while it is False.
    ''' </summary>
    Private IsInitialize As Boolean = False
    ''' <summary>
    ''' Set by every thrown library error and cleared by Close and by a successful Initialize, so
    ''' the next Close after a failure since the open skips checking its own result.
    ''' </summary>
    Private IsRaisedException As Boolean = False

    ''' <summary>
    ''' Treats any result of 0 or more as success. A negative result pulls one message from the
    ''' library that matches OutputType and turns it into an exception. For example, msgNo 5 with
    ''' type "LINE" and message "bad" produces "[5 : LINE] bad".
    ''' </summary>
    Private Sub CheckAndThrowError(result As Integer)
        If result >= 0 Then
            Return
        End If

        Dim ptrFtype As IntPtr, ptrMessage As IntPtr, msgNo As Integer
        ' The message is taken from the same library family that just returned the error. Querying
        ' the other DLL would read a different message source.
        Select Case OutputType
            Case E_OutputType.SFC : SXFPopMsg(ptrFtype, msgNo, ptrMessage)
            Case E_OutputType.P21 : SXFPopMsg_AP202(ptrFtype, msgNo, ptrMessage)
        End Select

        ' The flag is set before Throw because nothing after the throw runs. Close relies on it to
        ' skip checking its own result.
        IsRaisedException = True
        ' If the library leaves a pointer as zero, PtrToStringAnsi returns Nothing and
        ' String.Format renders it as empty. With no message at all the text is "[0 : ] ".
        Throw New SxfOutputException(String.Format("[{0} : {1}] {2}", msgNo, Marshal.PtrToStringAnsi(ptrFtype), Marshal.PtrToStringAnsi(ptrMessage)))
    End Sub

    ''' <summary>
    ''' Set only by the constructor, so the library choice cannot change during the object's life.
    ''' </summary>
    Public ReadOnly Property OutputType As E_OutputType
        Get
            Return _outputType
        End Get
    End Property

    ''' <summary>
    ''' Records only the output type. No native call happens until Initialize.
    ''' </summary>
    Public Sub New(outputType As E_OutputType)
        _outputType = outputType
    End Sub

    ''' <summary>
    ''' A second call returns at once because Close checks IsInitialize. Dispose can still throw
    ''' when the close result is negative and no earlier error was raised.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Close()
    End Sub

    ''' <summary>
    ''' Opens the output file in two native steps, version first and then open. The object is marked
    ''' initialized only when the final result is non-negative.
    ''' </summary>
    Public Sub Initialize()
        If String.IsNullOrEmpty(Path) Then Throw New SxfOutputException(My.Resources.ErrMsgNoConvertFilename)
        Dim result As Integer, fileVersion As String = ""
        ' V2 falls through both Cases, leaving fileVersion at its initial value.
        Select Case Me.Version
            Case E_FileVersion.V3 : fileVersion = "3"
            Case E_FileVersion.V3_1 : fileVersion = "3.1"
        End Select
        Select Case OutputType
            Case E_OutputType.SFC
                result = SXFset_file_version_part21(fileVersion)
                ' The open runs only when the version setter returned exactly 0; otherwise the
                ' version result, negative or positive, goes on to CheckAndThrowError. The
                ' remaining arguments (1, 0.5, 2, 1 and an empty version string) are fixed on
                ' every call.
                If result = 0 Then result = SXFopen_part21(Path, 1, ToleLength, ToleAngle, 0.5, 2, 1, Author, Organization, TransName, "")
            Case E_OutputType.P21
                result = SXFset_file_version_AP202(fileVersion)
                ' Same arguments as the SFC branch except the seventh, mode, which is 2 here
                ' instead of 1.
                If result = 0 Then result = SXFopen_AP202(Path, 1, ToleLength, ToleAngle, 0.5, 2, 2, Author, Organization, TransName, "")
        End Select
        ' A throw here leaves IsInitialize as it was, so Close on a failed first Initialize
        ' returns without calling the library.
        CheckAndThrowError(result)

        ' Clears any failure flag left over from an earlier session, so the next Close checks its
        ' own result again.
        IsRaisedException = False
        IsInitialize = True
    End Sub

    ''' <summary>
    ''' Closes the file through the library matching OutputType. The close result is checked only
    ''' when no library error has been thrown since the open.
    ''' </summary>
    Public Sub Close()
        ' Without this guard, Dispose on an object that never opened would call the library close
        ' anyway.
        If Not IsInitialize Then Return
        Dim result As Integer
        Select Case OutputType
            Case E_OutputType.SFC : result = SXFclose_part21()
            Case E_OutputType.P21 : result = SXFclose_AP202()
        End Select

        ' After an earlier library error the close result is ignored and the flag is reset, so the
        ' caller sees the first error and not a follow-on one from closing.
        If Not IsRaisedException Then
            CheckAndThrowError(result)
        Else
            IsRaisedException = False
        End If

        ' Reached only when the check did not throw. A negative close result leaves IsInitialize
        ' True, so a later Close or Dispose calls the library close again.
        IsInitialize = False
    End Sub

    ''' <summary>
    ''' Writes one feature. The structure arrives boxed in an Object, and its exact type selects the
    ''' feature name. Like the other Append methods, it does not check IsInitialize and calls the
    ''' library whether or not Initialize succeeded.
    ''' </summary>
    Public Sub AppendFeature(ByRef feature As Object)
        Dim result As Integer, featureName As String = ""
        'Step①　型ごとの一致判定で型によってSxfフォーマット用の文字列を変更
        If TypeOf feature Is S_Point_Marker Then
            featureName = E_Feature.PointMarker
        ElseIf TypeOf feature Is S_Line Then
            featureName = E_Feature.Line
        ElseIf TypeOf feature Is S_Polyline Then
            featureName = E_Feature.Polyline
        ElseIf TypeOf feature Is S_Circle Then
            featureName = E_Feature.Circle
        ElseIf TypeOf feature Is S_Arc Then
            featureName = E_Feature.Arc
        ElseIf TypeOf feature Is S_Ellipse Then
            featureName = E_Feature.Ellipse
        ElseIf TypeOf feature Is S_Ellipse_Arc Then
            featureName = E_Feature.EllipseArc
        ElseIf TypeOf feature Is S_Text Then
            featureName = E_Feature.Text
        ElseIf TypeOf feature Is S_Spline Then
            featureName = E_Feature.Spline
        ElseIf TypeOf feature Is S_Clothoid Then
            featureName = E_Feature.Clothoid
        ElseIf TypeOf feature Is S_Sfigloc Then
            featureName = E_Feature.SFigLocate
        ElseIf TypeOf feature Is S_Externally_Defined_Symbol Then
            featureName = E_Feature.ExternallyDefinedSymbol
        ElseIf TypeOf feature Is S_LinearDim Then
            featureName = E_Feature.LinearDimension
        ElseIf TypeOf feature Is S_CurveDim Then
            featureName = E_Feature.CurveDimension
        ElseIf TypeOf feature Is S_AngularDim Then
            featureName = E_Feature.AngularDimension
        ElseIf TypeOf feature Is S_RadiusDim Then
            featureName = E_Feature.RadiusDimension
        ElseIf TypeOf feature Is S_DiameterDim Then
            featureName = E_Feature.DiameterDimension
        ElseIf TypeOf feature Is S_Label Then
            featureName = E_Feature.Label
        ElseIf TypeOf feature Is S_Balloon Then
            featureName = E_Feature.Balloon
        ElseIf TypeOf feature Is S_Externally_Defined_Hatch Then
            featureName = E_Feature.ExternallyDefinedHatch
        ElseIf TypeOf feature Is S_Fill_area_style_colour Then
            featureName = E_Feature.FillAreaStyleColour
        ElseIf TypeOf feature Is S_Fill_area_style_hatching Then
            featureName = E_Feature.FillAreaStyleHatching
        ElseIf TypeOf feature Is S_Fill_area_style_tiles Then
            featureName = E_Feature.FillAreaStyleTiles
        Else
            ' Thrown directly, not through CheckAndThrowError, so IsRaisedException stays
            ' unchanged and the next Close still checks its result.
            Throw New SxfOutputException(My.Resources.ErrMsgUnknownFeature)
        End If

        'Step②　OutputTypeによって作成関数を変更
        Select Case OutputType
            ' The boxed structure goes to the native writer as a pointer to its sequential layout,
            ' next to the name chosen above.
            Case E_OutputType.SFC : result = SXFwrite_next_feature(featureName, feature)
            Case E_OutputType.P21 : result = SXFwrite_next_feature_AP202(featureName, feature)
        End Select

        ' A negative result throws here. A non-negative result is discarded, since this method
        ' returns nothing.
        CheckAndThrowError(result)
    End Sub

    ''' <summary>
    ''' Writes one assembly record. The structure type maps to an E_Assembly code, and the native
    ''' result is returned boxed as an Object holding an Integer.
    ''' </summary>
    Public Function AppendAssembly(ByRef assembly As Object) As Object
        Dim result As Integer, assemblyType As E_Assembly
        ' Each branch uses the single-line If form with a colon, so the assignment sits on the
        ' same line as its test. The three structure types are distinct, so at most one branch
        ' matches.
        If TypeOf assembly Is S_Sheet Then : assemblyType = E_Assembly.Sheet
        ElseIf TypeOf assembly Is S_Sfigorg Then : assemblyType = E_Assembly.SFigOrg
        ElseIf TypeOf assembly Is S_Ccurve_Org Then : assemblyType = E_Assembly.CCurveOrg
        Else : Throw New SxfOutputException(My.Resources.ErrMsgUnknownAssembly)
        End If

        Select Case OutputType
            Case E_OutputType.SFC : result = SXFwrite_assembly_name(assemblyType, assembly)
            Case E_OutputType.P21 : result = SXFwrite_assembly_name_AP202(assemblyType, assembly)
        End Select

        CheckAndThrowError(result)
        ' Only non-negative results reach this line, because CheckAndThrowError has already thrown
        ' for negative ones.
        Return result
    End Function

    ''' <summary>
    ''' Writes one table entry per call. The structure type maps to an E_Table code, and the native
    ''' result is returned boxed like AppendAssembly's.
    ''' </summary>
    Public Function AppendTable(ByRef table As Object) As Object
        Dim result As Integer, tableType As E_Table
        ' The tests run in a different order from E_Table's numbering. Each structure type maps to
        ' exactly one table code, so the order does not affect the result.
        If TypeOf table Is S_Layer Then : tableType = E_Table.Layer
        ElseIf TypeOf table Is S_Predefined_Linetype Then : tableType = E_Table.PredefinedLine
        ElseIf TypeOf table Is S_Userdefined_Linetype Then : tableType = E_Table.UserdefinedLine
        ElseIf TypeOf table Is S_Predefined_Colour Then : tableType = E_Table.PredefinedColor
        ElseIf TypeOf table Is S_Userdefined_Colour Then : tableType = E_Table.UserdefinedColor
        ElseIf TypeOf table Is S_Line_Width Then : tableType = E_Table.LineWidth
        ElseIf TypeOf table Is S_Text_Font Then : tableType = E_Table.TextFont
        Else : Throw New SxfOutputException(My.Resources.ErrMsgUnknownTable)
        End If

        Select Case OutputType
            Case E_OutputType.SFC : result = SXFwrite_table(tableType, table)
            Case E_OutputType.P21 : result = SXFwrite_table_AP202(tableType, table)
        End Select

        CheckAndThrowError(result)
        ' As with AppendAssembly, a caller that receives a value here knows the write succeeded,
        ' because failures have already thrown.
        Return result
    End Function

End Class
