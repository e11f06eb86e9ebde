''' <summary>
''' Project-wide constants: picture page count and margins, the cover page number, pixel width and
''' height, a pi value, and the sizes of the file and input history lists.
''' </summary>
Module Define

    Public Const PICTURE_PAGE_MAX As Integer = 7
    Public Const PICTURE_PAGE_MARGIN_W As Integer = 4
    Public Const PICTURE_PAGE_MARGIN_H As Integer = 4
    ' 先頭ページ（サムネイルの最初の枠に出るページ番号）
    Public Const DEF_COVERPAGE As Integer = 1

    ' ピクセル幅
    Public Const PSPX As Integer = 5
    ' ピクセル高さ
    Public Const PSPY As Integer = 5

    ' 円周率
    Public Const PAI As Double = 3.1415926535897931

    '過去に開いたファイル一覧最大数
    Public Const FILE_HISTORY_MAX As Integer = 10
    Public Const FILE_INPUT_HISTORY_MAX As Integer = 10

End Module
