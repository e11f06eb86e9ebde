' Displays and edits one drawing: a row of seven thumbnail pictures, paged by a horizontal scroll
' bar, sits above a large picture of the active page. Load builds three parallel slot arrays from
' the designer controls. Draw and ReDraw create a DrawProc from the current FileInc and copy its
' thumbnails and main canvas into the pictures. Each mouse gesture runs down, move, up. Down picks
' a target into shared fields. Move erases the picture and draws temporary feedback straight to
' the screen. Up converts the pixel offset to millimetres, writes it into the file tables, then
' calls SavePoint and ReDraw. m_nModeType sends mouse events to the normal, pullout-edit or
' dimension-edit handlers, and a popup-menu keyboard mode moves an object by arrow keys.
Imports System.Windows.Forms
Imports System.IO
Imports System.Drawing
Imports System.Math
Imports DrmInterface
Imports MainToolBar

Public Class LayoutForm
    Inherits WeifenLuo.WinFormsUI.Docking.DockContent

    ''' <summary>
    ''' Starts as Ok, so IsClose reports True until a close attempt routed through the main window
    ''' returns Cancel.
    ''' </summary>
    Private m_MsgBoxResult As MsgBoxResult = MsgBoxResult.Ok
    ''' <summary>
    ''' m_nPicturePage, m_nShape and m_nLabelPage are parallel: index i in each is the same
    ''' thumbnail slot. They stay Nothing until Load runs, which is why several handlers test them
    ''' first.
    ''' </summary>
    Private m_nPicturePage() As PictureBox
    Private m_nShape() As PictureBox
    Private m_nLabelPage() As Label
    Private m_nFileInc As FileInc
    Private m_nDrawProc As DrawProc
    ''' <summary>
    ''' Slot index 0 to 6 of the highlighted thumbnail, or -1 before anything is drawn.
    ''' m_nActPageIdx is the page number, always slot plus HScrollBar.Value when set by a click.
    ''' </summary>
    Private m_nActPictureIdx As Integer
    Private m_nActPageIdx As Integer
    ''' <summary>
    ''' Multiplies the main canvas size handed to DrawProc. ZoomIn and ZoomOut keep it between 0.5
    ''' and 2.0, and the mouse range checks scale the panel size by it.
    ''' </summary>
    Private m_nZoom As Single
    ''' <summary>
    ''' Set from outside the form. It chooses which mouse handlers run and is passed to SyousaiDraw,
    ''' so callers follow a change with ChangeMode to repaint.
    ''' </summary>
    Public m_nModeType As DrawProc.MODE_TYPE

    Private m_nMousePoint As Point          'クリック位置
    ''' <summary>
    ''' Set by MouseDown and cleared to Nothing by the normal-mode left MouseUp. A right-click
    ''' leaves it set, so the popup menu handlers can act on the object that was right-clicked.
    ''' </summary>
    Private m_nMoveLayout As DrawProc.LayoutInfo  '移動対象オブジェクト情報
    ''' <summary>
    ''' Value -1 means no base line is grabbed. MouseDown resets both lines to -1 before hit
    ''' testing, so a stale value can never be committed by MouseUp.
    ''' </summary>
    Private m_lMoveBaseLineX As Long        '移動縦基準線（ピクセル単位）
    Private m_lMoveBaseLineY As Long        '移動横基準線（ピクセル単位）

    Private m_bKeyMoveMode As Boolean
    ''' <summary>
    ''' Pixel offset built up by arrow keys while m_bKeyMoveMode is True. It is converted to
    ''' millimetres only when Enter is pressed.
    ''' </summary>
    Private m_nKeyMove As Point             'キー移動量（ピクセル単位）
    ''' <summary>
    ''' Group index returned by IsPulloutInclude or IsDimensionInclude, or -1 for none. It is passed
    ''' to SyousaiDraw so the selected group is drawn highlighted.
    ''' </summary>
    Private m_iSelectGroup As Integer
    ''' <summary>
    ''' Segment grabbed in pullout or dimension edit. Both edit MouseUp handlers and the
    ''' double-click handler set it back to Nothing.
    ''' </summary>
    Private m_nSelectMove As DrawProc.SelectMoveInfo  '集計枠移動中ポインタ
    ''' <summary>
    ''' Holds the arguments of the first Resize in a burst. A non-Nothing value means a deferred
    ''' redraw is pending and the Idle handler is already registered.
    ''' </summary>
    Private m_nResizeEA As EventArgs = Nothing
    '----- 独自定義変数 START ----------------------------------------------------
    Private m_nMainToolBarInfo As ToolBarInfo

    Protected Function GetPersistString() As String
        Return "LayoutForm"
    End Function

    ''' <summary>
    ''' Order matters. The slot arrays must exist before any resize or scroll handler uses them, and
    ''' KeyMoveRelease runs last to start with key movement off and a default status bar.
    ''' </summary>
    Private Sub LayoutForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        m_nMainToolBarInfo = New ToolBarInfo()
        m_nActPictureIdx = -1
        m_nActPageIdx = -1
        m_nZoom = 1.0
        m_nDrawProc = Nothing
        m_iSelectGroup = -1
        m_nPicturePage = New PictureBox() {Me.PicturePage1, Me.PicturePage2, Me.PicturePage3,
                                          Me.PicturePage4, Me.PicturePage5, Me.PicturePage6, Me.PicturePage7}
        m_nShape = New PictureBox() {Me.Shape1, Me.Shape2, Me.Shape3,
                                    Me.Shape4, Me.Shape5, Me.Shape6, Me.Shape7}
        m_nLabelPage = New Label() {Me.laPage1, Me.laPage2, Me.laPage3, Me.laPage4,
                                   Me.laPage5, Me.laPage6, Me.laPage7}
        ' Each frame and page label becomes a child of its thumbnail. Their Left and Top are then
        ' relative to that thumbnail, which is why ShapeContRefl places them at 0,0, and they
        ' paint over the thumbnail image.
        For i As Integer = 0 To m_nPicturePage.Length - 1
            AddHandler m_nPicturePage(i).Click, AddressOf PicturePage_Click

            'ピクチャボックスに透過イメージをコントロールを関連設定
            m_nPicturePage(i).Controls.Add(m_nShape(i))
            m_nPicturePage(i).Controls.Add(m_nLabelPage(i))
        Next
        ' No frame shows until a page is activated by Draw or a thumbnail click.
        For i As Integer = 0 To m_nShape.Length - 1
            m_nShape(i).Visible = False
        Next
        ' The form's KeyDown sees arrow, Enter and Escape keys before the focused child control
        ' does, which keyboard move mode needs.
        Me.KeyPreview = True
        KeyMoveRelease()
    End Sub

    Private Sub LayoutForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is always cancelled here. The main window's NewLayoutForm decides and returns
        ' the result kept for IsClose; with no main window instance, this path keeps the form
        ' open.
        e.Cancel = True
        If MDIMain.IsInstance Then
            m_MsgBoxResult = MDIMain.MDIMainInstance.NewLayoutForm(True)
        End If
    End Sub

    Public Function IsClose() As Boolean
        Return (m_MsgBoxResult <> MsgBoxResult.Cancel)
    End Function

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        ' Only the first Resize of a burst is stored and hooks Idle. Later resizes before the
        ' queue goes idle just pass to the base class, so the handler is added once.
        If m_nResizeEA Is Nothing Then
            ' Copy params of Resize events
            m_nResizeEA = e
            ' Add the handler of the Idle event
            AddHandler Application.Idle, AddressOf OnIdle
        End If
        MyBase.OnResize(e)
    End Sub


    ''' <summary>
    ''' Runs when the message queue empties. It replays the stored resize, unhooks itself, and
    ''' rebuilds DrawProc at the final size, so the costly ReDraw(True) happens once per burst
    ''' instead of once per Resize.
    ''' </summary>
    Private Sub OnIdle(ByVal s As Object, ByVal e As EventArgs)
        If m_nResizeEA IsNot Nothing Then
            MyBase.OnResize(m_nResizeEA)
            m_nResizeEA = Nothing
            ' Remove the idle handler since the resize has been completed
            RemoveHandler Application.Idle, AddressOf OnIdle
            ReDraw(True)
        End If
    End Sub

    '----- フォーム内関数定義 START ----------------------------------------------

    '----------------------------------------------------------------------------
    '　機能：新規作図
    '　引数：なし
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub NewLayout()
        ' Dropping m_nDrawProc makes ReDraw, the mouse handlers and IsDraw treat the form as
        ' empty. The images are disposed so their bitmap memory is released at once.
        Dim nPicture As PictureBox
        m_nDrawProc = Nothing
        m_iSelectGroup = -1
        KeyMoveRelease()

        '作図イメージ破棄
        If Me.Background.Image IsNot Nothing Then
            Me.Background.Image.Dispose()
            Me.Background.Image = Nothing
        End If

        For Each nPicture In m_nPicturePage
            If nPicture.Image IsNot Nothing Then
                nPicture.Image.Dispose()
                nPicture.Image = Nothing
            End If
        Next
        MDIMain.MDIMainInstance.SetStatusBarMsgDefault()

    End Sub

    '----------------------------------------------------------------------------
    '　機能：フォームリサイズ時処理
    '　引数：なし
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PageContRefl()
        ' Lays out the seven thumbnails in one row with 4-pixel gaps. Example: a form 800 by 600
        ' with a 17-pixel scroll bar gives height 600/6-17 = 83 and width (800-32)/7 = 109.7,
        ' rounded to 110. Slot 1 then starts at 110+8 = 118.
        Dim iMax As Integer
        Dim iCnt As Integer
        Dim iCnt3 As Integer

        If m_nPicturePage IsNot Nothing Then
            '拡大率に伴う処理
            If Me.Height / 6 - Me.HScrollBar.Height < 0 Then
                Exit Sub
            End If
            'ページ数取得
            iMax = m_nPicturePage.Length
            ' The thumbnails and scroll bar are hidden while their bounds change and shown again
            ' afterwards.
            For iCnt = 0 To iMax - 1
                m_nPicturePage(iCnt).Visible = False
            Next
            HScrollBar.Visible = False

            'ピクチャボックス設定
            For iCnt = 0 To iMax - 1
                'レイヤー作成
                m_nPicturePage(iCnt).Height = (Me.Height / 6 - Me.HScrollBar.Height)
                m_nPicturePage(iCnt).Width = (Me.Width - (iMax * 4 + 4)) / 7
                m_nPicturePage(iCnt).Left = (m_nPicturePage(iCnt).Width * iCnt) + (4 * (iCnt + 1))
            Next
            'レイヤースクロールバー設定
            HScrollBar.Left = 4
            HScrollBar.Top = (m_nPicturePage(0).Bottom) + 4
            ' The scroll bar spans from the first thumbnail to the right edge of the last one, and
            ' ObjMoveContRefl copies this width to the main panel.
            HScrollBar.Width = m_nPicturePage(iMax - 1).Right
            For iCnt3 = 0 To iMax - 1
                m_nPicturePage(iCnt3).Visible = True
            Next
            HScrollBar.Visible = True
        End If
    End Sub

    Private Sub ObjMoveContRefl()
        ' Depends on PageContRefl having already placed the scroll bar. The panel fills the rest
        ' of the form below it with 4-pixel margins, and the Background picture fills the panel at
        ' 0,0.
        BackgroundPanel.Top = (HScrollBar.Bottom) + 4
        BackgroundPanel.Height = Me.Height - HScrollBar.Bottom - (4 + 4)
        BackgroundPanel.Left = 4
        BackgroundPanel.Width = HScrollBar.Width
        Background.Top = 0
        Background.Left = 0
        Background.Width = BackgroundPanel.Width
        Background.Height = BackgroundPanel.Height
    End Sub

    '----------------------------------------------------------------------------
    '　機能：シェイプの設定値再設定
    '　引数：なし
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub ShapeContRefl()
        Dim iMax As Integer
        Dim cnt As Integer
        Try
            If (Not m_nPicturePage Is Nothing) And (Not m_nShape Is Nothing) Then
                ' One bitmap with a 3-pixel blue border, sized from thumbnail 0, is shared by all
                ' seven frames. Only the previous shared image is disposed, and only after every
                ' frame points at the new one.
                Dim bmp As New Bitmap(m_nPicturePage(0).Width, m_nPicturePage(0).Height)
                Dim gr As Graphics = Graphics.FromImage(bmp)
                Dim pen As Pen = New Pen(Color.Blue, 3)
                Dim oldBmp As Image = m_nShape(0).Image
                iMax = m_nShape.Length
                'シェイプごとレイヤー配置
                gr.DrawRectangle(pen, New Rectangle(1, 1, m_nPicturePage(0).Width - 3, m_nPicturePage(0).Height - 3))
                For cnt = 0 To (iMax - 1)
                    m_nShape(cnt).Left = 0
                    m_nShape(cnt).Top = 0
                    m_nShape(cnt).Width = m_nPicturePage(cnt).Width
                    m_nShape(cnt).Height = m_nPicturePage(cnt).Height
                    m_nShape(cnt).Image = bmp

                    ' The label is positioned while it holds the placeholder text, and then it
                    ' receives its real page number, slot plus scroll value.
                    m_nLabelPage(cnt).Text = "P.00"
                    m_nLabelPage(cnt).Top = m_nShape(cnt).Top + 3
                    m_nLabelPage(cnt).Left = m_nShape(cnt).Width - m_nLabelPage(cnt).Width - 3

                    m_nLabelPage(cnt).Text = "P." & (cnt + HScrollBar.Value).ToString()
                Next
                pen.Dispose()
                gr.Dispose()
                If oldBmp IsNot Nothing Then oldBmp.Dispose()
            End If
        Catch ex As Exception
            ' Errors here, such as creating a Bitmap with zero width when the form is tiny, are
            ' only traced, and the previous frames stay.
            Trace.WriteLine(ex.Message)
        End Try
    End Sub

    Private Sub LayoutForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Order matters. Frames are sized from the thumbnails, and the main panel is placed below
        ' the scroll bar that PageContRefl positions.
        PageContRefl()              'ページ再設定
        ShapeContRefl()             'シェイプの設定値再設定
        ObjMoveContRefl()           'オブジェクト移動枠の設定値再設定
    End Sub

#Region "ピクチャクリックイベント"
    '----------------------------------------------------------------------------
    '　機能：ピクチャーボックスクリック時処理
    '　引数：sender = ピクチャーボックスのインスタンス
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PicturePage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Activates the clicked slot: the page is slot + HScrollBar.Value. The main canvas is
        ' redrawn in NORMAL mode with no group regardless of m_nModeType, then the toolbar is
        ' updated and key movement is cancelled.
        Dim pct As PictureBox
        Dim cnt As Integer
        pct = CType(sender, System.Windows.Forms.PictureBox)
        Me.Activate()

        'クリック時設定（クリックされたシェイプの全画面表示）
        m_nActPictureIdx = PicturePageNameToIndex(pct.Name)
        m_nActPageIdx = m_nActPictureIdx + HScrollBar.Value
        For cnt = 0 To m_nShape.Length - 1
            m_nShape(cnt).Visible = False
        Next
        m_nShape(m_nActPictureIdx).Visible = True
        m_nLabelPage(m_nActPictureIdx).BringToFront()

        If m_nDrawProc IsNot Nothing Then
            '作図イメージ生成
            If m_nDrawProc.SyousaiDraw(m_nActPageIdx, DrawProc.MODE_TYPE.NORMAL, -1) Then
                Background.Image = m_nDrawProc.MainCanvas
            End If
        End If
        SetMainToolBarInfoPageChange()
        KeyMoveRelease()
    End Sub

    ''' <summary>
    ''' Maps the designer name of a thumbnail to its slot. Any name not listed falls through to slot
    ''' 0.
    ''' </summary>
    Private Function PicturePageNameToIndex(ByVal name As String) As Integer
        Dim iIdx As Integer = 0
        Select Case name
            Case "PicturePage1"
                iIdx = 0
            Case "PicturePage2"
                iIdx = 1
            Case "PicturePage3"
                iIdx = 2
            Case "PicturePage4"
                iIdx = 3
            Case "PicturePage5"
                iIdx = 4
            Case "PicturePage6"
                iIdx = 5
            Case "PicturePage7"
                iIdx = 6
        End Select
        Return iIdx
    End Function
#End Region

    'スクロールバーの値が変わった時の処理(ページ番号の再設定)
    Private Sub HScrollBar_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar.ValueChanged
        ' Every thumbnail is refilled from DrawProc's default indexer for the new first page. The
        ' frame follows the active page: for active page 5 and scroll value 3, slot 2 is framed.
        ' If the active page scrolls out of view, no frame shows and m_nActPictureIdx keeps its
        ' old slot.
        Dim cnt As Integer
        ' Mono raises ValueChanged while InitializeComponent sets Minimum, before Load made the slots.
        If m_nShape Is Nothing Then Return

        If m_nDrawProc IsNot Nothing Then
            '概要データ作図
            m_nDrawProc.GaiyouDraw(HScrollBar.Value)
        End If

        'ラベル表示
        For cnt = 0 To m_nShape.Length - 1
            m_nShape(cnt).Visible = False
        Next
        For cnt = 0 To m_nLabelPage.Length - 1
            m_nLabelPage(cnt).Text = "P." & (cnt + HScrollBar.Value).ToString()
            If m_nActPageIdx = cnt + HScrollBar.Value Then
                m_nActPictureIdx = cnt
                m_nShape(m_nActPictureIdx).Visible = True
                m_nLabelPage(m_nActPictureIdx).BringToFront()
            End If
            '作図イメージ生成
            If m_nDrawProc IsNot Nothing Then
                m_nPicturePage(cnt).Image = m_nDrawProc(cnt)
            End If
        Next
    End Sub

    '----------------------------------------------------------------------------
    '　機能：作図データ表示
    '　引数：nFileInc = ファイル情報
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub Draw(ByRef nFileInc As FileInc)
        ' An empty KanriTbl returns before anything changes, so the previous drawing, if any,
        ' stays on screen.
        m_nFileInc = nFileInc
        If nFileInc.KanriTbl.Count = 0 Then
            Return
        End If
        m_nActPictureIdx = 0
        m_nActPageIdx = DEF_COVERPAGE
        ' Setting the scroll value raises ValueChanged, which can still repaint the thumbnails
        ' from the old DrawProc before the new one is made below.
        HScrollBar.Value = DEF_COVERPAGE
        For cnt As Integer = DEF_COVERPAGE To m_nShape.Length - 1
            m_nShape(cnt).Visible = False
        Next
        m_nShape(m_nActPictureIdx).Visible = True
        m_nLabelPage(m_nActPictureIdx).BringToFront()

        '描画クラス生成
        m_nDrawProc = New DrawProc(m_nFileInc,
                                   New Size(BackgroundPanel.Width * m_nZoom, BackgroundPanel.Height * m_nZoom),
                                   New Size(m_nPicturePage(0).Width, m_nPicturePage(0).Height))
        m_nDrawProc.MainDraw()
        Background.Image = m_nDrawProc.MainCanvas
        For cnt As Integer = 0 To m_nPicturePage.Length - 1
            m_nPicturePage(cnt).Image = m_nDrawProc(cnt)
        Next
        SetMainToolBarInfoPageChange()
    End Sub


    '----------------------------------------------------------------------------
    '　機能：作図データ再表示
    '　引数：resize = リサイズ処理を行う場合true
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub ReDraw(ByVal resize As Boolean)
        Dim cnt As Integer
        ' Does nothing before Load or before Draw has created a DrawProc. Callers can therefore
        ' call it at any time, such as from OnIdle or a zoom change.
        If m_nPicturePage Is Nothing Or m_nShape Is Nothing Or Not (m_nDrawProc IsNot Nothing) Then
            Exit Sub
        End If
        ' Refresh wipes any feedback lines drawn straight to the screen by the mouse and key
        ' handlers before the new images arrive.
        Background.Refresh()

        ' A new DrawProc is needed when the panel size, zoom or file object changed. ReDraw(False)
        ' reuses the current one, with edits read from the same tables.
        If resize Then
            '描画クラス生成
            m_nDrawProc = New DrawProc(m_nFileInc,
                                       New Size(BackgroundPanel.Width * m_nZoom, BackgroundPanel.Height * m_nZoom),
                                       New Size(m_nPicturePage(0).Width, m_nPicturePage(0).Height))
            m_nDrawProc.MainDraw()
        End If

        '概要データ作図
        If m_nDrawProc.GaiyouDraw(HScrollBar.Value) Then
            For cnt = 0 To m_nPicturePage.Length - 1
                m_nPicturePage(cnt).Image = m_nDrawProc(cnt)
            Next
        End If

        'オブジェクト作図
        If m_nDrawProc.SyousaiDraw(m_nActPageIdx, m_nModeType, m_iSelectGroup) Then
            Background.Image = m_nDrawProc.MainCanvas
        End If
    End Sub

    '----------------------------------------------------------------------------
    '　機能：編集後再表示
    '　引数：nFileInc = ファイル情報
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub UndoRedoDraw(ByRef nFileInc As FileInc)
        ' The new FileInc may be a different object after undo or redo, so DrawProc is rebuilt
        ' around it rather than only repainted.
        m_nFileInc = nFileInc
        ReDraw(True)
    End Sub

    '---------------------------------------------------------------------------
    '　機能：マウス押下処理
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub Background_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Background.MouseDown
        '（画面上の）作図オブジェクトクリックチェック
        Dim gr As Graphics
        Dim pen As Pen
        Dim iX1 As Integer
        Dim iY1 As Integer
        Dim iX2 As Integer
        Dim iY2 As Integer

        ' Any click on the canvas ends keyboard move mode before a new target is chosen.
        Activate()
        KeyMoveRelease()

        If m_nDrawProc Is Nothing Then
            Exit Sub
        End If

        If e.Button <> MouseButtons.Left And e.Button <> MouseButtons.Right Then
            Exit Sub
        End If

        m_nMousePoint = e.Location
        m_lMoveBaseLineX = -1
        m_lMoveBaseLineY = -1
        ' Both edit modes handle right-click and their own hit testing, so they branch off before
        ' the normal-mode object and base-line logic.
        If m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
            PulloutEdit_MouseDown(sender, e)
            Exit Sub
        ElseIf m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
            DimensionEdit_MouseDown(sender, e)
            Exit Sub
        End If

        pen = New Pen(Color.Red)
        gr = Background.CreateGraphics
        ' An object hit takes priority. Base lines are tested only when the left button misses
        ' every object, first the vertical line and then the horizontal one.
        m_nMoveLayout = m_nDrawProc.IsLayoutInclude(e.Location)
        If m_nMoveLayout IsNot Nothing Then
            Background.Refresh()

            'オブジェクト枠描画
            gr.DrawRectangle(pen, m_nMoveLayout.GetRect())

            '原点座標枠描画
            pen.Dispose()
            pen = New Pen(Color.Lime)
            ' The origin cross uses ObjGentenX directly as a pixel X, while ObjGentenY goes
            ' through ConvY. The same pair of lines is repeated in MouseMove and KeyDown, so a
            ' change here must be mirrored there.
            gr.DrawLine(pen, CInt(m_nMoveLayout.ObjGentenX), CInt(m_nMoveLayout.GetY1()), CInt(m_nMoveLayout.ObjGentenX), CInt(m_nMoveLayout.GetY2()))
            gr.DrawLine(pen, CInt(m_nMoveLayout.GetX1()), CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)), CInt(m_nMoveLayout.GetX2()), CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)))
            ' The toolbar receives the picked object's name and point, which later lets the user
            ' read the coordinates before dragging.
            If MDIMain.IsInstance Then
                m_nMainToolBarInfo.nObjectName = m_nMoveLayout.Name
                m_nMainToolBarInfo.iObjPointX = m_nMoveLayout.pointX
                m_nMainToolBarInfo.iObjPointY = m_nMoveLayout.pointY
                MDIMain.MDIMainInstance.SetMainToolBarInfo(m_nMainToolBarInfo)
            End If

            If e.Button = MouseButtons.Left Then
                'ドラッグ操作カーソル設定
                Me.Cursor = Cursors.NoMove2D
                MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.MouseDown)
            ElseIf e.Button = MouseButtons.Right Then
                'ポップアップメニュー表示
                PopupMenuShow(e)
            End If
        ElseIf m_nDrawProc IsNot Nothing And e.Button = MouseButtons.Left Then
            'クリックした基準線取得
            m_lMoveBaseLineX = m_nDrawProc.IsBaseLineIncludeX(m_nActPageIdx, e.Location)
            If m_lMoveBaseLineX >= 0 Then
                Background.Refresh()

                pen.Dispose()
                pen = New Pen(Color.Red)
                iX1 = m_nDrawProc.SclChgX(m_lMoveBaseLineX)
                iX2 = iX1
                iY1 = 0
                ' A vertical base line is drawn over the full paper height converted to pixels,
                ' and a horizontal one over the full paper width.
                iY2 = m_nDrawProc.SclChgY(m_nFileInc.RecVol.PaperH)
                gr.DrawLine(pen, iX1, iY1, iX2, iY2)
            Else
                m_lMoveBaseLineY = m_nDrawProc.IsBaseLineIncludeY(m_nActPageIdx, e.Location)
                If m_lMoveBaseLineY >= 0 Then
                    Background.Refresh()

                    pen.Dispose()
                    pen = New Pen(Color.Red)
                    iX1 = 0
                    iX2 = iX1 + m_nDrawProc.SclChgX(m_nFileInc.RecVol.PaperB)
                    iY1 = m_nDrawProc.SclChgY(m_lMoveBaseLineY)
                    iY2 = iY1
                    gr.DrawLine(pen, iX1, iY1, iX2, iY2)
                End If
            End If
        End If
        ' The pen and the Graphics from CreateGraphics are disposed on every path that reaches the
        ' end, including when nothing was hit.
        pen.Dispose()
        gr.Dispose()
    End Sub

    '---------------------------------------------------------------------------
    '　機能：マウス移動処理
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub Background_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Background.MouseMove
        Dim gr As Graphics
        Dim pen As Pen
        Dim x1, y1 As Integer

        ' Only a left-button drag draws feedback. Plain hovering and right-button moves return at
        ' once.
        If e.Button <> MouseButtons.Left Then
            Return
        ElseIf m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
            PulloutEdit_MouseMove(sender, e)
            Exit Sub
        ElseIf m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
            DimensionEdit_MouseMove(sender, e)
            Exit Sub
        End If

        pen = New Pen(Color.Red)
        ' Offset from the press point in pixels. The status bar shows pointY minus the Y offset
        ' because screen Y grows downward while the object's Y is stored growing upward.
        x1 = e.X - m_nMousePoint.X
        y1 = e.Y - m_nMousePoint.Y
        gr = Background.CreateGraphics
        If m_nMoveLayout IsNot Nothing Then
            Background.Refresh()

            'オブジェクト枠描画
            Dim rect As Rectangle = m_nMoveLayout.GetRect()
            rect.X = rect.X + x1
            rect.Y = rect.Y + y1
            gr.DrawRectangle(pen, rect)

            '原点座標枠描画
            pen.Dispose()
            pen = New Pen(Color.Lime)
            gr.DrawLine(pen, CInt(m_nMoveLayout.ObjGentenX) + x1, CInt(m_nMoveLayout.GetY1()) + y1, CInt(m_nMoveLayout.ObjGentenX) + x1, CInt(m_nMoveLayout.GetY2()) + y1)
            gr.DrawLine(pen, CInt(m_nMoveLayout.GetX1()) + x1, CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)) + y1, CInt(m_nMoveLayout.GetX2()) + x1, CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)) + y1)

            'マウスカーソル位置情報をステータスバーに表示
            If MDIMain.IsInstance Then
                MDIMain.MDIMainInstance.SetStatusBarInfo(m_nMoveLayout.pointX + x1, m_nMoveLayout.pointY - y1)
            End If
            ' Dropping left, right or below the zoomed canvas is refused. Above the canvas (e.Y <
            ' 0) is allowed while the pointer stays below the thumbnails' top, for example down to
            ' e.Y = -109 when the panel top is 110 and the thumbnails' top is 0, so an object can
            ' be dropped onto a thumbnail.
            If e.X < 0 Or e.X > BackgroundPanel.Width * m_nZoom Or e.Y > BackgroundPanel.Height * m_nZoom Then
                '範囲外
                Me.Parent.Cursor = Cursors.No
                Me.Cursor = Cursors.No
            ElseIf e.Y < 0 Then
                'オフセット済み位置から図面最上部までにクリック座標があれば移動可能
                If (BackgroundPanel.Top - m_nPicturePage(0).Top) + e.Y > 0 Then
                    Me.Cursor = Cursors.Hand
                Else
                    '範囲外
                    Me.Parent.Cursor = Cursors.No
                    Me.Cursor = Cursors.No
                End If
            Else
                'ドラッグ操作カーソル設定
                Me.Cursor = Cursors.NoMove2D
            End If
        Else
            Dim ix1, iy1, ix2, iy2 As Integer
            ' For a base line, the lime line marks where it was and the red line shows where it
            ' will go, shifted only along the axis the line can move.
            If Not (m_nDrawProc Is Nothing) And (m_lMoveBaseLineX >= 0) Then
                Background.Refresh()

                pen.Dispose()
                pen = New Pen(Color.Lime)
                ix1 = m_nDrawProc.SclChgX(m_lMoveBaseLineX)
                ix2 = ix1
                iy1 = 0
                iy2 = m_nDrawProc.SclChgY(m_nFileInc.RecVol.PaperH)
                gr.DrawLine(pen, ix1, iy1, ix2, iy2)

                pen.Dispose()
                pen = New Pen(Color.Red)
                ix1 = ix1 + x1
                ix2 = ix1
                iy1 = 0
                iy2 = m_nDrawProc.SclChgY(m_nFileInc.RecVol.PaperH)
                gr.DrawLine(pen, ix1, iy1, ix2, iy2)
            ElseIf Not (m_nDrawProc Is Nothing) And (m_lMoveBaseLineY >= 0) Then
                Background.Refresh()

                pen.Dispose()
                pen = New Pen(Color.Lime)
                ix1 = 0
                ix2 = m_nDrawProc.SclChgX(m_nFileInc.RecVol.PaperB)
                iy1 = m_nDrawProc.SclChgY(m_lMoveBaseLineY)
                iy2 = iy1
                gr.DrawLine(pen, ix1, iy1, ix2, iy2)

                pen.Dispose()
                pen = New Pen(Color.Red)
                ix1 = 0
                ix2 = m_nDrawProc.SclChgX(m_nFileInc.RecVol.PaperB)
                iy1 = iy1 + y1
                iy2 = iy1
                gr.DrawLine(pen, ix1, iy1, ix2, iy2)
            End If
        End If
        pen.Dispose()
        gr.Dispose()
    End Sub

    '---------------------------------------------------------------------------
    '　機能：マウスアップ処理
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub Background_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Background.MouseUp
        Dim gm As Double
        Dim gy As Double
        Dim iPage As Integer
        Dim cnt As Integer

        If m_nDrawProc Is Nothing Then
            Exit Sub
        End If

        ' Non-left releases return before the state reset at the end, which is how a right-click
        ' keeps m_nMoveLayout for the popup menu.
        If e.Button <> MouseButtons.Left Then
            Exit Sub
        ElseIf m_nModeType = DrawProc.MODE_TYPE.PULLOUT_EDIT Then
            PulloutEdit_MouseUp(sender, e)
            Exit Sub
        ElseIf m_nModeType = DrawProc.MODE_TYPE.DIMENSION_EDIT Then
            DimensionEdit_MouseUp(sender, e)
            Exit Sub
        End If

        If m_nMoveLayout IsNot Nothing Then
            ' A drop outside the canvas commits nothing but still falls through to ReDraw and the
            ' toolbar refresh.
            If e.X < 0 Or e.X > BackgroundPanel.Width * m_nZoom Or e.Y > BackgroundPanel.Height * m_nZoom Then
                '範囲外
            ElseIf e.Y < 0 Then
                'オフセット済み位置から図面最上部までにクリック座標があれば移動可能
                If (BackgroundPanel.Top - m_nPicturePage(0).Top) + e.Y > 0 Then
                    'ページ番号取得
                    For cnt = 0 To m_nPicturePage.Length - 1
                        '画面オフセット込みX軸補正
                        If e.X >= m_nPicturePage(cnt).Left And e.X <= m_nPicturePage(cnt).Left + m_nPicturePage(cnt).Width Then
                            iPage = PicturePageNameToIndex(m_nPicturePage(cnt).Name)
                            If m_nActPageIdx <> iPage + HScrollBar.Value Then
                                m_nMoveLayout.PtrKanriTbl.PageNo = iPage + HScrollBar.Value
                                SavePoint()
                            End If
                        End If
                    Next
                End If
            Else
                'オブジェクト座標変換
                gm = m_nDrawProc.MovePixelToMM(e.X - m_nMousePoint.X)
                gy = m_nDrawProc.MovePixelToMM(e.Y - m_nMousePoint.Y)
                m_nMoveLayout.PtrLyJOUHOUTbl.GentenX = m_nMoveLayout.PtrLyJOUHOUTbl.GentenX + gm
                m_nMoveLayout.PtrLyJOUHOUTbl.GentenY = m_nMoveLayout.PtrLyJOUHOUTbl.GentenY - gy
                SavePoint()
            End If

            ReDraw(False)
            If MDIMain.IsInstance Then
                ' After the redraw, the release point is hit-tested again so the toolbar shows
                ' whatever object now lies under the pointer, or empty fields.
                m_nMoveLayout = m_nDrawProc.IsLayoutInclude(e.Location)
                If m_nMoveLayout Is Nothing Then
                    m_nMainToolBarInfo.nObjectName = ""
                    m_nMainToolBarInfo.iObjPointX = 0
                    m_nMainToolBarInfo.iObjPointY = 0
                Else
                    m_nMainToolBarInfo.nObjectName = m_nMoveLayout.Name
                    m_nMainToolBarInfo.iObjPointX = m_nMoveLayout.pointX
                    m_nMainToolBarInfo.iObjPointY = m_nMoveLayout.pointY
                End If
                MDIMain.MDIMainInstance.SetMainToolBarInfo(m_nMainToolBarInfo)
                MDIMain.MDIMainInstance.SetStatusBarMsgDefault()
            End If
        ElseIf m_nDrawProc IsNot Nothing And m_lMoveBaseLineX >= 0 Then
            '画面上の座標からmm座標へ変換する
            gm = DrawProc.CnvPixelToMM(e.X / m_nDrawProc.GetLySCL)

            '画面上の座標での移動基準線を更新
            m_nFileInc.lKijyunX(m_nActPageIdx) = CLng(gm - 5)

            '編集点再登録
            SavePoint()

            ReDraw(False)
        ElseIf m_nDrawProc IsNot Nothing And m_lMoveBaseLineY >= 0 Then
            '画面上の座標からmm座標へ変換する
            gy = DrawProc.CnvPixelToMM(e.Y / m_nDrawProc.GetLySCL)

            '画面上の座標での移動基準線を更新
            m_nFileInc.lKijyunY(m_nActPageIdx) = CLng(gy - 5)

            '編集点再登録
            SavePoint()

            ReDraw(False)
        End If

        ' Clearing the target and both base lines ends the gesture, so a later MouseMove without a
        ' new MouseDown draws nothing.
        m_nMoveLayout = Nothing
        m_lMoveBaseLineX = -1
        m_lMoveBaseLineY = -1
        Me.Cursor = Cursors.Default
        If Me.Parent IsNot Nothing Then Me.Parent.ResetCursor()
    End Sub


    ' キー移動中は矢印キーを入力キーにする（Mono の HScrollBar は矢印キーをフォーカス移動に使い、KeyDown に届かない）
    Private Sub HScrollBar_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles HScrollBar.PreviewKeyDown
        If m_bKeyMoveMode Then e.IsInputKey = True
    End Sub

    ''' <summary>
    ''' Active only in keyboard move mode entered from the popup menu, and acts on the m_nMoveLayout
    ''' kept from the right-click.
    ''' </summary>
    Private Sub LayoutForm_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If m_bKeyMoveMode = False Then Exit Sub
        'キー移動中はキー処理を行う
        Dim gr As Graphics
        Dim pen As Pen
        Dim x1 As Integer
        Dim y1 As Integer

        pen = New Pen(Color.Red)

        ' Escape discards the offset built up by arrow keys. Nothing is written to the file, and
        ' Refresh erases the preview.
        If e.KeyCode = Keys.Escape Then
            'キーモード解除
            KeyMoveRelease()
            Background.Refresh()
            pen.Dispose()
            Exit Sub
        ElseIf e.KeyCode = Keys.Enter Then
            'キー操作確定
            Dim gm As Double
            Dim gy As Double
            ' Same pixel-to-mm commit as a mouse drop, using the accumulated key offset instead of
            ' a pointer delta.
            gm = m_nDrawProc.MovePixelToMM(m_nKeyMove.X)
            gy = m_nDrawProc.MovePixelToMM(m_nKeyMove.Y)
            m_nMoveLayout.PtrLyJOUHOUTbl.GentenX = m_nMoveLayout.PtrLyJOUHOUTbl.GentenX + gm
            m_nMoveLayout.PtrLyJOUHOUTbl.GentenY = m_nMoveLayout.PtrLyJOUHOUTbl.GentenY - gy
            SavePoint()
            ReDraw(False)

            KeyMoveRelease()
        Else
            ' SuppressKeyPress stops the focused control from also acting on the key. Any key
            ' other than an arrow still repaints the preview with an unchanged offset.
            e.SuppressKeyPress = True

            ' The step is 5 unless the main window supplies one, times 10 with Shift, then scaled
            ' by GetLySCL into pixels. For example, step 5 with Shift at scale 1.5 moves 75
            ' pixels, and the result is rounded into the Integer Point.
            x1 = 5
            y1 = 5
            If MDIMain.IsInstance Then
                Dim Point As Point
                Point = MDIMain.MDIMainInstance.GetKeyMoveInval()
                x1 = Point.X
                y1 = Point.Y
            End If
            If e.Shift Then
                x1 = x1 * 10
                y1 = y1 * 10
            End If

            Select Case e.KeyCode
                Case Keys.Left : m_nKeyMove.X = m_nKeyMove.X - x1 * m_nDrawProc.GetLySCL()
                Case Keys.Right : m_nKeyMove.X = m_nKeyMove.X + x1 * m_nDrawProc.GetLySCL()
                Case Keys.Up : m_nKeyMove.Y = m_nKeyMove.Y - y1 * m_nDrawProc.GetLySCL()
                Case Keys.Down : m_nKeyMove.Y = m_nKeyMove.Y + y1 * m_nDrawProc.GetLySCL()
            End Select
            x1 = m_nKeyMove.X
            y1 = m_nKeyMove.Y

            gr = Background.CreateGraphics
            Background.Refresh()

            'オブジェクト枠描画
            Dim rect As Rectangle = m_nMoveLayout.GetRect()
            rect.X = rect.X + x1
            rect.Y = rect.Y + y1
            gr.DrawRectangle(pen, rect)

            '原点座標枠描画
            pen.Dispose()
            pen = New Pen(Color.Lime)
            gr.DrawLine(pen, CInt(m_nMoveLayout.ObjGentenX) + x1, CInt(m_nMoveLayout.GetY1()) + y1, CInt(m_nMoveLayout.ObjGentenX) + x1, CInt(m_nMoveLayout.GetY2()) + y1)
            gr.DrawLine(pen, CInt(m_nMoveLayout.GetX1()) + x1, CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)) + y1, CInt(m_nMoveLayout.GetX2()) + x1, CInt(m_nDrawProc.ConvY(m_nMoveLayout.ObjGentenY)) + y1)

            'マウスカーソル位置情報をステータスバーに表示
            If MDIMain.IsInstance Then
                MDIMain.MDIMainInstance.SetStatusBarInfo(m_nMoveLayout.pointX + x1, m_nMoveLayout.pointY - y1)
            End If
            gr.Dispose()
        End If
        pen.Dispose()
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウス押下処理（集計枠属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PulloutEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' In pullout edit, a right-click on an object opens the popup, which has the move items
        ' disabled. A left-click grabs a segment or, failing that, toggles the selected group.
        Dim iIndex As Integer   'class index

        m_nMoveLayout = m_nDrawProc.IsLayoutInclude(e.Location)
        If m_nMoveLayout IsNot Nothing Then
            If e.Button = MouseButtons.Right Then
                PopupMenuShow(e)
                Exit Sub
            End If

            m_nSelectMove = m_nDrawProc.IsRectInclude(e.Location)
            ' Clicking the group that is already selected sets m_iSelectGroup back to -1 without a
            ' ReDraw. Choosing a different group selects it and redraws at once so it shows
            ' highlighted.
            If m_nSelectMove Is Nothing Then
                '移動対象枠検索
                iIndex = m_nDrawProc.IsPulloutInclude(m_nMoveLayout, e.Location)
                If m_iSelectGroup <> iIndex Then
                    'グループ枠更新
                    m_iSelectGroup = iIndex
                    ReDraw(False)
                Else
                    m_iSelectGroup = -1
                End If
            Else
                Dim gr As Graphics = Background.CreateGraphics
                Dim pen As Pen = New Pen(Color.Lime)

                '隣オブジェクト枠描画
                Background.Refresh()
                gr.DrawLine(pen, CSng(m_nSelectMove.xs), CSng(m_nSelectMove.ys), CSng(m_nSelectMove.xe), CSng(m_nSelectMove.ye))

                ' When DrawParam is 2001, the cursor shows a vertical split for a vertical segment
                ' (xs = xe) and a horizontal split otherwise. Other segments also show the
                ' neighbour returned by PulloutNextObject.
                If m_nSelectMove.PtrPrmDrwTbl.DrawParam = 2001 Then
                    Cursor = IIf(m_nSelectMove.xs = m_nSelectMove.xe, Cursors.VSplit, Cursors.HSplit)
                Else
                    Dim top As DrawProc.SelectMoveInfo = m_nDrawProc.PulloutNextObject(m_nSelectMove)
                    If top IsNot Nothing Then
                        gr.DrawLine(pen, CSng(top.xs), CSng(top.ys), CSng(top.xe), CSng(top.ye))
                    End If
                    Cursor = Cursors.NoMove2D
                End If
                pen.Dispose()
                gr.Dispose()
            End If

            If m_iSelectGroup <> -1 Then
                MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.PulloutEditMouseDown)
            End If
        End If
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウス移動時作図処理（集計枠属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PulloutEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim iX As Integer
        Dim iY As Integer
        Dim gr As Graphics
        Dim pen As Pen

        ' Nothing is drawn unless MouseDown grabbed both an object and a segment. The three
        ' DrawParam values below each preview the move differently, and any other value shows only
        ' the original lime line.
        If m_nMoveLayout Is Nothing Or m_nSelectMove Is Nothing Then
            Return
        End If

        pen = New Pen(Color.Red)
        iX = e.X - m_nMousePoint.X
        iY = e.Y - m_nMousePoint.Y
        gr = Background.CreateGraphics

        '移動枠描画
        Background.Refresh()
        pen.Dispose()
        pen = New Pen(Color.Lime)
        gr.DrawLine(pen, CSng(m_nSelectMove.xs), CSng(m_nSelectMove.ys), CSng(m_nSelectMove.xe), CSng(m_nSelectMove.ye))

        ' For 1100, the whole segment moves by the offset, and a connector is drawn from its moved
        ' end to the end of the next segment.
        If m_nSelectMove.PtrPrmDrwTbl.DrawParam = 1100 Then
            'Top 枠描画
            Dim top As DrawProc.SelectMoveInfo = m_nDrawProc.PulloutNextObject(m_nSelectMove)
            If top IsNot Nothing Then
                gr.DrawLine(pen, CSng(top.xs), CSng(top.ys), CSng(top.xe), CSng(top.ye))
            End If

            '移動枠描画
            pen.Dispose()
            pen = New Pen(Color.Red)
            gr.DrawLine(pen, CSng(m_nSelectMove.xs + iX), CSng(m_nSelectMove.ys + iY), CSng(m_nSelectMove.xe + iX), CSng(m_nSelectMove.ye + iY))

            '移動枠延長枠描画
            If top IsNot Nothing Then
                gr.DrawLine(pen, CSng(m_nSelectMove.xe + iX), CSng(m_nSelectMove.ye + iY), CSng(top.xe), CSng(top.ye))
            End If
        ElseIf m_nSelectMove.PtrPrmDrwTbl.DrawParam = 2000 Then
            'Top 枠描画
            Dim top As DrawProc.SelectMoveInfo = m_nDrawProc.PulloutPrevObject(m_nSelectMove)
            If top IsNot Nothing Then
                gr.DrawLine(pen, CSng(top.xs), CSng(top.ys), CSng(top.xe), CSng(top.ye))
            End If

            '移動枠描画
            pen.Dispose()
            pen = New Pen(Color.Red)
            gr.DrawLine(pen, CSng(m_nSelectMove.xs + iX), CSng(m_nSelectMove.ys + iY), CSng(m_nSelectMove.xe), CSng(m_nSelectMove.ye))

            '移動枠延長枠描画
            If top IsNot Nothing Then
                gr.DrawLine(pen, CSng(top.xs), CSng(top.ys), CSng(m_nSelectMove.xs + iX), CSng(m_nSelectMove.ys + iY))
            End If

        ElseIf m_nSelectMove.PtrPrmDrwTbl.DrawParam = 2001 Then
            '移動枠描画
            pen.Dispose()
            pen = New Pen(Color.Red)
            If m_nSelectMove.xs = m_nSelectMove.xe Then
                gr.DrawLine(pen, CInt(m_nSelectMove.xs + iX), CInt(m_nMoveLayout.GetY1()), CInt(m_nSelectMove.xe + iX), CInt(m_nMoveLayout.GetY2()))
            Else
                gr.DrawLine(pen, CInt(m_nMoveLayout.GetX1()), CInt(m_nSelectMove.ys + iY), CInt(m_nMoveLayout.GetX2()), CInt(m_nSelectMove.ye + iY))
            End If
        End If
        pen.Dispose()
        gr.Dispose()

        'マウスカーソル位置情報をステータスバーに表示
        MDIMain.MDIMainInstance.SetStatusBarInfo(m_nMoveLayout.pointX + iX, m_nMoveLayout.pointY - iY)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウスアップ処理（集計枠属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PulloutEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim iX As Integer
        Dim iY As Integer

        If m_nMoveLayout Is Nothing Or m_nSelectMove Is Nothing Then
            Exit Sub
        End If

        ' The change commits only if the release is inside the zoomed canvas on all four sides;
        ' otherwise ReDraw simply restores the picture. PulloutMove takes raw pixel offsets, and
        ' YuukouSet runs before SavePoint.
        If e.X < 0 Or e.X > BackgroundPanel.Width * m_nZoom Or e.Y < 0 Or e.Y > BackgroundPanel.Height * m_nZoom Then
        Else
            iX = e.X - m_nMousePoint.X
            iY = e.Y - m_nMousePoint.Y
            m_nDrawProc.PulloutMove(m_nSelectMove, iX, iY)

            m_nDrawProc.YuukouSet()
            SavePoint()
        End If
        ReDraw(False)
        MDIMain.MDIMainInstance.SetStatusBarMsgDefault()

        ' The state is cleared on every path, including an outside release. m_iSelectGroup is
        ' kept, so the group stays selected for the next edit.
        m_nMoveLayout = Nothing
        m_nSelectMove = Nothing
        m_lMoveBaseLineX = -1
        m_lMoveBaseLineY = -1
        Me.Cursor = Cursors.Default
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウス押下処理（寸法線属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub DimensionEdit_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Mirrors PulloutEdit_MouseDown for dimension lines. The cursor is a horizontal split when
        ' IsMoveVert is True, otherwise a vertical one.
        Dim iIndex As Integer

        m_nMoveLayout = m_nDrawProc.IsLayoutInclude(e.Location)
        If m_nMoveLayout IsNot Nothing Then
            If e.Button = MouseButtons.Right Then
                PopupMenuShow(e)
                Exit Sub
            End If

            m_nSelectMove = m_nDrawProc.IsRectInclude(e.Location)
            If m_nSelectMove Is Nothing Then
                '移動対象枠検索
                iIndex = m_nDrawProc.IsDimensionInclude(m_nMoveLayout, e.Location)
                If m_iSelectGroup <> iIndex Then
                    'グループ枠更新
                    m_iSelectGroup = iIndex
                    ReDraw(False)
                Else
                    m_iSelectGroup = -1
                End If
            Else
                Dim gr As Graphics = Background.CreateGraphics
                Dim pen As Pen = New Pen(Color.Lime)

                Background.Refresh()

                'オブジェクト枠描画
                gr.DrawLine(pen, CSng(m_nSelectMove.xs), CSng(m_nSelectMove.ys), CSng(m_nSelectMove.xe), CSng(m_nSelectMove.ye))

                Cursor = IIf(m_nSelectMove.IsMoveVert(), Cursors.HSplit, Cursors.VSplit)
                pen.Dispose()
                gr.Dispose()
            End If

            If m_iSelectGroup <> -1 Then
                MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.DimensionEditMouseDown)
            End If
        End If
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウス移動処理（寸法線属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub DimensionEdit_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim pen As Pen
        Dim gr As Graphics
        Dim iX As Integer
        Dim iY As Integer
        Dim iTmp As Integer

        If m_nMoveLayout Is Nothing Or m_nSelectMove Is Nothing Then
            Exit Sub
        End If

        pen = New Pen(Color.Red)
        iX = e.X - m_nMousePoint.X
        iY = e.Y - m_nMousePoint.Y
        gr = Background.CreateGraphics
        Background.Refresh()

        '元オブジェクトの枠描画
        pen.Dispose()
        pen = New Pen(Color.Lime)
        gr.DrawLine(pen, CSng(m_nSelectMove.xs), CSng(m_nSelectMove.ys), CSng(m_nSelectMove.xe), CSng(m_nSelectMove.ye))

        pen.Dispose()
        pen = New Pen(Color.Red)
        ' The preview keeps the segment's direction and moves it across itself. With no vertical
        ' move, (iX, -iX*dx/dy) is the shift, which is perpendicular to (dx, dy). Example: segment
        ' (100,100) to (130,140) with iX = 20 gives iTmp = Round(20/40*30) = 15, so the start
        ' moves to (120,85).
        Dim xs, xe, ys, ye As Integer
        xs = m_nSelectMove.xs
        xe = m_nSelectMove.xe
        ys = m_nSelectMove.ys
        ye = m_nSelectMove.ye
        ' With a vertical move the roles swap: the Y offset is taken from the pointer, and X
        ' shifts by -iY*dy/dx so the shift stays perpendicular.
        If Not m_nSelectMove.IsMoveVert() Then
            iTmp = Round(iX / (ye - ys) * (xe - xs))
            xs = xs + iX
            xe = xe + iX
            ys = m_nSelectMove.ys - iTmp
            ye = m_nSelectMove.ye - iTmp
        Else
            iTmp = Round(iY / (xe - xs) * (ye - ys))
            xs = m_nSelectMove.xs - iTmp
            xe = m_nSelectMove.xe - iTmp
            ys = ys + iY
            ye = ye + iY
        End If
        'オブジェクト枠描画
        gr.DrawLine(pen, CSng(xs), CSng(ys), CSng(xe), CSng(ye))
        pen.Dispose()
        gr.Dispose()

        'マウスカーソル位置情報をステータスバーに表示
        MDIMain.MDIMainInstance.SetStatusBarInfo(m_nMoveLayout.pointX + iX, m_nMoveLayout.pointY - iY)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：マウスアップ処理（寸法線属性変更モード）
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub DimensionEdit_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim iX As Integer
        Dim iY As Integer
        Dim iTmp As Integer

        If m_nMoveLayout Is Nothing Or m_nSelectMove Is Nothing Then
            Exit Sub
        End If

        If e.X < 0 Or e.X > BackgroundPanel.Width * m_nZoom Or e.Y < 0 Or e.Y > BackgroundPanel.Height * m_nZoom Then
        Else
            iX = e.X - m_nMousePoint.X
            iY = e.Y - m_nMousePoint.Y
            ' Here xs, xe, ys and ye become the offset alone, the same for both ends. In the
            ' earlier example that is (20, -15).
            Dim xs, xe, ys, ye As Integer
            Dim prm1, prm2, prm3, prm4 As Double
            xs = m_nSelectMove.xs
            xe = m_nSelectMove.xe
            ys = m_nSelectMove.ys
            ye = m_nSelectMove.ye
            If Not m_nSelectMove.IsMoveVert() Then
                iTmp = Round(iX / (ye - ys) * (xe - xs))
                xs = iX
                xe = iX
                ys = -iTmp
                ye = -iTmp
            Else
                iTmp = Round(iY / (xe - xs) * (ye - ys))
                xs = -iTmp
                xe = -iTmp
                ys = iY
                ye = iY
            End If
            ' The old Prm1 to Prm4 are saved before each gets the offset in mm, with the Y values
            ' subtracted for the inverted axis. DimensionMove then receives the old values
            ' alongside the updated entry.
            prm1 = m_nSelectMove.PtrPrmDrwTbl.Prm1
            prm2 = m_nSelectMove.PtrPrmDrwTbl.Prm2
            prm3 = m_nSelectMove.PtrPrmDrwTbl.Prm3
            prm4 = m_nSelectMove.PtrPrmDrwTbl.Prm4
            m_nSelectMove.PtrPrmDrwTbl.Prm1 += m_nDrawProc.MovePixelToMM(xs)
            m_nSelectMove.PtrPrmDrwTbl.Prm2 -= m_nDrawProc.MovePixelToMM(ys)
            m_nSelectMove.PtrPrmDrwTbl.Prm3 += m_nDrawProc.MovePixelToMM(xe)
            m_nSelectMove.PtrPrmDrwTbl.Prm4 -= m_nDrawProc.MovePixelToMM(ye)

            m_nDrawProc.DimensionMove(m_nSelectMove, prm1, prm2, prm3, prm4)

            m_nDrawProc.YuukouSet()
            SavePoint()
        End If
        ReDraw(False)
        MDIMain.MDIMainInstance.SetStatusBarMsgDefault()

        m_nMoveLayout = Nothing
        m_nSelectMove = Nothing
        m_lMoveBaseLineX = -1
        m_lMoveBaseLineY = -1
        Me.Cursor = Cursors.Default
    End Sub

    '----------------------------------------------------------------------------
    '　機能：ダブルクリック処理（寸法線属性変更モード）：寸法値の文字列入力
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub Background_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Background.MouseDoubleClick
        ' Works only in dimension edit with the left button. The three hit tests are chained, so
        ' GetDimensionText gets the group under the pointer on the object under the pointer.
        If m_nDrawProc Is Nothing Or m_nModeType <> DrawProc.MODE_TYPE.DIMENSION_EDIT Or e.Button <> MouseButtons.Left Then
            Exit Sub
        End If
        Dim nText As FileInc.T_PrmDrwTbl3 = m_nDrawProc.GetDimensionText(m_nDrawProc.IsDimensionInclude(m_nDrawProc.IsLayoutInclude(e.Location), e.Location))
        ' The double-click's second press may have taken a line for a drag; it must not commit.
        m_nSelectMove = Nothing
        If nText Is Nothing Then
            Exit Sub
        End If
        ' The dialog receives the current text twice, as its original and as the editable value.
        ' Only OK writes the text back and records a save point; ReDraw runs either way, and Using
        ' disposes the dialog.
        Using dlg As New DimensionEdit()
            dlg.m_szOriginal = nText.MojiRETU
            dlg.txValue.Text = nText.MojiRETU
            If dlg.ShowDialog(Me) = DialogResult.OK Then
                nText.MojiRETU = dlg.txValue.Text
                m_nDrawProc.YuukouSet()
                SavePoint()
            End If
        End Using
        ReDraw(False)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：キー操作解除
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub KeyMoveRelease()
        ' Zeroing the offset means each new key move starts from the object's current position.
        m_bKeyMoveMode = False
        m_nKeyMove.X = 0
        m_nKeyMove.Y = 0
        MDIMain.MDIMainInstance.SetStatusBarMsgDefault()
    End Sub

    '----------------------------------------------------------------------------
    '　機能：編集点再登録処理
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub SavePoint()
        ' Does nothing when no main window instance exists; otherwise the main window records the
        ' state through its own SavePoint.
        If MDIMain.IsInstance Then
            MDIMain.MDIMainInstance.SavePoint()
        End If
    End Sub

    Private Sub LayoutForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        If MDIMain.IsInstance Then
            MDIMain.MDIMainInstance.SetActiveFrom(Me)
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing before Draw or after NewLayout, and callers outside the form must allow for
    ''' that.
    ''' </summary>
    Public Function GetDrawProc() As DrawProc
        GetDrawProc = m_nDrawProc
    End Function

    ''' <summary>
    ''' A page change clears the toolbar's object fields because no object is picked on the new
    ''' page. The object count keeps its previous value when there is no DrawProc.
    ''' </summary>
    Private Sub SetMainToolBarInfoPageChange()
        If MDIMain.IsInstance Then
            m_nMainToolBarInfo.iPage = m_nActPageIdx
            If Not m_nDrawProc Is Nothing Then
                m_nMainToolBarInfo.iObjNum = m_nDrawProc.GetObjectCount(m_nActPageIdx)
            End If
            m_nMainToolBarInfo.nObjectName = ""
            m_nMainToolBarInfo.iObjPointX = 0
            m_nMainToolBarInfo.iObjPointY = 0
            MDIMain.MDIMainInstance.SetMainToolBarInfo(m_nMainToolBarInfo)
        End If
    End Sub

    ''' <summary>
    ''' Uses the object kept from the right-click MouseDown. Refresh first removes the red and lime
    ''' feedback from the canvas.
    ''' </summary>
    Private Sub MenuItemObjectPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemObjectPreview.Click
        Background.Refresh()
        If Not m_nMoveLayout Is Nothing Then
            Dim previewDlg As New PrtPreview()
            previewDlg.SetObjectDrawProc(m_nDrawProc, m_nMoveLayout.PtrLyJOUHOUTbl.ObjName)
            previewDlg.ShowDialog()
            previewDlg.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Only turns the mode on. The offset is already zero because the right-click MouseDown called
    ''' KeyMoveRelease.
    ''' </summary>
    Private Sub MenuItemKeyMove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemKeyMove.Click
        If m_nMoveLayout IsNot Nothing Then
            MDIMain.MDIMainInstance.SetStatusBarMsg(My.Resources.KeyMove)
            m_bKeyMoveMode = True
        End If
    End Sub

    Private Sub MenuItemMoveHorizon_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMoveHorizon.Click
        Background.Refresh()
        If m_nMoveLayout IsNot Nothing Then
            MoveHorizon(m_nMoveLayout)
        End If
    End Sub

    Private Sub MenuItemMoveVertical_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMoveVertical.Click
        Background.Refresh()
        If m_nMoveLayout IsNot Nothing Then
            MoveVertical(m_nMoveLayout)
        End If
    End Sub

    Private Sub MenuItemMoveCross_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMoveCross.Click
        Background.Refresh()
        If m_nMoveLayout IsNot Nothing Then
            MoveCross(m_nMoveLayout)
        End If
    End Sub

    Public Function IsDraw() As Boolean
        If m_nDrawProc Is Nothing Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Same as IsDraw but also shows a critical message box when nothing has been drawn, for
    ''' commands that need a drawing.
    ''' </summary>
    Public Function IsDrawMsg() As Boolean
        If m_nDrawProc Is Nothing Then
            MsgBox("作図データが見つかりません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Does nothing but warn when the global conversion DLL is absent. Otherwise the user picks one
    ''' of the types it reports, and the current file is converted only if the dialog returns OK.
    ''' </summary>
    Public Sub FileConvert()
        Dim fileConvDlg As FileConvert
        Dim TypeList As List(Of DrmInterface.ConvertType) = New List(Of DrmInterface.ConvertType)
        If g_nFileConvDll Is Nothing Then
            MsgBox("ファイル変換DLLがインストールされていません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Exit Sub
        End If
        g_nFileConvDll.GetConvertTypeList(TypeList)

        fileConvDlg = New FileConvert(TypeList)
        If fileConvDlg.ShowDialog() = DialogResult.OK Then
            g_nFileConvDll.FileConvert(m_nFileInc, fileConvDlg.m_iSelectType)
        End If
    End Sub

    ''' <summary>
    ''' Round-trips the global g_nHaikinFileInc, not m_nFileInc, through a temp file with the
    ''' external program, and waits for it while blocking this window. On exit code 0 the file is
    ''' reloaded and becomes this form's drawing.
    ''' </summary>
    Public Sub TekkinEdit()
        If File.Exists(g_nTekkinExe) = False Then
            MsgBox("鉄筋重量表プログラムが見つかりません。", MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            Exit Sub
        End If

        Dim filepath As String = Nothing
        Try
            'ファイル書き込み
            filepath = Path.GetTempFileName()
            If FileInc.FileSave(filepath, g_nHaikinFileInc) = False Then
                MsgBox(String.Format("一時ファイルの保存に失敗しました。[{0}]", filepath), MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
                File.Delete(filepath)
                Exit Sub
            End If

            MDIMain.Cursor = Cursors.WaitCursor

            ' The path is wrapped in quotes so a temp path containing spaces reaches the program
            ' as one argument.
            Dim tekkinProc As Process = Process.Start(g_nTekkinExe, """" & filepath & """")
            tekkinProc.WaitForExit()

            MDIMain.Cursor = Cursors.Default

            If tekkinProc.ExitCode = 0 Then
                If FileInc.FileLoad(filepath, g_nHaikinFileInc) = True Then
                    m_nFileInc = g_nHaikinFileInc
                    ReDraw(True)
                Else
                    MsgBox(String.Format("一時ファイルの読込に失敗しました。[{0}]", filepath), MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
                End If
            End If

            ' The temp file is deleted after success, a non-zero exit code or a failed reload, and
            ' also in the Catch block when an exception occurs.
            File.Delete(filepath)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, My.Resources.MsgBoxTitle)
            If filepath IsNot Nothing Then File.Delete(filepath)
        End Try
    End Sub

    '----------------------------------------------------------------------------
    '　機能：水平基準線をオブジェクト座標へ移動する
    '　引数：info = オブジェクト情報
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub MoveHorizon(ByRef info As DrawProc.LayoutInfo)
        ' Assigns the active page's horizontal base line to the object's origin Y, so the object
        ' moves while the base line stays put.
        info.PtrLyJOUHOUTbl.GentenY = m_nDrawProc.GetBaseLineY(m_nActPageIdx)
        SavePoint()
        ReDraw(False)
    End Sub
    '----------------------------------------------------------------------------
    '　機能：垂直基準線をオブジェクト座標へ移動する処理
    '　引数：info = オブジェクト情報
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub MoveVertical(ByRef info As DrawProc.LayoutInfo)
        ' Assigns the active page's vertical base line to the object's origin X, leaving Y
        ' unchanged.
        info.PtrLyJOUHOUTbl.GentenX = m_nDrawProc.GetBaseLineX(m_nActPageIdx)
        SavePoint()
        ReDraw(False)
    End Sub
    '----------------------------------------------------------------------------
    '　機能：基準線交点をオブジェクト座標へ移動する
    '　引数：info = オブジェクト情報
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub MoveCross(ByRef info As DrawProc.LayoutInfo)
        ' Sets both coordinates, placing the object's origin on the crossing of the two base lines
        ' of the active page.
        info.PtrLyJOUHOUTbl.GentenX = m_nDrawProc.GetBaseLineX(m_nActPageIdx)
        info.PtrLyJOUHOUTbl.GentenY = m_nDrawProc.GetBaseLineY(m_nActPageIdx)
        SavePoint()
        ReDraw(False)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：ズームインする
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub ZoomIn()
        ' Steps by 0.1 and clamps at 2.0, so 1.95 becomes 2. ReDraw(True) is needed because zoom
        ' changes the canvas size DrawProc is built with.
        m_nZoom += 0.1
        If m_nZoom >= 2.0 Then
            m_nZoom = CType(2, Single)
        End If
        ReDraw(True)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：ズームアウトする
    '　引数：
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub ZoomOut()
        ' Steps down by 0.1 with a floor of 0.5, then rebuilds the canvas at the new size.
        m_nZoom -= 0.1
        If m_nZoom <= 0.5 Then
            m_nZoom = CType(0.5, Single)
        End If
        ReDraw(True)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：編集モード切替
    '　引数：なし
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Public Sub ChangeMode()
        ' Called after m_nModeType is changed from outside, so SyousaiDraw repaints using the new
        ' mode.
        ReDraw(False)
    End Sub

    '----------------------------------------------------------------------------
    '　機能：ポップアップメニュー表示
    '　引数：なし
    '　戻値：なし
    '　備考：
    '----------------------------------------------------------------------------
    Private Sub PopupMenuShow(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' Move and key-move items are enabled only in NORMAL mode. Preview stays enabled in every
        ' mode, and the menu opens at the pointer over the canvas.
        Dim isEditMode As Boolean = (m_nModeType = DrawProc.MODE_TYPE.NORMAL)
        MenuItemKeyMove.Enabled = isEditMode
        MenuItemMoveHorizon.Enabled = isEditMode
        MenuItemMoveVertical.Enabled = isEditMode
        MenuItemMoveCross.Enabled = isEditMode
        PopupMenu.Show(Background, e.X, e.Y)
    End Sub

End Class
