' A Windows Forms window that draws one of two tables into a bitmap shown in PictureBox1 and can
' send a table to the printer. The constructor's prevType picks the table for the screen, while
' PrintPage picks it from PrevData, so the two choices are made separately. Load creates the
' PrintDocument pd and a PrintSetting holding the paper size in orientation-corrected order. The
' page setup button edits pd and refreshes that size, and the print button prints pd, which raises
' PrintPage. The print button is enabled only if bPrint is set before the form loads.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Drawing.Printing
Imports DrmInterface

Public Class PreView

#Region " 内部クラス定義 "
    'プリンタ設定クラス
    Public Class PrintSetting
        Public bWaku As Boolean = True
        ''' <summary>
        ''' Width and height in hundredths of an inch, swapped for landscape so they match the paper
        ''' as it is printed.
        ''' </summary>
        Public nWidth As Integer
        Public nHeight As Integer
        Public nPrintDocument As Printing.PrintDocument
    End Class
#End Region

#Region " メンバ変数の定義 "
    ''' <summary>
    ''' Created in Load, so it is Nothing until the form has loaded.
    ''' </summary>
    Private m_nPrintInfo As PrintSetting
    Private pd As Printing.PrintDocument
    Private prevg As Graphics
    ''' <summary>
    ''' Read only in Load, so it must be set before the form is shown.
    ''' </summary>
    Public bPrint As Boolean
#End Region

#Region " Method "
    Public Sub New(ByVal prevType As Integer)
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()
        ' PictureBox1 exists only after InitializeComponent, and the bitmap keeps the box's size
        ' at construction time.
        Dim vg As Bitmap = New Bitmap(PictureBox1.Size.Width, PictureBox1.Size.Height)
        PictureBox1.Image = vg
        ' prevg draws straight into the bitmap and lives until btClose disposes it.
        prevg = System.Drawing.Graphics.FromImage(PictureBox1.Image)
        Call draw(prevType)
    End Sub


    'プレビュー画面に描画
    Private Sub draw(ByVal prevType As Integer)
        Dim color As Color = PictureBox1.BackColor()
        Dim setcv As CadVector

        ' Any prevType other than 1 or 2 leaves the bitmap blank.
        If prevType = 1 Then                                                        '鉄筋拾い表
            TekkinH.DrawTekkinHyo(setcv, 1, prevg, color)
        ElseIf prevType = 2 Then
            HenkaH.DrawHenkaHyo(setcv, 1, prevg, color)
        End If

    End Sub

    '印刷ボタンクリック
    Private Sub btPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrint.Click
        Dim dlg As New PrintDialog

        ' pd is created in Load, so both dialog buttons depend on Load having run.
        dlg.Document = pd
        If dlg.ShowDialog() = DialogResult.OK Then
            pd.Print()
        End If
        dlg.Dispose()
    End Sub

    '印刷設定ボタンクリック
    Private Sub btPrintSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btPrintSetting.Click
        Dim dlg As New PageSetupDialog

        ' The dialog edits pd, the document that is printed.
        dlg.Document = pd

        If dlg.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            SetPrintInfo(dlg)           'プリンタ設定
            InvalidatePreview()         'プレビュー用紙再表示
        End If
        dlg.Dispose()
    End Sub

    'プリンタ設定取得
    Private Sub SetPrintInfo(ByVal dlg As PageSetupDialog)
        m_nPrintInfo.nPrintDocument = dlg.Document

        ' For example, A4 is 827 x 1169; in landscape this stores nWidth 1169 and nHeight 827.
        If dlg.PageSettings.Landscape Then                                     '印刷方向が横の場合、幅と高さを入れ替える
            m_nPrintInfo.nWidth = dlg.PageSettings.PaperSize.Height
            m_nPrintInfo.nHeight = dlg.PageSettings.PaperSize.Width
        Else
            m_nPrintInfo.nWidth = dlg.PageSettings.PaperSize.Width
            m_nPrintInfo.nHeight = dlg.PageSettings.PaperSize.Height
        End If

        ' Shows the PaperKind name, such as A4, or Custom for a size without a kind.
        txPaperType.Text = dlg.PageSettings.PaperSize.Kind.ToString
    End Sub

    '再描画
    Private Sub InvalidatePreview()
        ' Only repaints the existing bitmap; draw is not called again, so the table on screen is
        ' not redrawn.
        PictureBox1.Invalidate()
    End Sub

    '終了ボタンクリック
    Private Sub btClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btClose.Click
        Me.Close()
        prevg.Dispose()
    End Sub
#End Region


    Private Sub PreView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        m_nPrintInfo = New PrintSetting
        pd = New Printing.PrintDocument
        btPrint.Enabled = bPrint                                                 '印刷が選択されればONとする。

        AddHandler pd.PrintPage, AddressOf Me.PrintPage

        txPrinterName.Text = pd.PrinterSettings.PrinterName
        ' Landscape is set before SetPrintInfo, so the first stored size already has width greater
        ' than height.
        pd.DefaultPageSettings.Landscape = True

        ' The dialog is never shown; it only gives SetPrintInfo access to pd's page settings.
        Dim setting = New PageSetupDialog()
        setting.Document = pd
        Me.SetPrintInfo(setting)
    End Sub

    '印刷ページ
    Private Sub PrintPage(ByVal sender As System.Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        With e.Graphics
            .Clear(Color.BurlyWood)
        End With
        Dim pen As Pen = New Pen(Color.Black)
        e.Graphics.DrawLine(pen, 0, 0, 1000, 1000)

        Dim setcv As CadVector
        Dim g As Graphics = e.Graphics
        Dim page As Bitmap = Nothing
        ' The table is fitted to VisibleClipBounds, which Mono leaves empty on a printer page: it
        ' is then drawn on a bitmap of the paper as set (3 pixels to the 1/100 inch), then printed.
        If g.VisibleClipBounds.IsEmpty Then
            ' For example, A4 landscape (1169 x 827) gives a 3507 x 2481 pixel bitmap.
            page = New Bitmap(m_nPrintInfo.nWidth * 3, m_nPrintInfo.nHeight * 3)
            g = Graphics.FromImage(page)
        End If
        ' Print uses a white background, while the screen preview uses the box's back color.
        If PrevData = 1 Then                                                        '鉄筋拾い表
            TekkinH.DrawTekkinHyo(setcv, 1, g, Color.White)
        ElseIf PrevData = 2 Then
            HenkaH.DrawHenkaHyo(setcv, 1, g, Color.White)
        End If
        ' Scales the bitmap back down to the paper size, starting at the page's top-left corner.
        If page IsNot Nothing Then e.Graphics.DrawImage(page, 0, 0, m_nPrintInfo.nWidth, m_nPrintInfo.nHeight)
    End Sub


End Class
