''' <summary>
''' A print-preview form that draws pages through a DrawProc object into PreviewCtrl and sends them
''' to the printer. The caller must call SetDrawProc (36 numbered pages) or SetObjectDrawProc (one
''' object on one page) before the form loads, because Load and the navigation code read the page
''' count set there. Load builds the PrintDocument, hooks PrintPage to it and reads the page setup
''' into m_nPrintInfo. Each preview or print run raises PrintPage once per page, and PrintPage steps
''' m_iCurPageNum from 1 up to the last page. InvalidatePreview and btPrint_Click save the shown
''' page in m_iCurPageNumBack before a run, and PrintPage puts it back when the run ends.
''' </summary>
Public Class PrtPreview
    '--------------------------------------------------------------
    ' メンバー変数
    '--------------------------------------------------------------
    Private m_iCurPageNum As Int32                  ' 現在ページ番号
    Private m_iMaxPageNum As Int32                  ' 最大ページ数
    Private m_iZoom As Int32                        ' ズーム倍率
    ''' <summary>
    ''' -1 means no page is saved. Any other value is the shown page, which PrintPage restores at
    ''' the end of the next run.
    ''' </summary>
    Private m_iCurPageNumBack As Int32              ' 現在ページ番号(バックアップ)
    Private m_nDrawProc As DrawProc                 ' 描画プロック
    ''' <summary>
    ''' Created in Load and passed to every draw call. It holds the document, the page width and
    ''' height in the page's orientation, and the frame flag.
    ''' </summary>
    Private m_nPrintInfo As DrawProc.PrintSetting   ' 印刷情報
    ''' <summary>
    ''' True makes PrintPage call ObjectPrintDraw for m_iObjectNo instead of drawing numbered pages.
    ''' </summary>
    Private m_bObjectDraw As Boolean                ' オブジェクト印刷フラグ
    Private m_iObjectNo As Integer                  ' オブジェクト番号

    ''' <summary>
    ''' Pages produced so far in the current run. Zero marks the first page, and that is when a
    ''' SomePages run jumps to FromPage.
    ''' </summary>
    Private m_iPrintCnt As Int32

    '--------------------------------------------------------------
    ' summary
    ' 描画プロック設定
    ' @var proc 描画プロック
    '--------------------------------------------------------------
    Public Sub SetDrawProc(ByRef proc As DrawProc)
        m_nDrawProc = proc
        ' The page count is fixed here. Next-page navigation, the page box and PrintPage all stop
        ' at it.
        m_iMaxPageNum = 36
        m_bObjectDraw = False
        m_iObjectNo = -1
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' オブジェクト描画プロック設定
    ' @var proc 描画プロック
    ' @var objNo オブジェクト番号
    '--------------------------------------------------------------
    Public Sub SetObjectDrawProc(ByRef proc As DrawProc, ByVal objNo As Integer)
        m_nDrawProc = proc
        ' With only one page, btNext and the page box stay at 1, and btPrint_Click offers no page
        ' range.
        m_iMaxPageNum = 1
        m_bObjectDraw = True
        m_iObjectNo = objNo
    End Sub

    '--------------------------------------------------------------
    ' フォームロード
    '--------------------------------------------------------------
    Private Sub PrtPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim print_doc As System.Drawing.Printing.PrintDocument
        print_doc = New Printing.PrintDocument()

        ' A new PrintSetting is made on each load, so nothing from an earlier showing of the form
        ' is kept.
        m_nPrintInfo = New DrawProc.PrintSetting
        m_iCurPageNum = 1
        ' With no saved page, the first preview run ends with the counter back at page 1.
        m_iCurPageNumBack = -1
        m_iPrintCnt = 0
        m_iZoom = 100
        txPage.Text = m_iCurPageNum
        cbZoom.Text = m_iZoom
        cbPageWaku.Text = "有"

        AddHandler cbZoom.SelectedIndexChanged, AddressOf cbZoom_Event
        AddHandler cbPageWaku.SelectedIndexChanged, AddressOf cbPageWaku_Event

        AddHandler print_doc.PrintPage, New Printing.PrintPageEventHandler(AddressOf PrintPage)
        PreviewCtrl.Document = print_doc

        ' Landscape is set before SetPrintInfo reads the settings below, so the width and height
        ' stored there come out swapped.
        PreviewCtrl.Document.DefaultPageSettings.Landscape = True

        ' The percentage becomes a scale factor: 100 gives 1.0.
        PreviewCtrl.Zoom = m_iZoom / 100.0
        ' StartPage is zero-based, so page 1 maps to 0.
        PreviewCtrl.StartPage = m_iCurPageNum - 1

        txPrinterName.Text = print_doc.PrinterSettings.PrinterName

        laPageMax.Text = "/" & m_iMaxPageNum

        ' The dialog is never shown. Giving it the document just lets SetPrintInfo read the
        ' document's current page settings.
        Dim dlg As PageSetupDialog
        dlg = New PageSetupDialog
        dlg.Document = PreviewCtrl.Document
        SetPrintInfo(dlg)
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' 1ページ印刷
    '--------------------------------------------------------------
    Private Sub PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim h As Integer
        Dim w As Integer

        ' Without a DrawProc nothing is drawn, but the page counting below still runs so the run
        ' can end.
        If (m_nDrawProc Is Nothing = False) Then
            If m_bObjectDraw = False Then
                ' For a range such as 5 to 7, the first page of the run moves the counter to 5.
                ' The end test below then stops after 7.
                If e.PageSettings.PrinterSettings.PrintRange = Printing.PrintRange.SomePages Then
                    If m_iPrintCnt = 0 Then
                        m_iCurPageNum = e.PageSettings.PrinterSettings.FromPage
                    End If
                End If
                m_nDrawProc.PrintDraw(e.Graphics, m_iCurPageNum, m_nPrintInfo, w, h)
            Else
                m_nDrawProc.ObjectPrintDraw(e.Graphics, m_iObjectNo, m_nPrintInfo, w, h)
            End If
        End If

        ' The size fields are filled from w and h as they stand after drawing page 1.
        If m_iCurPageNum = 1 Then
            txPrintW.Text = w
            txPrintH.Text = h
        End If

        ' A run ends at the last page, or at ToPage when a range was chosen. With 36 pages, page
        ' 36 ends a full run. In object mode, page 1 already ends it.
        If (m_iCurPageNum >= m_iMaxPageNum) OrElse _
            ((e.PageSettings.PrinterSettings.PrintRange = Printing.PrintRange.SomePages) AndAlso (e.PageSettings.PrinterSettings.ToPage <= m_iCurPageNum)) Then

            ' A saved page means the run came from InvalidatePreview or printing. The counter and
            ' the preview start page go back to the page that was shown.
            If m_iCurPageNumBack < 0 Then
                m_iCurPageNum = 1
            Else
                m_iCurPageNum = m_iCurPageNumBack
                PreviewCtrl.StartPage = m_iCurPageNum - 1
            End If
            m_iCurPageNumBack = -1

            e.HasMorePages = False
            m_iPrintCnt = 0
        Else
            ' The next PrintPage call draws the following page.
            m_iCurPageNum = m_iCurPageNum + 1
            m_iPrintCnt = m_iPrintCnt + 1
            e.HasMorePages = True
        End If
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 前ページボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btPrev_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btPrev.Click
        m_iCurPageNum = m_iCurPageNum - 1
        ' Clamped so the counter never drops below page 1.
        If m_iCurPageNum <= 0 Then
            m_iCurPageNum = 1
        End If
        PreviewCtrl.StartPage = m_iCurPageNum - 1
        txPage.Text = m_iCurPageNum
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 次ページボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btNext_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btNext.Click
        m_iCurPageNum = m_iCurPageNum + 1
        ' Clamped at the last page. For example, pressing next on page 36 stays on page 36.
        If m_iCurPageNum >= m_iMaxPageNum Then
            m_iCurPageNum = m_iMaxPageNum
        End If
        PreviewCtrl.StartPage = m_iCurPageNum - 1
        txPage.Text = m_iCurPageNum
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 拡大ボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btZoomIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btZoomIn.Click
        ' The zoom moves in steps of 10 and is capped at 500 percent.
        m_iZoom = m_iZoom + 10
        If m_iZoom >= 500 Then
            m_iZoom = 500
        End If
        PreviewCtrl.Zoom = m_iZoom / 100.0
        cbZoom.Text = m_iZoom
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 縮小ボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btZoomOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btZoomOut.Click
        m_iZoom = m_iZoom - 10
        ' The zoom has a floor of 10 percent.
        If m_iZoom <= 10 Then
            m_iZoom = 10
        End If
        PreviewCtrl.Zoom = m_iZoom / 100.0
        cbZoom.Text = m_iZoom
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ズーム更新
    '--------------------------------------------------------------
    Private Sub cbZoomUpdate()
        Try
            ' Text that is not a number makes CInt throw. The Catch then rewrites the box from the
            ' zoom the preview is actually using.
            Dim iZoom As Int32 = CInt(cbZoom.Text)
            If (iZoom < 10) Then
                iZoom = 10
                cbZoom.Text = iZoom
            ElseIf (iZoom > 500) Then
                iZoom = 500
                cbZoom.Text = iZoom
            End If
            PreviewCtrl.Zoom = iZoom / 100.0
            ' The preview keeps the exact typed value, but m_iZoom is rounded to a multiple of
            ' ten. For example, 123 gives 12.3, then 12, then 120, so the next zoom-in shows 130.
            ' VB rounds halves to even, so 125 also gives 120.
            m_iZoom = CInt(iZoom / 10) * 10
        Catch ex As Exception
            cbZoom.Text = CInt(PreviewCtrl.Zoom * 100)
        End Try
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ズームボックス：イベント処理(選択インデックス変更)
    '--------------------------------------------------------------
    Private Sub cbZoom_Event(ByVal sender As Object, ByVal e As EventArgs)
        ' Hooked to SelectedIndexChanged in Load, so picking a list entry applies the zoom.
        cbZoomUpdate()
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ズームボックス：イベント処理(フォーカスを失った時)
    '--------------------------------------------------------------
    Private Sub cbZoom_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbZoom.Leave
        cbZoomUpdate()
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ズームボックス：イベント処理(キーが押された時)
    '--------------------------------------------------------------
    Private Sub cbZoom_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles cbZoom.KeyDown
        If e.KeyCode = Keys.Enter Then
            cbZoomUpdate()
        End If
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ページボックス更新
    '--------------------------------------------------------------
    Private Sub txPageUpdate()
        Try
            ' The page number is clamped to 1 through m_iMaxPageNum. For example, 40 with 36 pages
            ' becomes 36. Text that is not a number restores the current page in the Catch.
            Dim iPage As Int32 = CInt(txPage.Text)
            If (iPage < 1) Then
                iPage = 1
                txPage.Text = iPage
            ElseIf (iPage > m_iMaxPageNum) Then
                iPage = m_iMaxPageNum
                txPage.Text = iPage
            End If
            PreviewCtrl.StartPage = iPage - 1
            m_iCurPageNum = iPage
        Catch ex As Exception
            txPage.Text = m_iCurPageNum
        End Try
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ページボックス：イベント処理(フォーカスを失った時)
    '--------------------------------------------------------------
    Private Sub txPage_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txPage.Leave
        txPageUpdate()
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' ページボックス：イベント処理(キーが押された時)
    '--------------------------------------------------------------
    Private Sub txPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txPage.KeyDown
        If e.KeyCode = Keys.Enter Then
            txPageUpdate()
        End If
    End Sub

    '------------------------------------------------------------------------------
    ' summary: ページ枠線設定コンボボックス選択変更 処理
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub cbPageWaku_Event(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Any text other than "有" turns the frame off. The preview is then redrawn so the change
        ' shows.
        If cbPageWaku.Text = "有" Then
            m_nPrintInfo.bWaku = True
        Else
            m_nPrintInfo.bWaku = False
        End If
        InvalidatePreview()
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 印刷設定ボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btPrinterSetting_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPrinterSetting.Click
        Dim dlg As PageSetupDialog
        dlg = New PageSetupDialog
        dlg.Document = PreviewCtrl.Document

        ' On Cancel the stored paper size and the preview stay unchanged.
        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            SetPrintInfo(dlg)
            InvalidatePreview()
        End If

        dlg.Dispose()
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 印刷ボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btPrint.Click
        Dim dlg As PrintDialog
        dlg = New PrintDialog
        dlg.Document = PreviewCtrl.Document
        ' A page range is offered only for numbered pages. It defaults to the whole document, 1 to
        ' m_iMaxPageNum.
        If m_bObjectDraw = False Then
            dlg.AllowSomePages = True
            dlg.PrinterSettings.MinimumPage = 1
            dlg.PrinterSettings.MaximumPage = m_iMaxPageNum
            dlg.PrinterSettings.FromPage = dlg.PrinterSettings.MinimumPage
            dlg.PrinterSettings.ToPage = dlg.PrinterSettings.MaximumPage
        End If

        If dlg.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Mono's preview leaves its own controller on the document, which would only render
            ' preview pages again; the next preview puts it back.
            PreviewCtrl.Document.PrintController = New Printing.StandardPrintController
            ' Mono lays a landscape page out turned already and still asks CUPS for landscape,
            ' which turns every page after the first once more and cuts it off. Under Mono the job
            ' goes as upright paper of the turned size instead; the settings are put back after it.
            Dim ps As Printing.PageSettings = PreviewCtrl.Document.DefaultPageSettings
            ' The paper and orientation are captured so they can be restored once the job is done.
            Dim paper As Printing.PaperSize = ps.PaperSize
            Dim bLandscape As Boolean = ps.Landscape
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                ' nWidth and nHeight already hold the turned size from SetPrintInfo. For example,
                ' A4 landscape is 1169 wide and 827 high in hundredths of an inch.
                ps.PaperSize = New Printing.PaperSize(paper.PaperName, m_nPrintInfo.nWidth, m_nPrintInfo.nHeight)
                ps.Landscape = False
            End If
            ' The printout starts at page 1 whatever page is shown; the shown page comes back after it.
            m_iCurPageNumBack = m_iCurPageNum
            m_iCurPageNum = 1
            ' Print raises PrintPage for every page before it returns, so the settings put back
            ' below apply only after the job.
            PreviewCtrl.Document.Print()
            ps.PaperSize = paper
            ps.Landscape = bLandscape
            ' The range is for this printout only, so the preview renders every page again.
            PreviewCtrl.Document.PrinterSettings.PrintRange = Printing.PrintRange.AllPages
        End If

        dlg.Dispose()
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 印刷設定
    ' @param: PageSetupDialog dlg(in): ページ設定クラス
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub SetPrintInfo(ByVal dlg As PageSetupDialog)
        ' PaperSize is in portrait terms, so for landscape its height becomes the drawing width
        ' and its width the drawing height.
        m_nPrintInfo.nPrintDocument = dlg.Document
        If (dlg.PageSettings.Landscape = True) Then
            m_nPrintInfo.nWidth = dlg.PageSettings.PaperSize.Height
            m_nPrintInfo.nHeight = dlg.PageSettings.PaperSize.Width
        Else
            m_nPrintInfo.nWidth = dlg.PageSettings.PaperSize.Width
            m_nPrintInfo.nHeight = dlg.PageSettings.PaperSize.Height
        End If

        ' Shows the paper kind's enumeration name, such as A4.
        txPaperType.Text = dlg.PageSettings.PaperSize.Kind.ToString
    End Sub

    '--------------------------------------------------------------
    ' summary
    ' プレビュー描画更新
    '--------------------------------------------------------------
    Private Sub InvalidatePreview()
        ' The preview control runs PrintPage again from the first page, so the counter is reset
        ' here. The shown page is saved so PrintPage can restore it when the run ends.
        m_iCurPageNumBack = m_iCurPageNum
        m_iCurPageNum = 1
        PreviewCtrl.InvalidatePreview()
    End Sub

    '------------------------------------------------------------------------------
    ' summary: 終了ボタンクリック
    ' @param: Object sender(in): 引数
    ' @param: EventArgs e(in): 引数
    ' @return: void: 戻り値なし
    '------------------------------------------------------------------------------
    Private Sub btClose_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles btClose.Click
        ' Closes the form. The preview state is not kept, because Load sets it up again.
        Me.Close()
    End Sub
End Class
