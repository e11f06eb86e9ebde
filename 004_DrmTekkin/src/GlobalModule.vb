Imports DrmInterface

''' <summary>
''' Globals shared by the rebar table (Tekkin), the variable-length table (Henka) and the shape
''' editor (Draw): paths, loaded data, table settings, colours and the shape editor's state.
''' </summary>
Public Module GlobalModule

    Public Const PAI2 As Double = 2 * PAI

    ''' <summary>
    ''' Extent rectangle. DrawHenkaHyo puts the table's top position in Ymax and the lower edge in
    ''' Ymin before passing it to CalcViewScale.
    ''' </summary>
    Public Structure MinMax
        Public Xmin As Double
        Public Xmax As Double
        Public Ymin As Double
        Public Ymax As Double
    End Structure

    ''' <summary>
    ''' Preview mapping: PrevPosX = PVX + (x - PDX) * PSC.
    ''' </summary>
    Public Structure PrevParam
        ''' <summary>
        ''' PDX and PDY get the extent's center and PVX and PVY the view's center, so the table is
        ''' centered in the view. For example, PSC 2, PDX 50 and PVX 200 map x 60 to 200 + (60 - 50)
        ''' * 2 = 220. A PSC of 0 makes DrawHenkaHyo stop before drawing.
        ''' </summary>
        Public PSC As Double
        Public PDX As Double
        Public PDY As Double
        Public PVX As Double
        Public PVY As Double
    End Structure

    Public Structure CadVector
        Public x As Double
        Public y As Double
    End Structure

    ''' <summary>
    ''' One table column: the two header lines, width, item type and factor (as GetListHead splits them).
    ''' </summary>
    Public Structure ListHead
        Public HST1 As String
        Public HST2 As String
        ''' <summary>
        ''' HWIT is multiplied by the drawing scale directly. An empty HST2 makes the heading a
        ''' single centered line.
        ''' </summary>
        Public HWIT As Single
        ''' <summary>
        ''' In the variable-length table, HITM below 3 marks a text field and 3 or above an integer
        ''' field. 1 is a bar mark split into parts, 2 a diameter drawn after "D", 3 the column for
        ''' the average volume and 4 the column for the average length.
        ''' </summary>
        Public HITM As Short
        Public HMPR As Single
    End Structure

    Public Structure KakoVolume
        Public KX As Double
        Public KY As Double
        Public KANG As Double
        Public KSCL As Double
        Public KRNO As Integer
        Public KTKG As String
        Public KNUM As String
        Public KTRE As String
        Public KDKG As String
        Public KVLM As Short
        Public KDIA As Short
        Public KAVE As Short
        Public KLNG As Integer
    End Structure

    Public Structure TekkinHyoParam2
        Public TRSN As String
        Public TSYB As String
        Public Tnum As Short
        Public TTRE As Short
        Public TDIA As Short
        Public TVOL As Short
        Public TAVE As Short
        Public TLNG As Integer
        Public TWT1 As Double
        Public TWT2 As Double
        Public TWT3 As Double
        Public TRTO As Double
    End Structure

    ' 適用形状図 (slots 1..DPN)
    Public DPN As Short
    ''' <summary>
    ''' Holds 21 elements, 0 to 20, and Initialize gives each one a new instance.
    ''' </summary>
    Public DPT(20) As FileInc.T_TekiyouTbl

    ' パス・データ
    Public UtlPath As String
    Public TmpPath As String
    Public ReqClose As Boolean
    Public m_XmlFile As String
    Public m_FileInc As New FileInc
    Public m_SDWeight As ClsSDWeight
    Public SDWeight(51) As Double
    Public WkTekTbl As List(Of FileInc.T_TekkinTbl)
    Public TekBango As Short
    Public BefRow As Integer
    Public Aspect As Double
    Public SavFlg As Short
    Public SavFig As Short

    ' 印刷・プレビュー
    Public TekkinH As Tekkin
    Public HenkaH As Henka
    Public PrevData As Integer
    Public TempPrim As List(Of FileInc.T_PrmDrwTbl3)
    Public TempHenka As List(Of FileInc.T_PrmDrwTbl3)
    Public TempHenkaTbl As List(Of FileInc.T_HenkaTbl)
    Public HenkaFigWok As List(Of FileInc.T_PrmDrwTbl3)

    ' 表の設定 (1: 鉄筋質量表, 2: 変化筋表)
    Public ListD(2, 11) As ListHead
    ''' <summary>
    ''' Values are in tenths and are divided by 10 when drawn. For table 2, index 1 is the height a
    ''' block may take, 2 the heading row, 3 each data row and 4 the title band.
    ''' </summary>
    Public ListH(2, 4) As Single
    Public ListTitle(2) As String
    Public ListN1 As Short
    Public ListN2 As Short
    Public LKeta(4) As Integer
    Public TekLenFlg As Integer
    ''' <summary>
    ''' Also in tenths: index 1 is the title, 2 and 3 the two heading lines and 4 the values.
    ''' </summary>
    Public LSFntH(2, 4) As Single
    ''' <summary>
    ''' Passed to the parameter-file output for each part: 1 and 2 are the heading lines, 3 the
    ''' values, 4 the outer frame, 5 the inner lines and 7 the title.
    ''' </summary>
    Public LSCol(2, 7) As Short
    Public LSCols As Short
    Public LSWidth As Single
    Public SumCol As Short
    Public HenPar As Single
    Public SortOpt As Short
    Public KSFntH1, KSFntH2, KSFntH3, KSFntH4 As Single
    Public KSFntC1, KSFntC2, KSFntC3 As Short
    Public KSFonH1, KSFonH6, KSFonD2, KSFonD3, KSFonD4, KSDiam As Single
    Public TkRSNO As Integer

    ' 色 (colorN = QBColor(N))
    Public color0, color1, color2, color3, color4, color8, color11, color12, color14 As Color

    ' 適用図編集 (Draw)
    Public CmdNum As Short
    Public ClkBtn As Short
    Public WkN1 As Short
    Public WkN2 As Short
    Public XorFlag As Short
    Public ZahyoType As Short
    Public SnapMode As Short
    Public GridFlag As Short
    Public DwX0 As Integer
    Public DwY0 As Integer
    Public XStp As Double
    Public YStp As Double
    Public SnpSp As Double
    Public StcX As Single
    Public StcY As Single
    Public StcR As Double
    Public StcAng As Double
    Public StcAs As Double
    Public StcAe As Double
    Public CpX1, CpY1, CpX2, CpY2, CpX3, CpY3 As Double

    ''' <summary>
    ''' Runs before UtlPath and TmpPath are set: allocates the shape slots and work lists and sets
    ''' the colours.
    ''' </summary>
    Public Sub Initialize()
        ' Every slot holds an object, but DPN 0 means none is in use.
        For i As Integer = 0 To UBound(DPT)
            DPT(i) = New FileInc.T_TekiyouTbl
        Next
        DPN = 0
        ' New empty lists replace any existing ones, so calling Initialize again drops work data
        ' already held.
        WkTekTbl = New List(Of FileInc.T_TekkinTbl)
        TempPrim = New List(Of FileInc.T_PrmDrwTbl3)
        TempHenka = New List(Of FileInc.T_PrmDrwTbl3)
        TempHenkaTbl = New List(Of FileInc.T_HenkaTbl)
        HenkaFigWok = New List(Of FileInc.T_PrmDrwTbl3)

        ' QBColor gives the OLE value for a palette index from 0 to 15, and FromOle turns it into
        ' a Color. Each field's number is the index it uses.
        color0 = ColorTranslator.FromOle(QBColor(0))
        color1 = ColorTranslator.FromOle(QBColor(1))
        color2 = ColorTranslator.FromOle(QBColor(2))
        color3 = ColorTranslator.FromOle(QBColor(3))
        color4 = ColorTranslator.FromOle(QBColor(4))
        color8 = ColorTranslator.FromOle(QBColor(8))
        color11 = ColorTranslator.FromOle(QBColor(11))
        color12 = ColorTranslator.FromOle(QBColor(12))
        color14 = ColorTranslator.FromOle(QBColor(14))
    End Sub

End Module
