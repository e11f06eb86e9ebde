''' <summary>
''' Holds shared constants for the drawing program: attribute layer numbers, work-step codes,
''' drawing command codes, unit and angle factors, INI file and layer names, the edit image area
''' size and unit kinds.
''' </summary>
Module ListGlb
    ''' <summary>
    ''' 属性データのレイヤ
    ''' </summary>
    Public Const LY_SBARV As Integer = 1
    ''' <summary>
    ''' Layer numbers run from 1 to 17 in steps of one, with each value used once.
    ''' </summary>
    Public Const LY_SBARH As Integer = 2
    Public Const LY_SBARL As Integer = 3
    Public Const LY_SBARR As Integer = 4
    Public Const LY_SCOMP As Integer = 5
    Public Const LY_SSECT As Integer = 6
    Public Const LY_SKUMI As Integer = 7
    Public Const LY_OLINE As Integer = 8
    Public Const LY_HIKI As Integer = 9
    Public Const LY_HSUNP As Integer = 10
    Public Const LY_KAKO As Integer = 11
    Public Const LY_KSUNP As Integer = 12
    Public Const LY_HWAKU As Integer = 13
    Public Const LY_HNUM As Integer = 14
    Public Const LY_TITLE As Integer = 15
    Public Const LY_OTHER As Integer = 16
    Public Const LY_HOJO As Integer = 17

    ''' <summary>
    ''' 作業手順 関連
    ''' </summary>
    Public Const DRW_SCLCALC As Integer = 0
    ''' <summary>
    ''' Work-step codes run from 0 to 4.
    ''' </summary>
    Public Const DRW_PREVIEW As Integer = 1
    Public Const DRW_FLWRITE As Integer = 2
    Public Const DRW_PRINTER As Integer = 3
    Public Const DRW_HENKHYO As Integer = 4

    ''' <summary>
    ''' Command codes are distinct but not in order, so code should compare them by name and not by
    ''' range.
    ''' </summary>
    Public Const CMD_LINE As Integer = 11
    Public Const CMD_CIRC As Integer = 3
    Public Const CMD_ARC As Integer = 13
    Public Const CMD_TEXT As Integer = 2
    ''' <summary>
    ''' This is π rounded to 14 decimal places.
    ''' </summary>
    Public Const PAI As Double = 3.14159265358979
    Public Const FAZYSEC As Double = 1 / 36000
    '1/100ﾐﾘ秒
    Public Const TWIPTOPIXEL As Integer = 15
    '1ポイントのTWIP値
    Public Const INFOLAYER As String = "DRCAD"
    '見出し用が入ってるレイヤー
    Public Const WORKLAYER As String = "DRAFTWOK"
    Public Const PRIVATEFILE As String = "DRCAD.INI"
    Public Const INIENTRY As String = "Dr.CAD"
    Public Const RETBUFSIZE As Integer = 1023
    Public Const VBDRW_ARC As Long = 1070
    Public Const UTL_INIFILE As String = "DRAFTMAN.INI"

    ''' <summary>
    ''' 編集イメージエリア
    ''' </summary>
    Public Const TEKAREA_X As Integer = 400 '400:T_DPI:(A3 300) 
    Public Const TEKAREA_Y As Integer = 200 '200：T_DPI:(A3 200) 
    Public Const MAGNI As Integer = 20  ''上級計算で設定する100%の倍率

    ''' <summary>
    ''' Unit kinds run from 1 to 3.
    ''' </summary>
    Public Const UNI_TENKAI As Integer = 1
    Public Const UNI_KAKOZU As Integer = 2
    Public Const UNI_TEKHYO As Integer = 3

End Module
