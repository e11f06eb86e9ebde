Imports System.Drawing.Drawing2D
Imports System.Math
Imports DrmInterface

''' <summary>
''' Draws one FileInc (the structure or rebar drawing) for LayoutForm, PrtPreview and BaseLineFit:
''' the enlarged page (MainCanvas), the seven page thumbnails, and printed pages or objects. It
''' keeps the caller's FileInc and reads its tables on every draw, so edits made through
''' LayoutInfo and SelectMoveInfo show at the next draw.
''' Units: an element lies at its object's origin (LyJOUHOUTbl Genten) plus Prm, in real mm with Y
''' up and (0,0) at the paper's lower left; paper mm = real mm / RecVol.Scl. Baselines (lKijyunX/Y)
''' are paper mm from the paper's left / top edge. The canvas keeps a 5 mm margin round the paper.
''' </summary>
Public Class DrawProc

    ''' <summary>
    ''' The mode decides which elements BuildGroups collects: none for NORMAL, pull-out parameters
    ''' for PULLOUT_EDIT, dimension parameters for DIMENSION_EDIT.
    ''' </summary>
    Public Enum MODE_TYPE
        NORMAL = 0
        PULLOUT_EDIT = 1
        DIMENSION_EDIT = 2
    End Enum

    'プリンタ設定クラス
    Public Class PrintSetting
        ''' <summary>
        ''' When true, PrintDraw frames the paper and ObjectPrintDraw frames the printable area.
        ''' </summary>
        Public bWaku As Boolean = True
        ''' <summary>
        ''' nWidth and nHeight are the fallback printable area in 1/100 inch, used only when the
        ''' Graphics has an empty clip.
        ''' </summary>
        Public nWidth As Integer
        Public nHeight As Integer
        Public nPrintDocument As Printing.PrintDocument
    End Class

    ''' <summary>
    ''' One object of the current page. The box and ObjGentenX are canvas pixels; ObjGentenY counts
    ''' pixels upward from the paper's bottom edge (ConvY turns it into a canvas Y).
    ''' </summary>
    Public Class LayoutInfo
        Public Name As String
        Public pointX As Integer
        Public pointY As Integer
        Public ObjGentenX As Double
        Public ObjGentenY As Double
        Public PtrKanriTbl As FileInc.T_KanriTbl
        Public PtrLyJOUHOUTbl As FileInc.T_LyJOUHOUTbl
        ''' <summary>
        ''' Set only by BuildLayoutList: the object's effective range in canvas pixels, grown by 2
        ''' pixels on each side. IsLayoutInclude tests points against it.
        ''' </summary>
        Friend m_nRect As Rectangle

        Public Function GetRect() As Rectangle
            Return m_nRect
        End Function
        Public Function GetX1() As Integer
            Return m_nRect.Left
        End Function
        Public Function GetX2() As Integer
            Return m_nRect.Right
        End Function
        Public Function GetY1() As Integer
            Return m_nRect.Top
        End Function
        Public Function GetY2() As Integer
            Return m_nRect.Bottom
        End Function
    End Class

    ''' <summary>
    ''' A line of the selected group, with its end points in canvas pixels.
    ''' </summary>
    Public Class SelectMoveInfo
        Public xs As Integer
        Public ys As Integer
        Public xe As Integer
        Public ye As Integer
        Public PtrPrmDrwTbl As FileInc.T_PrmDrwTbl3

        ' True for a line that is wider than it is high: it is dragged up and down.
        Public Function IsMoveVert() As Boolean
            Return Abs(xe - xs) >= Abs(ye - ys)
        End Function
    End Class

    ' 座標変換（用紙mm→描画先の単位）
    Private Class Xform
        Public K As Double         '用紙1mmあたりの単位数
        Public X0 As Double        '実寸X=0の位置
        Public Y0 As Double        '実寸Y=0の位置
        Public Scl As Double
        Public Hair As Single      '細線の幅
        Public MinText As Double   'これより小さい文字は描かない
        Public FontUnit As GraphicsUnit = GraphicsUnit.Pixel
        Public FontScale As Double = 1  '単位数→フォントサイズ

        ''' <summary>
        ''' Real mm to target units: dividing by Scl gives paper mm, and K scales that. For example,
        ''' with Scl 50, K 1.858 and X0 9.29, a real X of 1000 gives 9.29 + 20 x 1.858 = 46.45.
        ''' </summary>
        Public Function X(ByVal wx As Double) As Single
            Return CSng(X0 + wx / Scl * K)
        End Function
        ''' <summary>
        ''' The subtraction flips real Y (up) into device Y (down), measured from the paper's bottom
        ''' edge at Y0.
        ''' </summary>
        Public Function Y(ByVal wy As Double) As Single
            Return CSng(Y0 - wy / Scl * K)
        End Function
    End Class

    ' 編集グループ（同じオブジェクト・同じGroup値の引出線または寸法線の要素）
    Private Class GroupInfo
        Public ObjNo As Integer
        Public Group As Integer
        Public Rows As New List(Of FileInc.T_PrmDrwTbl3)
        Public Rect As Rectangle
    End Class

    Private Const MARGIN_MM As Double = 5
    Private Const FONT_NAME As String = "MS UI Gothic"

    Private m_nFileInc As FileInc
    Private m_szMain As Size
    Private m_szThumb As Size
    Private m_dLySCL As Double
    Private m_nView As Xform
    Private m_nMainCanvas As Bitmap
    ''' <summary>
    ''' Holds one bitmap per thumbnail slot; it is filled by GaiyouDraw and stays Nothing until
    ''' then.
    ''' </summary>
    Private m_nThumbs(PICTURE_PAGE_MAX - 1) As Bitmap
    Private m_iCurPage As Integer = DEF_COVERPAGE
    Private m_nCurMode As MODE_TYPE = MODE_TYPE.NORMAL
    ''' <summary>
    ''' An index into the list BuildGroups returns for m_nCurMode; -1 means no group is selected.
    ''' IsRectInclude reads it.
    ''' </summary>
    Private m_iCurGroup As Integer = -1
    ''' <summary>
    ''' Rebuilt on each SyousaiDraw, so it always describes the page that was drawn last.
    ''' </summary>
    Private m_nNowLayout As New List(Of LayoutInfo)

    ''' <summary>
    ''' The canvas scale is fixed here from the canvas size, so a different zoom needs a new
    ''' DrawProc. Worked example: an 800 x 600 canvas and a 420 x 297 mm paper give 430 x 307 mm
    ''' with margins, which is 1625.2 x 1160.3 unscaled pixels. 799 / 1625.2 = 0.4916 and 599 /
    ''' 1160.3 = 0.5162, so m_dLySCL is 0.4916.
    ''' </summary>
    Public Sub New(ByVal fileInc As FileInc, ByVal mainSize As Size, ByVal thumbSize As Size)
        m_nFileInc = fileInc
        m_szMain = New Size(Max(1, mainSize.Width), Max(1, mainSize.Height))
        m_szThumb = New Size(Max(1, thumbSize.Width), Max(1, thumbSize.Height))

        ' The whole paper plus its margins fits the canvas; zoom comes in through the canvas size.
        m_dLySCL = Min((m_szMain.Width - 1) / MMToPixel(PaperW() + MARGIN_MM * 2),
                            (m_szMain.Height - 1) / MMToPixel(PaperH() + MARGIN_MM * 2))
        ' A 1-pixel canvas makes (size - 1) zero, so the scale would be 0. This floor keeps
        ' Xform.K and the divisions in MovePixelToMM away from zero.
        If m_dLySCL <= 0 Then m_dLySCL = 0.01
        m_nView = New Xform()
        ' K is canvas pixels per paper mm; with the example scale it is 3.7795 x 0.4916 = 1.858.
        m_nView.K = MMToPixel(1) * m_dLySCL
        ' X0 equals SclChgX(0) and Y0 equals SclChgY(PaperH()), so Xform and the SclChg functions
        ' agree on where the paper's left and bottom edges lie. Real Y = 0 lands on the paper's
        ' bottom edge.
        m_nView.X0 = MARGIN_MM * m_nView.K
        m_nView.Y0 = (PaperH() + MARGIN_MM) * m_nView.K
        m_nView.Scl = Scl()
        m_nView.Hair = 1
        m_nView.MinText = 2
    End Sub

#Region "イメージ"
    ''' <summary>Thumbnail of slot 0..6 (page = last start page + slot).</summary>
    Default Public ReadOnly Property Item(ByVal slot As Integer) As Image
        Get
            ' Returns Nothing for a slot outside the array, and also for any slot before the first
            ' GaiyouDraw.
            If slot < 0 Or slot >= m_nThumbs.Length Then Return Nothing
            Return m_nThumbs(slot)
        End Get
    End Property

    Public ReadOnly Property MainCanvas() As Image
        Get
            Return m_nMainCanvas
        End Get
    End Property

    ' 先頭ページの概要と詳細を作図
    Public Sub MainDraw()
        ' The thumbnails start at the cover page, and the enlarged view shows that page with no
        ' edit group.
        GaiyouDraw(DEF_COVERPAGE)
        SyousaiDraw(DEF_COVERPAGE, MODE_TYPE.NORMAL, -1)
    End Sub

    ' 概要データ作図: startPage から7ページ分のサムネイル
    Public Function GaiyouDraw(ByVal startPage As Integer) As Boolean
        ' Each call replaces every slot with a new bitmap. A slot whose page has no objects still
        ' shows an empty paper frame.
        For slot As Integer = 0 To m_nThumbs.Length - 1
            Dim bmp As New Bitmap(m_szThumb.Width, m_szThumb.Height)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(Color.White)
                ' The 1-pixel hair margin keeps the frame inside the thumbnail. Text under 2
                ' pixels high is skipped, since at this size it would be unreadable.
                Dim xf As Xform = FitPaper(New RectangleF(0, 0, m_szThumb.Width, m_szThumb.Height), 1, 2)
                Using pen As New Pen(Color.Silver)
                    g.DrawRectangle(pen, PaperRect(xf))
                End Using
                ' Thumbnails are always drawn without an object filter and without edit-group
                ' frames.
                RenderElements(g, xf, startPage + slot, -1)
            End Using
            m_nThumbs(slot) = bmp
        Next
        Return True
    End Function

    ' 詳細データ作図: page を現在ページとして描き、当たり判定の対象にする
    Public Function SyousaiDraw(ByVal page As Integer, ByVal mode As MODE_TYPE, ByVal group As Integer) As Boolean
        ' The page, mode and group are stored before BuildLayoutList, because that method reads
        ' m_iCurPage. Later hit tests (IsRectInclude) read the mode and group stored here.
        m_iCurPage = page
        m_nCurMode = mode
        m_iCurGroup = group
        BuildLayoutList()

        Dim bmp As New Bitmap(m_szMain.Width, m_szMain.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            Using pen As New Pen(Color.Silver)
                g.DrawRectangle(pen, PaperRect(m_nView))
            End Using
            ' 基準線（補助線レイヤの色）
            Using pen As New Pen(LayerColor(FileInc.LY_HOJO, FileInc.PEN1))
                pen.DashStyle = DashStyle.Dash
                ' The baselines are paper mm from the left and top edges, so SclChg converts them
                ' directly. A page with no stored value gets 0, which puts the line on the paper
                ' edge.
                Dim bx As Integer = SclChgX(BaseLineValue(m_nFileInc.lKijyunX, page))
                Dim by As Integer = SclChgY(BaseLineValue(m_nFileInc.lKijyunY, page))
                ' The vertical baseline runs from the canvas top to the paper's bottom edge, and
                ' the horizontal one from the canvas left to the paper's right edge.
                g.DrawLine(pen, bx, 0, bx, SclChgY(PaperH()))
                g.DrawLine(pen, 0, by, SclChgX(PaperW()), by)
            End Using
            RenderElements(g, m_nView, page, -1)

            ' グループ枠: 編集モードでは対象グループを枠で示し、選択中のものを赤で示す
            If mode <> MODE_TYPE.NORMAL Then
                ' BuildGroups returns groups in the same order as IsPulloutInclude and
                ' IsDimensionInclude count them, so the index group given by the caller picks the
                ' red frame. A value of -1 draws all groups grey.
                Dim groups As List(Of GroupInfo) = BuildGroups(mode)
                For i As Integer = 0 To groups.Count - 1
                    Using pen As New Pen(If(i = group, Color.Red, Color.Gray), If(i = group, 2, 1))
                        If i <> group Then pen.DashStyle = DashStyle.Dot
                        g.DrawRectangle(pen, groups(i).Rect)
                    End Using
                Next
            End If
        End Using
        m_nMainCanvas = bmp
        Return True
    End Function
#End Region

#Region "印刷"
    ''' <summary>
    ''' Prints page 'page' fitted into the printable area of g; w and h return that area in mm.
    ''' The printer's page unit (Display) is 1/100 inch.
    ''' </summary>
    Public Function PrintDraw(ByVal g As Graphics, ByVal page As Integer, ByVal info As PrintSetting, ByRef w As Integer, ByRef h As Integer) As Boolean
        ' The area is in the printer's 1/100-inch units. In those units, K from FitPaper is 1/100
        ' inch per paper mm.
        Dim area As RectangleF = PrintArea(g, info, w, h)
        ' Lines are at least 0.5 unit wide and text under 0.01 inch is skipped. PrintXform then
        ' switches font sizes to points.
        Dim xf As Xform = PrintXform(FitPaper(area, 0.5F, 1))
        If info IsNot Nothing AndAlso info.bWaku Then
            Using pen As New Pen(Color.Black, 0.5F)
                Dim r As RectangleF = PaperRect(xf)
                g.DrawRectangle(pen, r.X, r.Y, r.Width, r.Height)
            End Using
        End If
        RenderElements(g, xf, page, -1)
        Return True
    End Function

    ''' <summary>
    ''' Prints the object whose number (PrmDrwTbl.ObjName) is objNo, enlarged to fill the printable
    ''' area.
    ''' </summary>
    Public Function ObjectPrintDraw(ByVal g As Graphics, ByVal objNo As Integer, ByVal info As PrintSetting, ByRef w As Integer, ByRef h As Integer) As Boolean
        Dim area As RectangleF = PrintArea(g, info, w, h)
        ' objNo is 1-based, the same numbering as PrmDrwTbl.ObjName.
        Dim idx As Integer = objNo - 1
        If idx < 0 Or idx >= m_nFileInc.LyJOUHOUTbl.Count Then
            Return False
        End If
        Dim ly As FileInc.T_LyJOUHOUTbl = m_nFileInc.LyJOUHOUTbl(idx)
        Dim s As Double = Scl()
        ' 有効範囲（用紙mm）
        Dim minX As Double = (ly.GentenX + ly.YuukouMinX) / s
        Dim maxX As Double = (ly.GentenX + ly.YuukouMaxX) / s
        Dim minY As Double = (ly.GentenY + ly.YuukouMinY) / s
        Dim maxY As Double = (ly.GentenY + ly.YuukouMaxY) / s
        Dim xf As New Xform()
        ' The factor 0.9 leaves a 5% border on each side. Max(..., 1) stops an empty range from
        ' dividing by zero. Example: a 1000 x 700 area and a 200 x 100 mm range give Min(5, 7) x
        ' 0.9 = 4.5 units per mm.
        xf.K = Min(area.Width / Max(maxX - minX, 1), area.Height / Max(maxY - minY, 1)) * 0.9
        ' X0 and Y0 put the range's centre at the area's centre. Y adds rather than subtracts
        ' because Xform.Y subtracts.
        xf.X0 = area.X + area.Width / 2 - (minX + maxX) / 2 * xf.K
        xf.Y0 = area.Y + area.Height / 2 + (minY + maxY) / 2 * xf.K
        xf.Scl = s
        xf.Hair = 0.5F
        xf.MinText = 1
        ' PrintXform changes xf in place, so its return value can be ignored here.
        PrintXform(xf)
        If info IsNot Nothing AndAlso info.bWaku Then
            Using pen As New Pen(Color.Black, 0.5F)
                g.DrawRectangle(pen, area.X, area.Y, area.Width, area.Height)
            End Using
        End If
        ' Page -1 is ignored, because objNo >= 1 makes ObjectOf filter by object only.
        RenderElements(g, xf, -1, objNo)
        Return True
    End Function

    ' 印刷領域（1/100インチ）。w, h は領域の幅と高さ(mm)
    Private Function PrintArea(ByVal g As Graphics, ByVal info As PrintSetting, ByRef w As Integer, ByRef h As Integer) As RectangleF
        ' A Graphics with no clip region, or an empty one, falls back to the PrintSetting size
        ' when one is given.
        Dim area As RectangleF = g.VisibleClipBounds
        If (area.Width <= 0 Or area.Height <= 0) AndAlso info IsNot Nothing Then
            area = New RectangleF(0, 0, info.nWidth, info.nHeight)
        End If
        ' One 1/100 inch is 0.254 mm; for example, 827 units give w = 210.
        w = CInt(area.Width * 0.254)
        h = CInt(area.Height * 0.254)
        Return area
    End Function

    ' 印刷の文字はポイントで（1/100インチ = 0.72ポイント）
    Private Shared Function PrintXform(ByVal xf As Xform) As Xform
        ' Em sizes arrive in 1/100 inch, and 0.72 turns them into points; for example, 100 units
        ' become a 72-point font.
        xf.FontUnit = GraphicsUnit.Point
        xf.FontScale = 0.72
        Return xf
    End Function
#End Region

#Region "座標変換"
    ' 画面ピクセル（倍率なし、96dpi）→ mm
    Public Shared Function CnvPixelToMM(ByVal px As Double) As Double
        ' 96 pixels make one inch, or 25.4 mm, so 96 px gives 25.4 mm.
        Return px * 25.4 / 96
    End Function

    ' mm → 画面ピクセル（倍率なし）
    Private Shared Function MMToPixel(ByVal mm As Double) As Double
        Return mm * 96 / 25.4
    End Function

    ' 用紙の左端からの用紙mm → キャンバスX
    Public Function SclChgX(ByVal v As Double) As Integer
        ' The same formula serves X and Y because both baselines are measured from the paper's
        ' near edge, past the 5 mm margin. With the constructor example, v = 0 gives 18.9 x
        ' 0.4916, which rounds to 9.
        Return CInt(MMToPixel(v + MARGIN_MM) * m_dLySCL)
    End Function

    ' 用紙の上端からの用紙mm → キャンバスY
    Public Function SclChgY(ByVal v As Double) As Integer
        Return CInt(MMToPixel(v + MARGIN_MM) * m_dLySCL)
    End Function

    ' 用紙下端から上向きのピクセル → キャンバスY
    Public Function ConvY(ByVal y As Double) As Double
        ' This undoes LayoutInfo.ObjGentenY, which counts pixels up from the paper's bottom edge,
        ' and returns a canvas Y that grows downward.
        Return SclChgY(PaperH()) - y
    End Function

    ' キャンバス上の移動量(ピクセル) → 実寸mm
    Public Function MovePixelToMM(ByVal px As Integer) As Double
        ' Example: 10 px / 0.4916 gives 20.34 unscaled pixels, which is 5.38 paper mm; at Scl 50
        ' the result is 269 real mm.
        Return CnvPixelToMM(px / m_dLySCL) * Scl()
    End Function

    ' レイアウト倍率（キャンバスピクセル / 倍率なしピクセル）
    Public Function GetLySCL() As Double
        Return m_dLySCL
    End Function

    ' 縦基準線の位置（原点X, 実寸mm）
    Public Function GetBaseLineX(ByVal page As Integer) As Double
        ' The result is in the same real-mm frame as LyJOUHOUTbl Genten, so callers can align
        ' object origins to it.
        Return BaseLineValue(m_nFileInc.lKijyunX, page) * Scl()
    End Function

    ' 横基準線の位置（原点Y, 実寸mm）
    Public Function GetBaseLineY(ByVal page As Integer) As Double
        ' The baseline is measured from the top edge, but real Y grows from the bottom, hence the
        ' subtraction. Example: paper height 297, baseline 100 and Scl 50 give 197 x 50 = 9850.
        Return (PaperH() - BaseLineValue(m_nFileInc.lKijyunY, page)) * Scl()
    End Function

    Private Function BaseLineValue(ByVal values() As Long, ByVal page As Integer) As Long
        ' A missing array or a page out of range reads as 0, never as an error.
        If values Is Nothing OrElse page < 0 OrElse page >= values.Length Then Return 0
        Return values(page)
    End Function

    Private Function Scl() As Double
        ' A missing or non-positive scale reads as 1, so every division by Scl stays defined.
        If m_nFileInc.RecVol Is Nothing OrElse m_nFileInc.RecVol.Scl <= 0 Then Return 1
        Return m_nFileInc.RecVol.Scl
    End Function

    ' 用紙幅(mm)。未設定なら用紙サイズ名（横置き）から
    Private Function PaperW() As Double
        ' A stored width above 0 wins; otherwise the size comes from the paper name, always
        ' landscape (width > height).
        If m_nFileInc.RecVol IsNot Nothing AndAlso m_nFileInc.RecVol.PaperB > 0 Then Return m_nFileInc.RecVol.PaperB
        Return PaperBySize().Width
    End Function

    Private Function PaperH() As Double
        If m_nFileInc.RecVol IsNot Nothing AndAlso m_nFileInc.RecVol.PaperH > 0 Then Return m_nFileInc.RecVol.PaperH
        Return PaperBySize().Height
    End Function

    Private Function PaperBySize() As SizeF
        Dim name As String = ""
        If m_nFileInc.RecVol IsNot Nothing AndAlso m_nFileInc.RecVol.PaperSize IsNot Nothing Then name = m_nFileInc.RecVol.PaperSize
        ' Case and surrounding blanks in the name are ignored. Any other name, including an empty
        ' one, falls back to 420 x 297.
        Select Case name.Trim().ToUpper()
            Case "A4" : Return New SizeF(297, 210)
            Case "A2" : Return New SizeF(594, 420)
            Case "A1" : Return New SizeF(841, 594)
            Case "A0" : Return New SizeF(1189, 841)
            Case "B4" : Return New SizeF(364, 257)
            Case "B3" : Return New SizeF(515, 364)
            Case "B2" : Return New SizeF(728, 515)
            Case "B1" : Return New SizeF(1030, 728)
            Case Else : Return New SizeF(420, 297)
        End Select
    End Function

    ' 用紙を領域に収める変換
    Private Function FitPaper(ByVal area As RectangleF, ByVal hair As Single, ByVal minText As Double) As Xform
        Dim xf As New Xform()
        ' One hair width is kept free on every side so the frame line is not clipped. The 0.0001
        ' floor keeps K positive for tiny areas. Example: a 150 x 110 thumbnail with a 420 x 297
        ' paper gives Min(148/420, 108/297) = 0.352.
        xf.K = Max(Min((area.Width - 2 * hair) / PaperW(), (area.Height - 2 * hair) / PaperH()), 0.0001)
        ' This centres the paper; in the thumbnail example X0 = (150 - 147.9) / 2 = 1.05 and Y0 =
        ' (110 + 104.6) / 2 = 107.3.
        xf.X0 = area.X + (area.Width - PaperW() * xf.K) / 2
        xf.Y0 = area.Y + (area.Height + PaperH() * xf.K) / 2
        xf.Scl = Scl()
        xf.Hair = hair
        xf.MinText = minText
        Return xf
    End Function

    Private Function PaperRect(ByVal xf As Xform) As Rectangle
        ' The paper size is multiplied by Scl because Xform.X and Xform.Y expect real mm. The top
        ' uses the paper height, since Y is flipped.
        Return Rectangle.Round(RectangleF.FromLTRB(xf.X(0), xf.Y(PaperH() * xf.Scl), xf.X(PaperW() * xf.Scl), xf.Y(0)))
    End Function
#End Region

#Region "要素の描画"
    ' page のオブジェクト（objNo >= 1 ならそのオブジェクトだけ）の要素を描く
    Private Sub RenderElements(ByVal g As Graphics, ByVal xf As Xform, ByVal page As Integer, ByVal objNo As Integer)
        ' Elements are painted in PrmDrwTbl order, so later rows cover earlier ones.
        g.SmoothingMode = SmoothingMode.AntiAlias
        For Each r As FileInc.T_PrmDrwTbl3 In m_nFileInc.PrmDrwTbl
            Dim ly As FileInc.T_LyJOUHOUTbl = ObjectOf(r, page, objNo)
            If ly Is Nothing Then Continue For
            DrawElement(g, xf, r, ly.GentenX, ly.GentenY)
        Next
    End Sub

    ' 要素の属するオブジェクトの原点。対象外（ページ違い・範囲外）なら Nothing
    Private Function ObjectOf(ByVal r As FileInc.T_PrmDrwTbl3, ByVal page As Integer, ByVal objNo As Integer) As FileInc.T_LyJOUHOUTbl
        ' ObjName is a 1-based index into both KanriTbl and LyJOUHOUTbl. A row whose index falls
        ' outside either table is never drawn.
        Dim idx As Integer = CInt(r.ObjName) - 1
        If idx < 0 Or idx >= m_nFileInc.KanriTbl.Count Or idx >= m_nFileInc.LyJOUHOUTbl.Count Then Return Nothing
        ' With an object filter the page is not checked; without one, the object's KanriTbl page
        ' must match.
        If objNo >= 1 Then
            If r.ObjName <> objNo Then Return Nothing
        ElseIf m_nFileInc.KanriTbl(idx).PageNo <> page Then
            Return Nothing
        End If
        Return m_nFileInc.LyJOUHOUTbl(idx)
    End Function

    Private Sub DrawElement(ByVal g As Graphics, ByVal xf As Xform, ByVal r As FileInc.T_PrmDrwTbl3, ByVal ox As Double, ByVal oy As Double)
        Select Case r.DataElm
            Case 11 '直線
                Using pen As Pen = MakePen(xf, r)
                    ' Prm1..Prm4 are the two end points in real mm relative to the object origin,
                    ' so the origin is added before conversion.
                    g.DrawLine(pen, xf.X(ox + r.Prm1), xf.Y(oy + r.Prm2), xf.X(ox + r.Prm3), xf.Y(oy + r.Prm4))
                End Using
            Case 3 '円
                ' The radius in Prm3 is in real mm; it becomes paper mm and then target units, the
                ' same way as coordinates but with no origin.
                Dim rad As Single = CSng(r.Prm3 / xf.Scl * xf.K)
                If rad <= 0 Then Return
                Using pen As Pen = MakePen(xf, r)
                    g.DrawEllipse(pen, xf.X(ox + r.Prm1) - rad, xf.Y(oy + r.Prm2) - rad, rad * 2, rad * 2)
                End Using
            Case 13 '円弧（開始角・回転角はラジアン、Y上向きの左回り）
                Dim rad As Single = CSng(r.Prm3 / xf.Scl * xf.K)
                ' A zero sweep would draw nothing useful, so it is skipped along with a
                ' non-positive radius.
                If rad <= 0 Or r.Prm5 = 0 Then Return
                Using pen As Pen = MakePen(xf, r)
                    ' The angles are negated because device Y points down. A start angle of PI/2
                    ' (straight up in real mm) becomes -90 degrees, which is also straight up on
                    ' screen.
                    g.DrawArc(pen, xf.X(ox + r.Prm1) - rad, xf.Y(oy + r.Prm2) - rad, rad * 2, rad * 2,
                                 CSng(-r.Prm4 * 180 / PI), CSng(-r.Prm5 * 180 / PI))
                End Using
            Case 2 '文字（左下基準、角度Prm3、高さPrm4と文字幅Prm5は用紙mm）
                DrawText(g, xf, r, ox, oy)
        End Select
    End Sub

    Private Sub DrawText(ByVal g As Graphics, ByVal xf As Xform, ByVal r As FileInc.T_PrmDrwTbl3, ByVal ox As Double, ByVal oy As Double)
        If r.MojiRETU Is Nothing Then Return
        ' Trailing blanks (including full-width spaces), nulls and line breaks are cut, so text
        ' made only of these is not drawn.
        Dim text As String = r.MojiRETU.TrimEnd(" "c, "　"c, ControlChars.NullChar, ControlChars.Cr, ControlChars.Lf, ControlChars.Tab)
        ' Prm4 is the height in paper mm; times K it becomes the em size in target units.
        Dim em As Double = r.Prm4 * xf.K
        If text.Length = 0 Or em < xf.MinText Then Return

        Using font As New Font(FONT_NAME, CSng(em * xf.FontScale), FontStyle.Regular, xf.FontUnit)
            Using brush As New SolidBrush(TextColor(r))
                Dim state As GraphicsState = g.Save()
                ' The insertion point becomes the origin, so the rotation and stretch act around
                ' it.
                g.TranslateTransform(xf.X(ox + r.Prm1), xf.Y(oy + r.Prm2))
                ' Negated for the same reason as the arc angles: a positive angle is
                ' counter-clockwise with Y up.
                g.RotateTransform(CSng(-r.Prm3 * 180 / PI))
                ' The width is stretched by Prm5 / Prm4; for example, height 3 and width 2.4 give
                ' a horizontal factor of 0.8. A missing or equal width leaves the glyphs as they
                ' are.
                If r.Prm5 > 0 And r.Prm4 > 0 And r.Prm5 <> r.Prm4 Then g.ScaleTransform(CSng(r.Prm5 / r.Prm4), 1)
                ' ベースラインを基準点に合わせる
                Dim ff As FontFamily = font.FontFamily
                ' DrawString places the top of the font cell at the given Y. Moving up by the cell
                ' ascent (scaled from design units to em) puts the baseline on the insertion point
                ' instead.
                Dim ascent As Single = CSng(em * ff.GetCellAscent(FontStyle.Regular) / ff.GetEmHeight(FontStyle.Regular))
                g.DrawString(text, font, brush, 0, -ascent, StringFormat.GenericTypographic)
                ' The transform is restored so the next element is not rotated or stretched.
                g.Restore(state)
            End Using
        End Using
    End Sub

    ' レイヤ・ペン番号の色、線種、線幅のペン
    Private Function MakePen(ByVal xf As Xform, ByVal r As FileInc.T_PrmDrwTbl3) As Pen
        ' Without the line-width option every line is one hair wide: 1 pixel on screen, 0.5 unit
        ' in print.
        Dim width As Single = xf.Hair
        If g_nLayerInfo IsNot Nothing AndAlso g_nLayerInfo.m_bLineHaba Then
            ' 線幅反映: 細線0.2mm、太線0.5mm
            width = Max(width, CSng(If(r.PenNo = FileInc.PEN2, 0.5, 0.2) * xf.K))
        End If
        Dim pen As New Pen(LayerColor(r.Layer, r.PenNo), width)
        ' Line type 0, or any value not listed, keeps a solid pen.
        Select Case r.LineType
            Case 1 : pen.DashStyle = DashStyle.Dot
            Case 2 : pen.DashStyle = DashStyle.Dash
            Case 3 : pen.DashStyle = DashStyle.DashDot
            Case 4 : pen.DashStyle = DashStyle.DashDotDot
        End Select
        Return pen
    End Function

    Private Function LayerColor(ByVal layer As Integer, ByVal penNo As Integer) As Color
        ' Monochrome output or missing layer settings turn every colour black.
        If g_nLayerInfo Is Nothing OrElse g_nLayerInfo.m_bMonoOutput Then Return Color.Black
        ' Layer numbers are 1-based into m_nLayerColor; any out-of-range layer draws black.
        If layer < 1 Or layer > g_nLayerInfo.m_nLayerColor.Count Then Return Color.Black
        Dim ly As LayerInfo.T_LAYER = g_nLayerInfo.m_nLayerColor(layer - 1)
        Return If(penNo = FileInc.PEN2, ly.Line2, ly.Line1)
    End Function

    ' 文字色: 寸法値・引出値・加工図数量・鉄筋表数量はその色、ほかは文字高さ(5mm未満/10mm未満/以上)で
    Private Function TextColor(ByVal r As FileInc.T_PrmDrwTbl3) As Color
        If g_nLayerInfo Is Nothing OrElse g_nLayerInfo.m_bMonoOutput Then Return Color.Black
        Dim kind As Integer
        ' The checks are ordered: dimension and pull-out values take their colour before the
        ' layer-number cases, and text height is used only when none of them apply.
        If r.Layer = FileInc.LY_HSUNP Or r.Layer = FileInc.LY_KSUNP Or IsDimensionParam(r.DrawParam) Then
            kind = 3
        ElseIf r.Layer = FileInc.LY_HIKI Or IsPulloutParam(r.DrawParam) Then
            kind = 4
        ElseIf r.Layer = FileInc.LY_KAKO Then
            kind = 5
        ElseIf r.Layer = FileInc.LY_HNUM Then
            ' With the rebar-priority option on, rebar-table quantities use their layer's pen
            ' colour instead of a text colour.
            If g_nLayerInfo.m_bTekkinPriority Then Return LayerColor(r.Layer, r.PenNo)
            kind = 6
        ElseIf r.Prm4 < 5 Then
            kind = 0
        ElseIf r.Prm4 < 10 Then
            kind = 1
        Else
            kind = 2
        End If
        ' A text-colour table shorter than the kind falls back to the layer colour.
        If kind >= g_nLayerInfo.m_nLayerText.Count Then Return LayerColor(r.Layer, r.PenNo)
        Return g_nLayerInfo.m_nLayerText(kind).Color
    End Function
#End Region

#Region "レイアウト情報と当たり判定"
    ' 現在ページのオブジェクト一覧を作る（管理テーブル順）
    Private Sub BuildLayoutList()
        ' A new list replaces the old one, so a list obtained earlier from GetNowLayoutList keeps
        ' the old objects.
        m_nNowLayout = New List(Of LayoutInfo)
        Dim bottom As Integer = SclChgY(PaperH())
        ' Only indexes present in both tables are taken, in KanriTbl order; that order decides
        ' overlaps in IsLayoutInclude.
        For i As Integer = 0 To Min(m_nFileInc.KanriTbl.Count, m_nFileInc.LyJOUHOUTbl.Count) - 1
            If m_nFileInc.KanriTbl(i).PageNo <> m_iCurPage Then Continue For
            Dim ly As FileInc.T_LyJOUHOUTbl = m_nFileInc.LyJOUHOUTbl(i)
            Dim info As New LayoutInfo()
            info.Name = m_nFileInc.KanriTbl(i).ObjName
            info.PtrKanriTbl = m_nFileInc.KanriTbl(i)
            info.PtrLyJOUHOUTbl = ly
            info.ObjGentenX = m_nView.X(ly.GentenX)
            ' Subtracting from the paper's bottom gives pixels measured upward, matching ConvY.
            info.ObjGentenY = bottom - m_nView.Y(ly.GentenY)
            ' pointX is measured from the paper's left edge, pointY from its bottom edge.
            info.pointX = CInt(info.ObjGentenX) - SclChgX(0)
            info.pointY = CInt(info.ObjGentenY)
            ' YuukouMaxY gives the top edge, because a larger real Y maps to a smaller canvas Y.
            Dim rc As Rectangle = Rectangle.Round(RectangleF.FromLTRB(
                m_nView.X(ly.GentenX + ly.YuukouMinX), m_nView.Y(ly.GentenY + ly.YuukouMaxY),
                m_nView.X(ly.GentenX + ly.YuukouMaxX), m_nView.Y(ly.GentenY + ly.YuukouMinY)))
            ' The 2-pixel growth keeps very thin objects, such as a single horizontal line,
            ' hittable.
            rc.Inflate(2, 2)
            info.m_nRect = rc
            m_nNowLayout.Add(info)
        Next
    End Sub

    ''' <summary>
    ''' This returns the live list, not a copy; the next SyousaiDraw replaces it.
    ''' </summary>
    Public Function GetNowLayoutList() As List(Of LayoutInfo)
        Return m_nNowLayout
    End Function

    ''' <summary>
    ''' Counts every KanriTbl row on the page, whether or not it was drawn or listed.
    ''' </summary>
    Public Function GetObjectCount(ByVal page As Integer) As Integer
        Dim cnt As Integer = 0
        For Each k As FileInc.T_KanriTbl In m_nFileInc.KanriTbl
            If k.PageNo = page Then cnt += 1
        Next
        Return cnt
    End Function

    ' 点を含む現在ページのオブジェクト。重なりは管理テーブルの先のもの
    Public Function IsLayoutInclude(ByVal pt As Point) As LayoutInfo
        ' The first match in KanriTbl order wins when object boxes overlap.
        For Each info As LayoutInfo In m_nNowLayout
            If info.m_nRect.Contains(pt) Then Return info
        Next
        Return Nothing
    End Function

    ' 点の近く(PSPX)にある縦基準線の値。無ければ -1
    Public Function IsBaseLineIncludeX(ByVal page As Integer, ByVal pt As Point) As Long
        Dim v As Long = BaseLineValue(m_nFileInc.lKijyunX, page)
        ' A hit needs the point within PSPX pixels across the line and between the canvas top and
        ' the paper's bottom edge. The returned value is the baseline in paper mm, so 0 is a valid
        ' hit and -1 means none.
        If Abs(pt.X - SclChgX(v)) <= PSPX And pt.Y >= 0 And pt.Y <= SclChgY(PaperH()) Then Return v
        Return -1
    End Function

    Public Function IsBaseLineIncludeY(ByVal page As Integer, ByVal pt As Point) As Long
        Dim v As Long = BaseLineValue(m_nFileInc.lKijyunY, page)
        ' The same test turned sideways, using PSPY and the paper's right edge as the limit.
        If Abs(pt.Y - SclChgY(v)) <= PSPY And pt.X >= 0 And pt.X <= SclChgX(PaperW()) Then Return v
        Return -1
    End Function

    Private Shared Function IsPulloutParam(ByVal p As Integer) As Boolean
        ' Membership is decided by single values plus inclusive ranges of DRAW_PARAM.
        Return p = FileInc.DRAW_PARAM.HIKIYA_ARROW_H Or p = FileInc.DRAW_PARAM.HIKIYA_ARROW_V Or
                 (p >= FileInc.DRAW_PARAM.L_HIKI And p <= FileInc.DRAW_PARAM.R_HIKI_END) Or
                 (p >= FileInc.DRAW_PARAM.CIRCLE And p <= FileInc.DRAW_PARAM.CIRCLE_END) Or
                 (p >= FileInc.DRAW_PARAM.HIKIYA And p <= FileInc.DRAW_PARAM.MOJI_END)
    End Function

    Private Shared Function IsDimensionParam(ByVal p As Integer) As Boolean
        Return p = FileInc.DRAW_PARAM.ARROW Or p = FileInc.DRAW_PARAM.L_SUNPO Or p = FileInc.DRAW_PARAM.R_SUNPO Or
                 (p >= FileInc.DRAW_PARAM.SUNPO And p <= FileInc.DRAW_PARAM.SUNPO_END)
    End Function

    ' 現在ページの引出線または寸法線のグループ（要素の出現順）
    Private Function BuildGroups(ByVal mode As MODE_TYPE) As List(Of GroupInfo)
        Dim groups As New List(Of GroupInfo)
        ' NORMAL mode has no groups, so SyousaiDraw frames nothing and every group index is out of
        ' range.
        If mode = MODE_TYPE.NORMAL Then Return groups
        For Each r As FileInc.T_PrmDrwTbl3 In m_nFileInc.PrmDrwTbl
            ' Only rows of objects on the current page count, so group indexes depend on the page
            ' last drawn.
            If ObjectOf(r, m_iCurPage, -1) Is Nothing Then Continue For
            If Not If(mode = MODE_TYPE.PULLOUT_EDIT, IsPulloutParam(r.DrawParam), IsDimensionParam(r.DrawParam)) Then Continue For
            ' The key is the pair of object number and Group value, so equal Group values in two
            ' objects make two groups. Groups keep the order of their first row.
            Dim gi As GroupInfo = groups.Find(Function(x) x.ObjNo = r.ObjName And x.Group = r.Group)
            If gi Is Nothing Then
                gi = New GroupInfo()
                gi.ObjNo = r.ObjName
                gi.Group = r.Group
                groups.Add(gi)
            End If
            gi.Rows.Add(r)
        Next
        For Each gi As GroupInfo In groups
            ' ObjectOf already checked ObjNo against LyJOUHOUTbl, so this index is in range.
            Dim ly As FileInc.T_LyJOUHOUTbl = m_nFileInc.LyJOUHOUTbl(gi.ObjNo - 1)
            Dim rc As RectangleF = RectangleF.Empty
            For Each r As FileInc.T_PrmDrwTbl3 In gi.Rows
                Dim er As RectangleF = ElementRect(r, ly)
                ' The first row's box seeds the union; an empty starting rectangle would otherwise
                ' drag the union to (0,0).
                rc = If(rc.IsEmpty, er, RectangleF.Union(rc, er))
            Next
            gi.Rect = Rectangle.Round(rc)
            ' The 3-pixel growth gives the frame room around the elements and makes thin groups
            ' easy to hit.
            gi.Rect.Inflate(3, 3)
        Next
        Return groups
    End Function

    ' 要素の囲み（キャンバス）
    Private Function ElementRect(ByVal r As FileInc.T_PrmDrwTbl3, ByVal ly As FileInc.T_LyJOUHOUTbl) As RectangleF
        Dim x1 As Single = m_nView.X(ly.GentenX + r.Prm1)
        Dim y1 As Single = m_nView.Y(ly.GentenY + r.Prm2)
        Select Case r.DataElm
            Case 11
                Dim x2 As Single = m_nView.X(ly.GentenX + r.Prm3)
                Dim y2 As Single = m_nView.Y(ly.GentenY + r.Prm4)
                ' The extra pixel gives horizontal and vertical lines a non-zero size, so Contains
                ' can hit them.
                Return RectangleF.FromLTRB(Min(x1, x2), Min(y1, y2), Max(x1, x2) + 1, Max(y1, y2) + 1)
            Case 3, 13
                ' Arcs use their whole circle, so the box can be larger than the visible arc.
                Dim rad As Single = CSng(r.Prm3 / m_nView.Scl * m_nView.K)
                Return New RectangleF(x1 - rad, y1 - rad, rad * 2 + 1, rad * 2 + 1)
            Case 2
                ' 文字の長さは YuukouSet と同じく 文字数×高さ
                Dim hgt As Double = r.Prm4 * m_nView.K
                ' Example: 4 characters 10 pixels high at angle 0 give x2 = x1 + 40 and y2 = y1 -
                ' 10, a box above the baseline.
                Dim len As Double = If(r.MojiRETU Is Nothing, 0, r.MojiRETU.Length) * hgt
                Dim x2 As Single = CSng(x1 + len * Cos(r.Prm3) - hgt * Sin(r.Prm3))
                ' Sine terms are subtracted because the angle is counter-clockwise with Y up,
                ' while canvas Y grows downward.
                Dim y2 As Single = CSng(y1 - len * Sin(r.Prm3) - hgt * Cos(r.Prm3))
                Return RectangleF.FromLTRB(Min(x1, x2), Min(y1, y2), Max(x1, x2) + 1, Max(y1, y2) + 1)
        End Select
        Return New RectangleF(x1, y1, 1, 1)
    End Function

    Private Function GroupIndexAt(ByVal mode As MODE_TYPE, ByVal layout As LayoutInfo, ByVal pt As Point) As Integer
        If layout Is Nothing Then Return -1
        Dim groups As List(Of GroupInfo) = BuildGroups(mode)
        For i As Integer = 0 To groups.Count - 1
            ' The group must belong to the clicked object, and its frame must contain the point.
            ' The groups are rebuilt from the current page on each call.
            If groups(i).ObjNo = layout.PtrLyJOUHOUTbl.ObjName And groups(i).Rect.Contains(pt) Then Return i
        Next
        Return -1
    End Function

    ' 点を含む引出線グループの番号。無ければ -1
    Public Function IsPulloutInclude(ByVal layout As LayoutInfo, ByVal pt As Point) As Integer
        Return GroupIndexAt(MODE_TYPE.PULLOUT_EDIT, layout, pt)
    End Function

    ' 点を含む寸法線グループの番号。無ければ -1
    Public Function IsDimensionInclude(ByVal layout As LayoutInfo, ByVal pt As Point) As Integer
        Return GroupIndexAt(MODE_TYPE.DIMENSION_EDIT, layout, pt)
    End Function

    ' 寸法線グループ group（IsDimensionInclude の番号）の寸法値の文字要素。無ければ Nothing
    Public Function GetDimensionText(ByVal group As Integer) As FileInc.T_PrmDrwTbl3
        Dim groups As List(Of GroupInfo) = BuildGroups(MODE_TYPE.DIMENSION_EDIT)
        If group < 0 Or group >= groups.Count Then Return Nothing
        ' The first text row of the group in table order counts as its dimension value.
        Return groups(group).Rows.Find(Function(r) r.DataElm = 2)
    End Function

    ' 選択中グループの線のうち点の近く(PSPX)にあるもの。無ければ Nothing
    Public Function IsRectInclude(ByVal pt As Point) As SelectMoveInfo
        ' The mode and group are the ones stored by the last SyousaiDraw, so the caller must
        ' redraw with the selection before testing.
        Dim groups As List(Of GroupInfo) = BuildGroups(m_nCurMode)
        If m_iCurGroup < 0 Or m_iCurGroup >= groups.Count Then Return Nothing
        For Each r As FileInc.T_PrmDrwTbl3 In groups(m_iCurGroup).Rows
            If r.DataElm <> 11 Then Continue For
            Dim sel As SelectMoveInfo = ToSelect(r)
            ' A line whose ends round to the same pixel is skipped; it could never be dragged
            ' meaningfully.
            If sel.xs = sel.xe And sel.ys = sel.ye Then Continue For
            ' PSPX is a pixel tolerance measured to the segment, not to the infinite line.
            If PointLineDistance(pt.X, pt.Y, sel.xs, sel.ys, sel.xe, sel.ye) <= PSPX Then Return sel
        Next
        Return Nothing
    End Function

    Private Function ToSelect(ByVal r As FileInc.T_PrmDrwTbl3) As SelectMoveInfo
        ' ObjName is 1-based; the end points are rounded to whole canvas pixels.
        Dim ly As FileInc.T_LyJOUHOUTbl = m_nFileInc.LyJOUHOUTbl(r.ObjName - 1)
        Dim sel As New SelectMoveInfo()
        sel.xs = CInt(m_nView.X(ly.GentenX + r.Prm1))
        sel.ys = CInt(m_nView.Y(ly.GentenY + r.Prm2))
        sel.xe = CInt(m_nView.X(ly.GentenX + r.Prm3))
        sel.ye = CInt(m_nView.Y(ly.GentenY + r.Prm4))
        sel.PtrPrmDrwTbl = r
        Return sel
    End Function
#End Region

#Region "引出線・寸法線の編集"
    ' 同じグループの行（sel の行を含む）
    Private Function GroupRows(ByVal r As FileInc.T_PrmDrwTbl3) As List(Of FileInc.T_PrmDrwTbl3)
        ' Unlike BuildGroups, this does not filter by page or DrawParam, and the result includes r
        ' itself.
        Return m_nFileInc.PrmDrwTbl.FindAll(Function(x) x.ObjName = r.ObjName And x.Group = r.Group)
    End Function

    Private Function SamePoint(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Boolean
        ' 用紙上0.1mm以内
        Return Abs(x1 - x2) <= 0.1 * Scl() And Abs(y1 - y2) <= 0.1 * Scl()
    End Function

    ' 選択線の終点から始まる、同じグループの次の線
    Public Function PulloutNextObject(ByVal sel As SelectMoveInfo) As SelectMoveInfo
        If sel Is Nothing OrElse sel.PtrPrmDrwTbl Is Nothing Then Return Nothing
        Dim r As FileInc.T_PrmDrwTbl3 = sel.PtrPrmDrwTbl
        For Each x As FileInc.T_PrmDrwTbl3 In GroupRows(r)
            ' Both lines belong to one object, so their Prm values share an origin and compare
            ' directly. The first match in table order is taken.
            If x IsNot r And x.DataElm = 11 AndAlso SamePoint(x.Prm1, x.Prm2, r.Prm3, r.Prm4) Then Return ToSelect(x)
        Next
        Return Nothing
    End Function

    ' 選択線の始点で終わる、同じグループの前の線
    Public Function PulloutPrevObject(ByVal sel As SelectMoveInfo) As SelectMoveInfo
        If sel Is Nothing OrElse sel.PtrPrmDrwTbl Is Nothing Then Return Nothing
        Dim r As FileInc.T_PrmDrwTbl3 = sel.PtrPrmDrwTbl
        For Each x As FileInc.T_PrmDrwTbl3 In GroupRows(r)
            If x IsNot r And x.DataElm = 11 AndAlso SamePoint(x.Prm3, x.Prm4, r.Prm1, r.Prm2) Then Return ToSelect(x)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Commits a pull-out drag of dx, dy canvas pixels as LayoutForm previews it: 1100 moves the
    ''' line with the group's texts and joins the next line's start to its new end; 2000 moves the
    ''' start point and the previous line's end with it; 2001 moves the line across (sideways if
    ''' vertical, else up or down); any other line moves as a whole.
    ''' </summary>
    Public Sub PulloutMove(ByVal sel As SelectMoveInfo, ByVal dx As Integer, ByVal dy As Integer)
        If sel Is Nothing OrElse sel.PtrPrmDrwTbl Is Nothing Then Return
        Dim r As FileInc.T_PrmDrwTbl3 = sel.PtrPrmDrwTbl
        ' Canvas Y grows downward while real Y grows upward, so dy changes sign. A drag of 10
        ' pixels down lowers the line.
        Dim wx As Double = MovePixelToMM(dx)
        Dim wy As Double = -MovePixelToMM(dy)
        Select Case r.DrawParam
            Case 1100
                ' The next line is found before r moves, because afterward r's end no longer meets
                ' its start.
                Dim nxt As SelectMoveInfo = PulloutNextObject(sel)
                For Each x As FileInc.T_PrmDrwTbl3 In GroupRows(r)
                    If x.DataElm = 2 Then
                        x.Prm1 += wx
                        x.Prm2 += wy
                    End If
                Next
                ShiftLine(r, wx, wy)
                If nxt IsNot Nothing Then
                    ' Only the next line's start is joined; its end stays where it was.
                    nxt.PtrPrmDrwTbl.Prm1 = r.Prm3
                    nxt.PtrPrmDrwTbl.Prm2 = r.Prm4
                End If
            Case 2000
                ' The previous line is found before the start point moves, for the same reason as
                ' in the 1100 case.
                Dim prv As SelectMoveInfo = PulloutPrevObject(sel)
                r.Prm1 += wx
                r.Prm2 += wy
                If prv IsNot Nothing Then
                    prv.PtrPrmDrwTbl.Prm3 = r.Prm1
                    prv.PtrPrmDrwTbl.Prm4 = r.Prm2
                End If
            Case 2001
                ' Equal canvas X means a vertical line, so only the sideways part of the drag is
                ' applied.
                If sel.xs = sel.xe Then
                    ShiftLine(r, wx, 0)
                Else
                    ShiftLine(r, 0, wy)
                End If
            Case Else
                ShiftLine(r, wx, wy)
        End Select
    End Sub

    ''' <summary>
    ''' Both end points move by the same real-mm offset, so the line keeps its length and direction.
    ''' </summary>
    Private Shared Sub ShiftLine(ByVal r As FileInc.T_PrmDrwTbl3, ByVal wx As Double, ByVal wy As Double)
        r.Prm1 += wx
        r.Prm2 += wy
        r.Prm3 += wx
        r.Prm4 += wy
    End Sub

    ''' <summary>
    ''' After a dimension line was moved from (oldPrm1, oldPrm2)-(oldPrm3, oldPrm4) to its current
    ''' Prm1..Prm4, the rest of its group follows: texts, circles, arcs and lines lying on the old
    ''' line move with it, and a line with one end at the old line (an extension line) has that
    ''' end moved.
    ''' </summary>
    Public Sub DimensionMove(ByVal sel As SelectMoveInfo, ByVal oldPrm1 As Double, ByVal oldPrm2 As Double, ByVal oldPrm3 As Double, ByVal oldPrm4 As Double)
        If sel Is Nothing OrElse sel.PtrPrmDrwTbl Is Nothing Then Return
        Dim r As FileInc.T_PrmDrwTbl3 = sel.PtrPrmDrwTbl
        ' The offset is taken from the start point alone, so the caller is expected to have moved
        ' the whole line.
        Dim wx As Double = r.Prm1 - oldPrm1
        Dim wy As Double = r.Prm2 - oldPrm2
        ' 用紙上2mm以内は線上、5mm以内は線に届く端
        Dim tolOn As Double = 2 * Scl()
        Dim tolEnd As Double = 5 * Scl()
        ' Distances are compared with the old line position, since r already holds the new one.
        For Each x As FileInc.T_PrmDrwTbl3 In GroupRows(r)
            If x Is r Then Continue For
            If x.DataElm = 11 Then
                Dim dS As Double = PointLineDistance(x.Prm1, x.Prm2, oldPrm1, oldPrm2, oldPrm3, oldPrm4)
                Dim dE As Double = PointLineDistance(x.Prm3, x.Prm4, oldPrm1, oldPrm2, oldPrm3, oldPrm4)
                ' Both ends lie on the old line, so the line is part of the dimension line itself
                ' and moves whole.
                If dS <= tolOn And dE <= tolOn Then
                    ShiftLine(x, wx, wy)
                ElseIf dS <= dE And dS <= tolEnd Then
                    x.Prm1 += wx
                    x.Prm2 += wy
                ElseIf dE < dS And dE <= tolEnd Then
                    x.Prm3 += wx
                    x.Prm4 += wy
                End If
            ElseIf x.DataElm = 2 Or x.DataElm = 3 Or x.DataElm = 13 Then
                x.Prm1 += wx
                x.Prm2 += wy
            End If
        Next
    End Sub

    Private Shared Function PointLineDistance(ByVal px As Double, ByVal py As Double, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Double
        Dim dx As Double = x2 - x1
        Dim dy As Double = y2 - y1
        Dim len2 As Double = dx * dx + dy * dy
        ' The projection is clamped to the segment. For (5,3) against (0,0)-(10,0), t = 0.5 and
        ' the distance is 3; for (15,0), t is clamped to 1 and the distance is 5. A zero-length
        ' segment measures to its start point.
        Dim t As Double = If(len2 = 0, 0, Max(0, Min(1, ((px - x1) * dx + (py - y1) * dy) / len2)))
        Return Sqrt((x1 + t * dx - px) ^ 2 + (y1 + t * dy - py) ^ 2)
    End Function

    ' 有効範囲の再計算
    Public Sub YuukouSet()
        ' This delegates to the FileInc. The object boxes built from effective ranges refresh only
        ' at the next SyousaiDraw, so call this before redrawing after edits.
        m_nFileInc.YuukouSet()
    End Sub
#End Region

End Class
