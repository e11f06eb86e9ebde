''' <summary>
''' Interactive editor form for a small figure of lines, circles and arcs held in the shared table
''' DPT, with DPN counting the entries in use, drawn through the Graphics g onto a bitmap behind
''' DrawAreaPicture. The integer CmdNum holds the current tool step. Toolbar clicks set it to 10,
''' 20, 30, 40 or 100, and left clicks advance it through the points each shape needs. Mouse moves
''' draw a preview in drwcolor2, and typed digits followed by Enter can supply a radius. Model
''' coordinates have y pointing up and their origin at (DwX0, DwY0), which DrawGrid computes, so
''' screen x is DwX0 + x and screen y is DwY0 - y; angles are stored in radians and turned into
''' degrees for drawarcs. init copies the table into DPB so RetTool can restore it, DecideTool
''' passes the edited table on to Tekkin, and OpenCmDialog loads or saves the table as a .TEK text
''' file.
''' </summary>
Public Class Draw
    ''' <summary>
    ''' Graphics over the bitmap that init assigns to DrawAreaPicture.Image; every shape is drawn
    ''' here and becomes visible only when DrawAreaPicture.Refresh is called. RetTool and DecideTool
    ''' dispose it as the form closes.
    ''' </summary>
    Private g As Graphics
    ''' <summary>
    ''' One pen shared by all drawing: each call sets its Color first, and DrawGrid switches its
    ''' DashStyle to Dot and back to Solid, so any new drawing code must set the colour itself.
    ''' </summary>
    Private drwpen As Pen = New Pen(Color.White)
    ''' <summary>
    ''' Value of DPN when the form opened, put back by RetTool.
    ''' </summary>
    Private DPNB As Short
    ''' <summary>
    ''' Copy of DPT taken in init, indexes 0 to 20 with 1 to 20 in use, so RetTool can undo every
    ''' edit made in this form.
    ''' </summary>
    Private DPB(20) As DrmInterface.FileInc.T_TekiyouTbl
    ''' <summary>
    ''' The four colours are picked in init from color0, color14, color12 and color11. drwcolor1
    ''' draws stored shapes, drwcolor2 the moving preview and drwcolor3 the highlighted selection,
    ''' while drwcolor0 draws over previews and deleted shapes.
    ''' </summary>
    Private drwcolor0 As Color
    Private drwcolor1 As Color
    Private drwcolor2 As Color
    Private drwcolor3 As Color
    ''' <summary>
    ''' Index of the checked tool button as mapped in UpdateIcon: 0 select, 1 line, 2 circle, 3 arc,
    ''' 4 rounded corner.
    ''' </summary>
    Private selectedIcon As Integer = 0

    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()
        ' init must run after InitializeComponent because it sizes its bitmap from
        ' DrawAreaPicture, which the designer code creates.
        init()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        DrawDrawData(True)

    End Sub

    ''' <summary>ツールアイコンのチェック状態を更新する</summary>
    Private Sub UpdateIcon()
        ' チェック状態を更新
        Me.ShowGridTool.Checked = (GridFlag <> 0) ' Boolean にキャスト
        ' SnapMode is a bit set: bit 1 snaps to the grid and bit 2 to existing end points and
        ' centres; GetSnapPoint tries bit 2 first.
        Me.SnapGridTool.Checked = (SnapMode And 1) = 1
        Me.SnapLineTool.Checked = (SnapMode And 2) = 2
        ' ZahyoType toggles between 0 and -1; -1 forces each new line segment to be horizontal or
        ' vertical.
        Me.SnapXYTool.Checked = (ZahyoType <> 0) ' Boolean にキャスト
        ' Clearing all five tool buttons first leaves only the button chosen by selectedIcon
        ' checked.
        Me.UncheckToolIcon(0)

        Select Case selectedIcon
            Case 0
                Me.SelectTool.Checked = True ' 選択ツールがクリックされた
            Case 1
                Me.DrawLineTool.Checked = True ' 線描画ツールがクリックされた
            Case 2
                Me.DrawCircleTool.Checked = True ' 円描画ツールがクリックされた
            Case 3
                Me.DrawArcTool.Checked = True ' 円弧描画ツールがクリックされた
            Case 4
                Me.DrawRoundTool.Checked = True ' 角丸描画ツールがクリックされた
        End Select
        ' Forces the tool strip to repaint now, so the new check marks show at once.
        Me.CommandTool.Update()
    End Sub

    ''' <summary>
    ''' Draws a circle or arc centred on screen point (x, y) with radii w and h, where st and ed are
    ''' model angles in degrees counted anticlockwise with y pointing up. GDI+ measures angles
    ''' clockwise on a y-down screen, so the start becomes 360 minus an angle and the sweep is
    ''' negated. Nothing is drawn when w or h is 0 or less, which also covers radii that round to 0.
    ''' </summary>
    Private Sub drawarcs(ByRef sg As Graphics, ByRef spen As Pen, ByVal x As Double, ByVal y As Double, ByVal w As Integer, ByVal h As Integer, ByVal st As Integer, ByVal ed As Integer)

        If w > 0 And h > 0 Then
            ' Arc crossing 0 degrees: st 300 and ed 60 make ed 420, start -60 and sweep 120,
            ' covering 300 through 0 to 60 on the model.
            If st > ed Then
                ed = ed + 360
                sg.DrawArc(spen, CInt(x - w), CInt(y - h), w * 2, h * 2, 360 - ed, ed - st)
            Else
                ' Example: st 30 and ed 90 give start 330 and sweep -60, the screen arc from 330
                ' back to 270, which is 30 to 90 degrees above the x axis on the model. A full
                ' circle (0, 360) gives start 360 and sweep -360.
                sg.DrawArc(spen, CInt(x - w), CInt(y - h), w * 2, h * 2, 360 - st, -(ed - st))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel path: puts back the table and count saved in init, discarding every change made in
    ''' this form, including data loaded from a file.
    ''' </summary>
    Private Sub RetTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RetTool.Click
        Dim I As Short

        DPN = DPNB
        ' All 20 slots are restored, not only the first DPNB, so slots emptied by deletes also get
        ' their old data back.
        For I = 1 To 20
            DPT(I).FDT = DPB(I).FDT
            DPT(I).TekiyouCODE = DPB(I).TekiyouCODE
            DPT(I).FX1 = DPB(I).FX1
            DPT(I).FY1 = DPB(I).FY1
            DPT(I).FP1 = DPB(I).FP1
            DPT(I).FP2 = DPB(I).FP2
            DPT(I).FP3 = DPB(I).FP3
        Next I
        ' SavFig is set to 0 only on this path; DecideTool leaves it as it was.
        SavFig = 0
        Me.Close()

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Accept path: keeps DPT as edited, has Tekkin redraw its figure with Aspect and sets
    ''' bReqSavTei to True before closing.
    ''' </summary>
    Private Sub DecideTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DecideTool.Click
        Tekkin.DrawTekFigure(Aspect)
        Tekkin.bReqSavTei = True
        Me.Close()

        g.Dispose()
    End Sub

    ''' <summary>
    ''' Handles every tool strip button. The first Select runs the file and snap buttons; for any
    ''' other button it draws over the preview or selection of the current step, and the second
    ''' Select then starts the chosen tool.
    ''' </summary>
    Private Sub CommandTool_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles CommandTool.ItemClicked

        If e.ClickedItem.Name = "DrawTool_Load" Then
            MsgBox("load")
        End If

        Select Case e.ClickedItem.Name
            Case "OpenTool"
                Me.Enabled = False
                ' The form is disabled while the dialog is open; after a load, ResizeDrawData
                ' recentres and scales the figure before the whole picture is redrawn.
                OpenCmDialog(1)
                ResizeDrawData()
                DrawDrawData(True)
                Me.Enabled = True

            Case "SaveTool"
                Me.Enabled = False
                OpenCmDialog(2)
                Me.Enabled = True

            Case "SnapXYTool"
                ' ZahyoType only ever takes 0 or -1 here.
                If ZahyoType = -1 Then
                    ZahyoType = 0
                Else
                    ZahyoType = -1
                End If
                UpdateIcon()

            Case "SnapGridTool"
                ' Xor flips a single bit, so grid and end-point snapping switch on and off
                ' independently: SnapMode 3 Xor 1 gives 2.
                SnapMode = SnapMode Xor 1
                UpdateIcon()

            Case "SnapLineTool"
                SnapMode = SnapMode Xor 2
                UpdateIcon()

            ' For every other button the preview of the step in progress is drawn once more in
            ' drwcolor0 according to CmdNum, and a selection in step 100 is drawn in drwcolor3 and
            ' then drwcolor1; this branch only draws and leaves the table unchanged.
            Case Else
                Select Case CmdNum
                    Case 11     ' 直線描画
                        drwpen.Color = drwcolor0
                        ' StcX and StcY hold the last preview point stored by MouseMove.
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                    Case 21     ' 円描画
                        drwpen.Color = drwcolor0
                        If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)

                    Case 31     ' 円弧描画
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                        If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)

                    Case 32     ' 円弧中心指示後
                        drwpen.Color = drwcolor0
                        ' Arc preview from the stored start angle FP2 to the pointer angle StcAng,
                        ' both radians turned into degrees.
                        drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(StcAng * 180 / 3.14159265358979))
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)

                    Case 41     ' 面取り１回目後
                        drwpen.Color = drwcolor0
                        ' In step 41 WkN1 is the first line chosen for the rounded corner.
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        drwpen.Color = drwcolor0

                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))

                    Case 42     ' 面取り２回目後
                        drwpen.Color = drwcolor0
                        If StcR > 0 Then
                            ' In step 42, StcX, StcY, StcR, StcAs and StcAe hold the centre,
                            ' radius and angles of the last corner-arc preview drawn by MouseMove.
                            drawarcs(g, drwpen, DwX0 + StcX, DwY0 - StcY, CInt(StcR), CInt(StcR), CInt(StcAs * 180 / 3.14159265358979), CInt(StcAe * 180 / 3.14159265358979))
                        End If
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                        drwpen.Color = drwcolor0
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))

                    ' Only types 1 to 3 are drawn; FDT 0 marks an empty slot.
                    Case 100     ' 図形選択
                        If WkN1 > 0 Then
                            Select Case DPT(WkN1).FDT
                                Case 1      ' 直線選択
                                    drwpen.Color = drwcolor3
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                    drwpen.Color = drwcolor1
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))

                                Case 2      ' 円選択
                                    drwpen.Color = drwcolor3
                                    If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), 0, 360)
                                    drwpen.Color = drwcolor1
                                    If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), 0, 360)

                                Case 3      ' 円弧選択
                                    drwpen.Color = drwcolor3
                                    If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP2 * 180 / 3.14159265358979), CInt(DPT(WkN1).FP3 * 180 / 3.14159265358979))
                                    drwpen.Color = drwcolor1
                                    If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP2 * 180 / 3.14159265358979), CInt(DPT(WkN1).FP3 * 180 / 3.14159265358979))
                            End Select
                        End If

                End Select


        End Select

        Select Case e.ClickedItem.Name

            ' Each drawing tool first drops any half-built entry, then sets CmdNum to the first
            ' step of its shape: 10 line, 20 circle, 30 arc, 40 corner, 100 selection.
            Case "DrawLineTool"
                Status1Text.Text = "直線の始点を指示..."
                Status2Text.Text = ""
                DropPendingEntry()
                CmdNum = 10
                selectedIcon = 1
                UpdateIcon()

            Case "DrawCircleTool"
                Status1Text.Text = "円の中心を指示..."
                Status2Text.Text = ""
                DropPendingEntry()
                CmdNum = 20
                selectedIcon = 2
                UpdateIcon()

            Case "DrawArcTool"
                Status1Text.Text = "円弧の中心を指示..."
                Status2Text.Text = ""
                DropPendingEntry()
                CmdNum = 30
                selectedIcon = 3
                UpdateIcon()

            Case "DrawRoundTool"
                Status1Text.Text = "面取りする線分①を指示..."
                Status2Text.Text = ""
                ' Clearing both chosen lines keeps step 41 from reusing a line from an earlier
                ' corner.
                WkN1 = 0
                WkN2 = 0
                DropPendingEntry()
                CmdNum = 40
                selectedIcon = 4
                UpdateIcon()

            Case "ShowGridTool"
                ' VB turns True into -1 and False into 0, so GridFlag swaps between 0 and -1;
                ' DrawDrawData draws the grid only when it is -1.
                GridFlag = CShort(GridFlag = 0)
                DrawGrid(g)
                UpdateIcon()
                ' The full redraw clears the bitmap first, so the grid disappears when GridFlag
                ' has become 0.
                DrawDrawData(True)

            Case "SelectTool"
                Status1Text.Text = "描画データを指示(削除:[DEL]ｷｰを押す)..."
                Status2Text.Text = ""
                DropPendingEntry()
                CmdNum = 100
                ' WkN1 0 means nothing is selected, so Delete does nothing until a shape is
                ' picked.
                WkN1 = 0
                selectedIcon = 0
                UpdateIcon()
        End Select
    End Sub

    ''' <summary>
    ''' Drops the entry still being built when another tool is chosen: the open slot of a line, or
    ''' a circle or arc whose radius is not yet set.
    ''' </summary>
    Private Sub DropPendingEntry()
        ' Steps 11, 21 and 31 are the ones in which MouseDown has already taken a slot for an
        ' unfinished shape; in the other steps DPN counts only complete entries.
        If (CmdNum = 11) Or (CmdNum = 21) Or (CmdNum = 31) Then
            DPN = DPN - 1
            ' CountText shows the free slots, UBound(DPT) minus DPN; the same formula is used
            ' after every change.
            CountText.Text = Format(UBound(DPT) - DPN, "0")
        End If
    End Sub

    ''' <summary>
    ''' Only type 0 is handled, clearing the check mark of all five tool buttons; other values do
    ''' nothing.
    ''' </summary>
    Private Sub UncheckToolIcon(ByVal type As Integer)
        Select Case type
            Case 0
                Me.SelectTool.Checked = False
                Me.DrawLineTool.Checked = False
                Me.DrawCircleTool.Checked = False
                Me.DrawArcTool.Checked = False
                Me.DrawRoundTool.Checked = False
            Case Else

        End Select

    End Sub

    ''' <summary>
    ''' Redraws every entry from 1 to DPN in drwcolor1, clearing to black first when bclear is True,
    ''' and then refreshes the picture. MouseMove passes False so its preview can be drawn over the
    ''' existing bitmap.
    ''' </summary>
    Private Sub DrawDrawData(ByVal bclear As Boolean)
        Dim Drawn As Short
        Dim LastFlag As Boolean

        If bclear = True Then
            g.Clear(Color.Black)
        End If

        ' DrawGrid also sets DwX0 and DwY0 from the picture size, so with the grid on the origin
        ' is recomputed before any shape is placed.
        If GridFlag = -1 Then DrawGrid(g)

        For Drawn = 1 To DPN
            If (Drawn = DPN) Then
                LastFlag = True
            Else
                LastFlag = False
            End If
            ' Entry layout by FDT: 1 is a line from (FX1, FY1) to (FP1, FP2); 2 a circle with
            ' centre (FX1, FY1) and radius FP1; 3 an arc with the same centre and radius, from
            ' angle FP2 to FP3 in radians. Other values, including 0, are skipped.
            Select Case DPT(Drawn).FDT
                Case 1       '直線
                    drwpen.Color = drwcolor1
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(Drawn).FX1), CInt(DwY0 - DPT(Drawn).FY1), CInt(DwX0 + DPT(Drawn).FP1), CInt(DwY0 - DPT(Drawn).FP2))
                Case 2       '円
                    drwpen.Color = drwcolor1
                    ' A circle whose radius is still 0, such as one left in step 21, is not drawn.
                    If DPT(Drawn).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(Drawn).FX1), CInt(DwY0 - DPT(Drawn).FY1), CInt(DPT(Drawn).FP1), CInt(DPT(Drawn).FP1), 0, 360)
                Case 3
                    drwpen.Color = drwcolor1
                    If DPT(Drawn).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(Drawn).FX1), CInt(DwY0 - DPT(Drawn).FY1), CInt(DPT(Drawn).FP1), CInt(DPT(Drawn).FP1), CInt(DPT(Drawn).FP2 * 180 / 3.14159265358979), CInt(DPT(Drawn).FP3 * 180 / 3.14159265358979))

            End Select
        Next Drawn
        ' Needed because g draws onto the bitmap behind the PictureBox, not onto the control
        ' itself.
        DrawAreaPicture.Refresh()
    End Sub

    ''' <summary>
    ''' Moves the figure so the centre of its bounding box, taken from Tekkin.TekFigureArea, lands
    ''' on the origin. It scales the figure uniformly to fit 400 by 200 when it is wider than 400 or
    ''' taller than 200. The table is changed in place.
    ''' </summary>
    Private Sub ResizeDrawData()
        Dim I As Short
        Dim Tx As Double
        Dim Ty As Double
        Dim MinMaxData As MinMax
        Dim scale As Double
        Dim yscale As Double
        Dim xscale As Double

        Call Tekkin.TekFigureArea(MinMaxData)
        If (MinMaxData.Xmax - MinMaxData.Xmin > 400) Or (MinMaxData.Ymax - MinMaxData.Ymin > 200) Then
            ' A span under 0.01 gives a scale of 0, which the choice below treats as unusable, so
            ' the code never divides by a near-zero span.
            If Math.Abs(MinMaxData.Xmax - MinMaxData.Xmin) < 0.01 Then
                xscale = 0
            Else
                xscale = 400 / (MinMaxData.Xmax - MinMaxData.Xmin)
            End If

            If Math.Abs(MinMaxData.Ymax - MinMaxData.Ymin) < 0.01 Then
                yscale = 0
            Else
                yscale = 200 / (MinMaxData.Ymax - MinMaxData.Ymin)
            End If

            ' xscale is used only when it is positive and below yscale, or yscale is 0. Otherwise yscale is used
            ' when positive, else 1. Example: x from 0 to 800 and y from 0 to 100 give xscale 0.5
            ' and yscale 2, so scale is 0.5. The centre is (400, 50), and the point (800, 100)
            ' becomes (200, 25).
            If (xscale > 0) And ((xscale < yscale) Or (yscale = 0)) Then
                scale = xscale
            Else
                If yscale > 0 Then
                    scale = yscale
                Else
                    scale = 1
                End If

            End If
        Else
            ' Small figures keep their size but are still recentred: x from 10 to 110 gives Tx 60,
            ' so an end at 110 moves to 50.
            scale = 1
        End If
        Tx = (MinMaxData.Xmax + MinMaxData.Xmin) / 2
        Ty = (MinMaxData.Ymax + MinMaxData.Ymin) / 2

        For I = 1 To DPN
            Select Case DPT(I).FDT
                Case 1              '直線
                    DPT(I).FX1 = (DPT(I).FX1 - Tx) * scale
                    DPT(I).FY1 = (DPT(I).FY1 - Ty) * scale
                    DPT(I).FP1 = (DPT(I).FP1 - Tx) * scale
                    DPT(I).FP2 = (DPT(I).FP2 - Ty) * scale
                ' Circles and arcs move their centre and scale their radius, while the angles FP2
                ' and FP3 stay, since the same factor applies to both axes.
                Case 2, 3             '円、円弧
                    DPT(I).FX1 = (DPT(I).FX1 - Tx) * scale
                    DPT(I).FY1 = (DPT(I).FY1 - Ty) * scale
                    DPT(I).FP1 = DPT(I).FP1 * scale
            End Select
        Next I

    End Sub

    ''' <summary>
    ''' sw 1 loads a .TEK file into DPT and DPN, and any other value saves them. The file holds the
    ''' count on its first line and one comma-separated line per entry with FDT, FX1, FY1, FP1, FP2
    ''' and FP3; TekiyouCODE is neither read nor written. Under On Error Resume Next a failing
    ''' statement is skipped, and Err.Number is checked instead.
    ''' </summary>
    Private Sub OpenCmDialog(ByRef sw As Short)
        Dim I, nofl As Short
        Dim NoDat As Short
        Dim fields() As String
        Dim tmp$, fn$

        tmp = ""
        If sw = 1 Then
            ' オープン
            On Error Resume Next

            Dim openFileDialog1 As New OpenFileDialog()

            openFileDialog1.InitialDirectory = TmpPath
            openFileDialog1.Title = "摘要鉄筋形状ﾌｧｲﾙを開く"
            openFileDialog1.FileName = ""
            openFileDialog1.Filter = "鉄筋形状ﾌｧｨﾙ (*.TEK)|*.TEK"
            openFileDialog1.FilterIndex = 2
            openFileDialog1.DefaultExt = "TEK"

            ' ダイアログ ボックスを表示して、ファイルを選択する

            If openFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then


                fn = openFileDialog1.FileName

                nofl = FreeFile()    ' 未使用のファイル番号を取得する
                ' Clears any earlier error so the check below sees only failures of FileOpen and
                ' of the count read.
                Err.Clear()
                FileOpen(nofl, fn, OpenMode.Input)
                Input(nofl, NoDat)
                ' Rejects a count that cannot fit in DPT, and a file that failed to open or read,
                ' before any entry is touched.
                If (Err.Number <> 0) Or (NoDat < 0) Or (NoDat > UBound(DPT)) Then
                    FileClose(nofl)
                    MsgBox("摘要鉄筋形状ﾌｧｲﾙを読み込めません。")
                    Exit Sub
                End If
                ' Err.Number is 0 after the check above, so the first line that fails, for example
                ' one with fewer than six fields or a non-numeric value, ends the loop and only
                ' the lines before it are kept. Fields of the failing line may already be stored
                ' in DPT(I), but DPN leaves it out.
                For I = 1 To NoDat
                    tmp = LineInput(nofl)
                    fields = tmp.Split(","c)
                    DPT(I).FDT = CByte(fields(0))
                    DPT(I).FX1 = CDbl(fields(1))
                    DPT(I).FY1 = CDbl(fields(2))
                    DPT(I).FP1 = CDbl(fields(3))
                    DPT(I).FP2 = CDbl(fields(4))
                    DPT(I).FP3 = CDbl(fields(5))
                    If Err.Number <> 0 Then
                        NoDat = I - 1
                        MsgBox("摘要鉄筋形状ﾌｧｲﾙを読み込めません。")
                        Exit For
                    End If

                Next I
                FileClose(nofl)
                ' DPN takes the count from the first value in the file, or the entries read before an error.
                DPN = NoDat
            End If
        Else
            ' 巻き戻しセーブ
            On Error Resume Next
            Dim saveFileDialog1 As New SaveFileDialog()

            ' The dialog opens with the pattern "*.tek" as its file name.
            saveFileDialog1.FileName = "*.tek"
            saveFileDialog1.InitialDirectory = TmpPath
            saveFileDialog1.Filter = "鉄筋形状ﾌｧｨﾙ (*.TEK)|*.TEK"
            saveFileDialog1.Title = "摘要鉄筋形状ﾌｧｲﾙを保存"
            saveFileDialog1.FilterIndex = 2


            If (saveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                fn = saveFileDialog1.FileName
                nofl = FreeFile()    ' 未使用のファイル番号を取得する
                FileOpen(nofl, fn, OpenMode.Output)
                ' WriteLine puts the count alone on the first line, then each entry's six values
                ' separated by commas, which is the layout the load branch reads back.
                WriteLine(nofl, DPN)
                For I = 1 To DPN
                    WriteLine(nofl, DPT(I).FDT, DPT(I).FX1, DPT(I).FY1, DPT(I).FP1, DPT(I).FP2, DPT(I).FP3)
                Next I
                FileClose(nofl)

            End If

        End If
        ' Turns normal error handling back on after either branch.
        On Error GoTo 0

    End Sub

    ''' <summary>
    ''' Sets the drawing origin DwX0, DwY0 to the picture centre, then draws a dot at every XStp by
    ''' YStp step and dotted lines every ten steps, all in color8. Every screen position elsewhere
    ''' in the form depends on the origin set here.
    ''' </summary>
    Public Sub DrawGrid(ByRef g As Graphics)
        Dim ws, hs As Integer
        Dim x, y As Short
        Dim wg As Short
        Dim hg As Short
        Dim Xlim, Ylim As Integer

        ws = DrawAreaPicture.Width
        hs = DrawAreaPicture.Height

        '描画領域原点座標
        DwX0 = Fix(ws / 2)
        DwY0 = Fix(hs / 2)
        ' Major spacing is ten steps: with XStp 10, wg is 100.
        wg = CShort(XStp * 10)
        hg = CShort(YStp * 10)

        ' Rounds the half-width down to whole steps. Example: width 500 gives DwX0 250 and Xlim
        ' 250, and the major lines below fall at -200, -100, 0, 100 and 200.
        Xlim = Fix(DwX0 / XStp) * XStp
        Ylim = Fix(DwY0 / YStp) * YStp

        For x = -(Xlim) To Xlim Step CShort(XStp)
            ' A nonzero Mod counts as True, so columns and rows on a major line get no dots; the
            ' dotted lines cover those positions.
            If (x Mod wg) Then
                For y = -(Ylim) To Ylim Step CShort(YStp)
                    If (y Mod hg) Then
                        drwpen.Color = color8
                        ' A line one pixel long draws a single dot.
                        g.DrawLine(drwpen, DwX0 + x, DwY0 - y, DwX0 + x + 1, DwY0 - y)
                    End If
                Next y
            End If
        Next x

        Xlim = Fix(DwX0 / (wg)) * (wg)
        Ylim = Fix(DwY0 / (hg)) * (hg)
        drwpen.DashStyle = System.Drawing.Drawing2D.DashStyle.Dot
        drwpen.Color = color8
        For x = -(Xlim) To Xlim Step wg
            g.DrawLine(drwpen, DwX0 + x, 0, DwX0 + x, hs)
        Next x

        For y = -(Ylim) To Ylim Step hg
            g.DrawLine(drwpen, 0, DwY0 - y, ws, DwY0 - y)
        Next y
        ' Restores the solid style on the shared pen so later shapes are not dotted.
        drwpen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub

    ''' <summary>
    ''' A double-click ends a polyline: the open slot taken after the last segment is dropped, the
    ''' tool returns to step 10, and the whole picture is redrawn.
    ''' </summary>
    Private Sub DrawAreaPicture_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles DrawAreaPicture.DoubleClick

        ' ClkBtn is the button of the last MouseDown, so only a left double-click ends the line.
        If (CmdNum = 11) And (ClkBtn = 1) Then
            drwpen.Color = drwcolor2
            g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
            Status1Text.Text = "直線の始点を指示..."
            DPN = DPN - 1
            CmdNum = 10
            XorFlag = 0
        End If
        DrawDrawData(True)
    End Sub


    ''' <summary>
    ''' Left clicks drive the tool steps: the pointer is turned into model coordinates and snapped,
    ''' and CmdNum decides whether the click starts a shape, completes it or selects one. A right
    ''' click in a radius step only sets the status text to "半径：", so digits typed afterwards can be
    ''' read by the Enter key in Draw_KeyDown.
    ''' </summary>
    Private Sub DrawAreaPicture_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawAreaPicture.MouseDown
        Dim Btn, Shft As Short
        Dim X, Y As Single
        Dim Wx1, Wy1 As Double
        Dim Sn As Short
        Dim nofig As Short
        Dim Lx1, Ly1, d1, d2 As Double
        Dim Rx1, Ry1, Rt, St As Double
        Dim Cx, Cy As Double
        Dim dwk1 As Double
        Dim A(3, 2) As Double
        Dim Wp As Double

        ' MouseButtons.Left, Right and Middle are 1048576, 2097152 and 4194304, so the quotient is
        ' 1, 2 or 4.
        Btn = e.Button \ 1048576        '1 :左 ,2:右, 4 : 中
        ' Keys.Shift, Keys.Control and Keys.Alt are 65536, 131072 and 262144, so this quotient
        ' adds 1 for Shift, 2 for Ctrl and 4 for Alt.
        Shft = Control.ModifierKeys \ 65536  'Shift+2, Ctrl+4, Alt+ 1 = 7  
        X = e.X                         'クリックされた位置（offset)を返します。
        Y = e.Y                         'クリックされた位置（offset)を返します。
        ClkBtn = Btn

        If (Btn = 1) Then '（左ボタン）
            ' Screen to model: y is flipped so model y grows upward from DwY0.
            Wx1 = X - DwX0
            Wy1 = DwY0 - Y
            ' Wx1 and Wy1 are changed in place when a snap applies.
            Sn = GetSnapPoint(Wx1, Wy1)
            XPosText.Text = Format(Wx1, "###0")
            YPosText.Text = Format(Wy1, "###0")
            ' When DPN has reached UBound(DPT), left clicks in the drawing steps 1 to 99 do
            ' nothing; selection in step 100 still works.
            If (CmdNum > 0) And (CmdNum < 100) And (DPN = UBound(DPT)) Then Exit Sub
            Select Case CmdNum
                Case 10
                    ' Takes a new slot for the line's start; its FDT stays unset until the second
                    ' point is clicked.
                    DPN = DPN + 1
                    DPT(DPN).FX1 = Wx1
                    DPT(DPN).FY1 = Wy1
                    Status1Text.Text = "次の点を指示(指示終了:左ﾎﾞﾀﾝをﾀﾞﾌﾞﾙｸﾘｯｸ)..."
                    CmdNum = CmdNum + 1
                    XorFlag = 0
                Case 11 '直線
                    ' The second press of a double-click is left to the DoubleClick handler.
                    If e.Clicks > 1 Then Exit Select
                    If ZahyoType = -1 Then
                        ' Horizontal or vertical lock: the axis with the larger move wins.
                        ' Example: start (0, 0) and pointer (30, 10) give the end (30, 0).
                        If Math.Abs(Wx1 - DPT(DPN).FX1) > Math.Abs(Wy1 - DPT(DPN).FY1) Then
                            Wy1 = DPT(DPN).FY1
                        Else
                            Wx1 = DPT(DPN).FX1
                        End If
                    End If
                    DPT(DPN).FDT = 1
                    DPT(DPN).FP1 = Wx1
                    DPT(DPN).FP2 = Wy1
                    drwpen.Color = drwcolor1
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DwX0 + DPT(DPN).FP1), CInt(DwY0 - DPT(DPN).FP2))
                    Status1Text.Text = "次の点を指示(指示終了:左ﾎﾞﾀﾝをﾀﾞﾌﾞﾙｸﾘｯｸ)..."
                    ' The next slot starts where this segment ended, so further clicks build a
                    ' connected polyline; this open slot is what DoubleClick, Escape and
                    ' DropPendingEntry discard.
                    DPN = DPN + 1
                    DPT(DPN).FX1 = DPT(DPN - 1).FP1
                    DPT(DPN).FY1 = DPT(DPN - 1).FP2
                    XorFlag = 0
                Case 20
                    ' The circle starts with radius 0, so DrawDrawData skips it until step 21 sets
                    ' the radius.
                    DPN = DPN + 1
                    DPT(DPN).FDT = 2
                    DPT(DPN).FX1 = Wx1
                    DPT(DPN).FY1 = Wy1
                    DPT(DPN).FP1 = 0
                    Status1Text.Text = "円の通過点を指示(半径入力:右ﾎﾞﾀﾝをｸﾘｯｸ)..."
                    CmdNum = CmdNum + 1
                    XorFlag = 0

                Case 21     ' 円描画
                    ' The radius is the distance to the snapped click: centre (0, 0) and click
                    ' (30, 40) give 50.
                    DPT(DPN).FP1 = Math.Sqrt((Wx1 - DPT(DPN).FX1) ^ 2 + (Wy1 - DPT(DPN).FY1) ^ 2)
                    drwpen.Color = drwcolor1
                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), 0, 360)

                    Status1Text.Text = "円の中心を指示..."
                    Status2Text.Text = ""
                    CmdNum = 20
                    XorFlag = 0
                    DrawDrawData(True)

                Case 30
                    ' The arc slot gets radius and angles 0, so DrawDrawData skips it until step
                    ' 31 sets the radius.
                    DPN = DPN + 1
                    DPT(DPN).FX1 = Wx1
                    DPT(DPN).FY1 = Wy1
                    DPT(DPN).FP1 = 0
                    DPT(DPN).FP2 = 0
                    DPT(DPN).FP3 = 0
                    Status1Text.Text = "円弧の始点を指示..."
                    CmdNum = CmdNum + 1
                    XorFlag = 0
                    StcX = Wx1
                    StcY = Wy1
                    StcR = 0
                    DPT(DPN).FDT = 3
                Case 31     ' 円弧描画
                    ' The preview from MouseMove is drawn over in black before the real values are
                    ' stored.
                    drwpen.Color = System.Drawing.Color.Black
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)

                    ' This click fixes both the radius and the start angle; FP3 equals FP2 until
                    ' step 32 sets the end.
                    DPT(DPN).FP1 = Math.Sqrt((Wx1 - DPT(DPN).FX1) ^ 2 + (Wy1 - DPT(DPN).FY1) ^ 2)
                    StcR = DPT(DPN).FP1
                    Lx1 = Wx1 - DPT(DPN).FX1
                    Ly1 = Wy1 - DPT(DPN).FY1
                    ' The angle from UTLSUB.ArcTan is later multiplied by 180/π, so it is treated
                    ' as radians.
                    DPT(DPN).FP2 = UTLSUB.ArcTan(Lx1, Ly1)
                    DPT(DPN).FP3 = DPT(DPN).FP2
                    Status1Text.Text = "円弧の終点を指示(半径入力:右ﾎﾞﾀﾝをｸﾘｯｸ)..."
                    CmdNum = CmdNum + 1
                    XorFlag = 0
                Case 32     ' 円弧中心指示後
                    drwpen.Color = drwcolor2
                    drwpen.Color = System.Drawing.Color.Black
                    ' Draws over the last arc preview, which MouseMove drew from FP2 to StcAng
                    ' with radius StcR.
                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(StcAng * 180 / 3.14159265358979))
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                    ' The radius stays the one fixed in step 31 or typed with Enter; only the end
                    ' angle comes from this click.
                    StcR = DPT(DPN).FP1
                    Lx1 = Wx1 - DPT(DPN).FX1
                    Ly1 = Wy1 - DPT(DPN).FY1
                    ' The arc runs anticlockwise on the model from FP2 to FP3, which is how
                    ' drawarcs draws it.
                    DPT(DPN).FP3 = UTLSUB.ArcTan(Lx1, Ly1)
                    DPT(DPN).FDT = 3
                    drwpen.Color = drwcolor1
                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(DPT(DPN).FP3 * 180 / 3.14159265358979))
                    Status1Text.Text = "円弧の中心を指示..."
                    Status2Text.Text = ""
                    CmdNum = 30
                    XorFlag = 0
                    DrawDrawData(True)
                Case 40

                    ' GetLineData looks for a line (FDT 1) within 2 units of the click; 0 means
                    ' none was found, and the step waits for another click.
                    WkN1 = GetLineData(Wx1, Wy1, 2)
                    If (WkN1 > 0) Then
                        drwpen.Color = drwcolor1
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        drwpen.Color = drwcolor3
                        g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        Status1Text.Text = "面取りする線分②を指示..."
                        CmdNum = CmdNum + 1
                    End If
                Case 41

                    WkN2 = GetLineData(Wx1, Wy1, 2)
                    ' The second line must differ from the first; LineToLine fills (Cx, Cy), and
                    ' the step advances only when it returns -1.
                    If ((WkN2 > 0) And (WkN2 <> WkN1)) Then
                        Lx1 = DPT(WkN1).FX1
                        Ly1 = DPT(WkN1).FY1
                        Rx1 = DPT(WkN1).FP1
                        Ry1 = DPT(WkN1).FP2
                        St = DPT(WkN2).FX1
                        Rt = DPT(WkN2).FY1
                        d1 = DPT(WkN2).FP1
                        d2 = DPT(WkN2).FP2
                        nofig = UTLSUB.LineToLine(Lx1, Ly1, Rx1, Ry1, St, Rt, d1, d2, Cx, Cy, -1)
                        If (nofig = -1) Then

                            drwpen.Color = drwcolor1
                            g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                            drwpen.Color = drwcolor3
                            g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                            ' CpX2, CpY2 is the corner point where the two lines meet.
                            CpX2 = Cx
                            CpY2 = Cy
                            ' Keeps the end of the first line farther from the corner as CpX1,
                            ' CpY1. Example: line (0, 0)-(100, 0) with corner (100, 0) keeps (0,
                            ' 0). The same test on the second line gives CpX3, CpY3.
                            If (Math.Sqrt((DPT(WkN1).FX1 - CpX2) ^ 2 + (DPT(WkN1).FY1 - CpY2) ^ 2) > Math.Sqrt((DPT(WkN1).FP1 - CpX2) ^ 2 + (DPT(WkN1).FP2 - CpY2) ^ 2)) Then
                                CpX1 = DPT(WkN1).FX1
                                CpY1 = DPT(WkN1).FY1
                            Else
                                CpX1 = DPT(WkN1).FP1
                                CpY1 = DPT(WkN1).FP2
                            End If

                            If (Math.Sqrt((DPT(WkN2).FX1 - CpX2) ^ 2 + (DPT(WkN2).FY1 - CpY2) ^ 2) > Math.Sqrt((DPT(WkN2).FP1 - CpX2) ^ 2 + (DPT(WkN2).FP2 - CpY2) ^ 2)) Then
                                CpX3 = DPT(WkN2).FX1
                                CpY3 = DPT(WkN2).FY1
                            Else
                                CpX3 = DPT(WkN2).FP1
                                CpY3 = DPT(WkN2).FP2
                            End If

                            Status1Text.Text = "面取り半径を指示(半径入力:右ﾎﾞﾀﾝをｸﾘｯｸ)..."
                            CmdNum = CmdNum + 1
                        End If
                    End If
                    XorFlag = 0
                Case 42     ' 面取り２回目後
                    drwpen.Color = drwcolor2
                    drwpen.Color = System.Drawing.Color.Black
                    drawarcs(g, drwpen, DwX0 + StcX, DwY0 - StcY, CInt(StcR), CInt(StcR), CInt(StcAs * 180 / 3.14159265358979), CInt(StcAe * 180 / 3.14159265358979))

                    drwpen.Color = drwcolor3
                    drwpen.Color = System.Drawing.Color.Black
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                    ' The corner radius is the distance from the snapped click to the corner
                    ' point.
                    Wp = Math.Sqrt((Wx1 - CpX2) ^ 2 + (Wy1 - CpY2) ^ 2)
                    ' ArcCorner fills A: A(1, *) and A(2, *) become the new inner ends of the
                    ' lines through CpX1 and CpX3, A(3, *) becomes the arc centre, and Rt and St
                    ' the arc angles. A return of 1 swaps the angles and also which line gets
                    ' which pair of points.
                    nofig = UTLSUB.ArcCorner(CpX1, CpY1, CpX2, CpY2, CpX3, CpY3, Wp, A, Rt, St)
                    If (nofig = 1) Then
                        dwk1 = Rt
                        Rt = St
                        St = dwk1
                        DPT(WkN1).FX1 = CpX3
                        DPT(WkN1).FY1 = CpY3
                        DPT(WkN1).FP1 = A(2, 1)
                        DPT(WkN1).FP2 = A(2, 2)
                        DPT(WkN2).FX1 = CpX1
                        DPT(WkN2).FY1 = CpY1
                        DPT(WkN2).FP1 = A(1, 1)
                        DPT(WkN2).FP2 = A(1, 2)
                    Else
                        DPT(WkN1).FX1 = CpX1
                        DPT(WkN1).FY1 = CpY1
                        DPT(WkN1).FP1 = A(1, 1)
                        DPT(WkN1).FP2 = A(1, 2)
                        DPT(WkN2).FX1 = CpX3
                        DPT(WkN2).FY1 = CpY3
                        DPT(WkN2).FP1 = A(2, 1)
                        DPT(WkN2).FP2 = A(2, 2)
                    End If
                    ' The arc takes a new slot; the capacity check at the top of the left-button
                    ' branch has already returned if DPN equals UBound(DPT).
                    DPN = DPN + 1
                    DPT(DPN).FDT = 3
                    DPT(DPN).FX1 = A(3, 1)
                    DPT(DPN).FY1 = A(3, 2)
                    DPT(DPN).FP1 = Wp
                    DPT(DPN).FP2 = Rt
                    DPT(DPN).FP3 = St
                    drwpen.Color = drwcolor1
                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(DPT(DPN).FP3 * 180 / 3.14159265358979))

                    drwpen.Color = drwcolor1
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                    drwpen.Color = drwcolor1
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                    ' Back to step 40, so another corner can be rounded straight away.
                    CmdNum = 40
                    Status1Text.Text = "面取りする線分①を指示..."
                    Status2Text.Text = ""
                    XorFlag = 0
                    DrawDrawData(True)

                Case 100
                    ' The previous selection is first drawn again, ending in drwcolor1; then the
                    ' shape under the click is found and highlighted in drwcolor3.
                    If (WkN1 > 0) Then
                        Select Case DPT(WkN1).FDT
                            Case 1 ' 直線選択
                                drwpen.Color = drwcolor3
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                drwpen.Color = drwcolor1
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                            Case 2 ' 円選択
                                drwpen.Color = drwcolor1
                                If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), 0, 360)
                            Case 3 ' 円弧選択
                                drwpen.Color = drwcolor1
                                If DPT(WkN1).FP1 > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP2 * 180 / 3.14159265358979), CInt(DPT(WkN1).FP3 * 180 / 3.14159265358979))
                        End Select
                    End If

                    ' Tolerance is 2 units; a result of 0 clears the selection.
                    WkN1 = GetDrawObject(Wx1, Wy1, 2)
                    If (WkN1 > 0) Then
                        Select Case DPT(WkN1).FDT
                            Case 1 ' 直線選択
                                drwpen.Color = drwcolor1
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                drwpen.Color = drwcolor3
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                Status2Text.Text = "直線(" & Format(WkN1, "0") & ")"
                            Case 2 ' 円選択
                                drwpen.Color = drwcolor3
                                drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), 0, 360)
                                Status2Text.Text = "円(" & Format(WkN1, "0") & ")"
                            Case 3 ' 円弧選択
                                drwpen.Color = drwcolor3
                                drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP2 * 180 / 3.14159265358979), CInt(DPT(WkN1).FP3 * 180 / 3.14159265358979))
                                Status2Text.Text = "円弧(" & Format(WkN1, "0") & ")"
                        End Select
                    End If

            End Select
            ' The free-slot count is refreshed after every left click.
            CountText.Text = Format(UBound(DPT) - DPN, "0")

        ElseIf (Btn = 2) Then '（右ボタン）
            ' Steps 21, 32 and 42 are the ones that accept a typed radius.
            If ((CmdNum = 21) Or (CmdNum = 32) Or (CmdNum = 42)) Then
                Status1Text.Text = "半径："
            End If
        End If
        DrawAreaPicture.Refresh()
    End Sub

    ''' <summary>
    ''' Draws the preview for the current step. XorFlag -1 means a preview from the last move is on
    ''' the bitmap, so it is drawn over in black before the new one is drawn in drwcolor2. MouseDown
    ''' sets XorFlag to 0 after each step, so the first move that follows erases nothing.
    ''' </summary>
    Private Sub DrawAreaPicture_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DrawAreaPicture.MouseMove

        Dim Btn, Shft As Short
        Dim X, Y As Single
        Dim Wx1, Wy1 As Double
        Dim Sn As Short
        Dim Lx1, Ly1 As Double
        Dim theta, Wp As Double
        Dim A(3, 2) As Double
        Dim St, Rt As Double

        Btn = e.Button \ 1048576        '1 :左 ,2:右, 4 : 中
        Shft = Control.ModifierKeys \ 65536  'Shift+2, Ctrl+4, Alt+ 1 = 7 
        X = e.X                         'クリックされた位置（offset)を返します。
        Y = e.Y                         'クリックされた位置（offset)を返します。
        ' Boolean True becomes -1 in an Or with a Short, so this exits while any button is held or
        ' when CmdNum is 40 or 41. Example: no button with CmdNum 40 gives 0 Or -1 = -1.
        If ((Btn Or (CmdNum = 40) Or (CmdNum = 41)) <> 0) Then Exit Sub
        Wx1 = X - DwX0
        Wy1 = DwY0 - Y
        Sn = GetSnapPoint(Wx1, Wy1)
        XPosText.Text = Format(Wx1, "###0")
        YPosText.Text = Format(Wy1, "###0")

        ' Stored shapes are redrawn without clearing, so parts covered by the black overdraw of
        ' the old preview reappear.
        DrawDrawData(False)

        Select Case CmdNum
            Case 10
            Case 11     ' 直線描画

                If (XorFlag = -1) Then
                    drwpen.Color = Color.Black
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                Else
                    XorFlag = -1
                End If
                ' Same horizontal/vertical lock as in MouseDown, so the preview matches the
                ' segment a click would store.
                If ZahyoType = -1 Then
                    If Math.Abs(Wx1 - DPT(DPN).FX1) > Math.Abs(Wy1 - DPT(DPN).FY1) Then
                        Wy1 = DPT(DPN).FY1
                    Else
                        Wx1 = DPT(DPN).FX1
                    End If
                End If

                ' StcX and StcY keep the preview end, so the next move and the other handlers can
                ' draw over this exact line.
                StcX = Wx1
                StcY = Wy1
                drwpen.Color = drwcolor2
                g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)

            Case 21     ' 円描画
                If (XorFlag = -1) Then
                    drwpen.Color = Color.Black
                    If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)
                Else
                    XorFlag = -1
                End If
                ' The circle radius uses the raw pointer position, not the snapped Wx1, Wy1.
                StcR = Math.Sqrt((X - DwX0 - DPT(DPN).FX1) ^ 2 + (DwY0 - Y - DPT(DPN).FY1) ^ 2)
                drwpen.Color = drwcolor2
                If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)
                Status2Text.Text = "半径=" & Format(StcR, "0.0")

            Case 31     ' 円弧描画
                If (XorFlag = -1) Then
                    drwpen.Color = Color.Black
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                    If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)

                Else
                    XorFlag = -1
                End If

                StcX = Wx1
                StcY = Wy1
                ' In step 31 both the radius circle and the line from the centre to the pointer
                ' are previewed.
                StcR = Math.Sqrt((StcX - DPT(DPN).FX1) ^ 2 + (StcY - DPT(DPN).FY1) ^ 2)
                drwpen.Color = drwcolor2
                g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                drwpen.Color = drwcolor2
                If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)
                Status2Text.Text = "半径=" & Format(StcR, "0.0")

            Case 32     ' 円弧描画（半径指示）
                If (XorFlag = -1) Then
                    drwpen.Color = Color.Black
                    If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(StcAng * 180 / 3.14159265358979))
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                Else
                    XorFlag = -1
                End If

                Lx1 = Wx1 - DPT(DPN).FX1
                Ly1 = Wy1 - DPT(DPN).FY1
                ' Pointer angle about the centre; the preview arc runs from the stored start angle
                ' FP2 to it.
                StcAng = UTLSUB.ArcTan(Lx1, Ly1)
                StcX = Wx1
                StcY = Wy1
                ' The radius was fixed in step 31, so only the angle follows the pointer.
                StcR = DPT(DPN).FP1
                drwpen.Color = drwcolor2
                If StcR > 0 Then drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(StcAng * 180 / 3.14159265358979))
                g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
            Case 42     ' 面取り２回目
                ' The corner radius is the distance from the raw pointer to the corner point CpX2,
                ' CpY2.
                Wp = Math.Sqrt((X - DwX0 - CpX2) ^ 2 + (DwY0 - Y - CpY2) ^ 2)
                Status2Text.Text = "面取り半径=" & Format(Wp, "0.0")
                Sn = UTLSUB.ArcCorner(CpX1, CpY1, CpX2, CpY2, CpX3, CpY3, Wp, A, Rt, St)
                ' Same swap as in MouseDown step 42, so the preview arc has the angles a click
                ' would store.
                If (Sn = 1) Then
                    theta = Rt
                    Rt = St
                    St = theta
                End If

                If (XorFlag = -1) Then
                    drwpen.Color = Color.Black
                    If StcR > 0 Then drawarcs(g, drwpen, DwX0 + StcX, DwY0 - StcY, CInt(StcR), CInt(StcR), CInt(StcAs * 180 / 3.14159265358979), CInt(StcAe * 180 / 3.14159265358979))
                Else
                    XorFlag = -1
                End If

                ' Keeps the preview arc, so the click or Enter that ends step 42 can draw over it.
                StcX = A(3, 1)
                StcY = A(3, 2)
                StcR = Wp
                StcAs = Rt
                StcAe = St
                drwpen.Color = drwcolor2
                If StcR > 0 Then drawarcs(g, drwpen, DwX0 + StcX, DwY0 - StcY, CInt(StcR), CInt(StcR), CInt(StcAs * 180 / 3.14159265358979), CInt(StcAe * 180 / 3.14159265358979))


        End Select
        DrawAreaPicture.Refresh()
    End Sub

    ''' <summary>
    ''' Snaps (Wx1, Wy1) in place and returns -1 when it moved the point, else 0. With bit 2 of
    ''' SnapMode set, the first line end, circle centre, arc centre or arc end in table order that
    ''' lies within SnpSp on both axes is taken; grid snapping with bit 1 runs only when bit 2 is
    ''' off.
    ''' </summary>
    Private Function GetSnapPoint(ByRef Wx1 As Double, ByRef Wy1 As Double) As Short
        Dim Fnd As Short
        Dim I As Short
        Dim StcX2, StcY2 As Double
        Fnd = 0

        If (SnapMode And 2) = 2 Then
            For I = 1 To DPN

                Select Case DPT(I).FDT
                    Case 1              '直線
                        ' The test uses a square of half-side SnpSp, not a circle: with SnpSp 5, a
                        ' point 4 off on each axis still snaps.
                        If Math.Abs(DPT(I).FX1 - Wx1) <= SnpSp And Math.Abs(DPT(I).FY1 - Wy1) <= SnpSp Then
                            Wx1 = DPT(I).FX1
                            Wy1 = DPT(I).FY1
                            Fnd = -1
                            GoTo L2000
                        End If
                        If Math.Abs(DPT(I).FP1 - Wx1) <= SnpSp And Math.Abs(DPT(I).FP2 - Wy1) <= SnpSp Then
                            Wx1 = DPT(I).FP1
                            Wy1 = DPT(I).FP2
                            Fnd = -1
                            GoTo L2000
                        End If
                    Case 2              '円
                        If Math.Abs(DPT(I).FX1 - Wx1) <= SnpSp And Math.Abs(DPT(I).FY1 - Wy1) <= SnpSp Then
                            Wx1 = DPT(I).FX1
                            Wy1 = DPT(I).FY1
                            Fnd = -1
                            GoTo L2000
                        End If
                    Case 3              '円弧
                        If Math.Abs(DPT(I).FX1 - Wx1) <= SnpSp And Math.Abs(DPT(I).FY1 - Wy1) <= SnpSp Then
                            Wx1 = DPT(I).FX1
                            Wy1 = DPT(I).FY1
                            Fnd = -1
                            GoTo L2000
                        End If
                        ' An arc end point follows from centre, radius and angle: centre (0, 0),
                        ' radius 10 and FP2 0 give (10, 0).
                        StcX2 = DPT(I).FX1 + DPT(I).FP1 * Math.Cos(DPT(I).FP2)
                        StcY2 = DPT(I).FY1 + DPT(I).FP1 * Math.Sin(DPT(I).FP2)
                        If (Math.Abs(StcX2 - Wx1) <= SnpSp) And (Math.Abs(StcY2 - Wy1) <= SnpSp) Then
                            Wx1 = StcX2
                            Wy1 = StcY2
                            Fnd = -1
                            GoTo L2000
                        End If
                        StcX2 = DPT(I).FX1 + DPT(I).FP1 * Math.Cos(DPT(I).FP3)
                        StcY2 = DPT(I).FY1 + DPT(I).FP1 * Math.Sin(DPT(I).FP3)
                        If (Math.Abs(StcX2 - Wx1) <= SnpSp) And (Math.Abs(StcY2 - Wy1) <= SnpSp) Then
                            Wx1 = StcX2
                            Wy1 = StcY2
                            Fnd = -1
                            GoTo L2000
                        End If
                End Select
            Next I
        ElseIf (SnapMode And 1) = 1 Then
            ' Rounds to the nearest multiple of XStp, with halves going away from zero. With XStp
            ' 10, 23 becomes 28 \ 10 = 2 and so 20, 27 becomes 30, and -23 becomes -20.
            Wx1 = ((Wx1 + Math.Sign(Wx1) * (XStp / 2)) \ XStp) * XStp
            Wy1 = ((Wy1 + Math.Sign(Wy1) * (YStp / 2)) \ YStp) * YStp
            Fnd = -1
        End If


' Every match jumps here, so the first hit ends the search.
L2000:
        GetSnapPoint = Fnd
    End Function
    Private Sub DrawAreaPicture_MouseUp(sender As Object, e As MouseEventArgs) Handles DrawAreaPicture.MouseUp

    End Sub


    Private Sub DrawAreaPicture_Move(sender As Object, e As System.EventArgs) Handles DrawAreaPicture.Move

    End Sub

    Private Sub DrawAreaPicture_Paint(sender As Object, e As PaintEventArgs) Handles DrawAreaPicture.Paint

    End Sub

    ''' <summary>
    ''' Prepares the form: creates the bitmap and its Graphics and saves DPT into DPB and DPN into
    ''' DPNB for RetTool. It zeroes the DPT slots past DPN, resets snapping, grid, colours and the
    ''' selection step, and then draws.
    ''' </summary>
    Private Sub init()
        Dim bmp As Bitmap
        Dim I As Short
        Dim J As Short
        Dim K As Short

        ' The bitmap takes the size the picture has at this moment.
        bmp = New Bitmap(DrawAreaPicture.Size.Width, DrawAreaPicture.Size.Height)
        DrawAreaPicture.Image = bmp
        g = Graphics.FromImage(DrawAreaPicture.Image)

        ' DPBテーブルのクリア
        For K = 0 To DPB.Length - 1
            DPB(K) = New DrmInterface.FileInc.T_TekiyouTbl
        Next K
        ' DPB slots 1 to 20 are zeroed before the copy, and DPT slots past DPN get FDT 0, so
        ' leftovers never appear as shapes.
        For I = 1 To 20
            DPB(I).FDT = 0
            DPB(I).TekiyouCODE = 0
            DPB(I).FX1 = 0
            DPB(I).FY1 = 0
            DPB(I).FP1 = 0
            DPB(I).FP2 = 0
            DPB(I).FP3 = 0
            If (I > DPN) Then
                DPT(I).FDT = 0
                DPT(I).TekiyouCODE = 0
                DPT(I).FX1 = 0
                DPT(I).FY1 = 0
                DPT(I).FP1 = 0
                DPT(I).FP2 = 0
                DPT(I).FP3 = 0
            End If
        Next I

        For J = 1 To DPN
            DPB(J).FDT = DPT(J).FDT
            DPB(J).TekiyouCODE = DPT(J).TekiyouCODE
            DPB(J).FX1 = DPT(J).FX1
            DPB(J).FY1 = DPT(J).FY1
            DPB(J).FP1 = DPT(J).FP1
            DPB(J).FP2 = DPT(J).FP2
            DPB(J).FP3 = DPT(J).FP3
        Next J
        ' RetTool restores DPN from this saved count.
        DPNB = DPN
        selectedIcon = 0
        ZahyoType = 0
        SnapMode = 0
        ' Grid step 10 and snap tolerance 5, in model units.
        XStp = 10
        YStp = 10
        SnpSp = 5
        drwcolor0 = color0        '画面背景色
        drwcolor1 = color14       '入力データ色
        drwcolor2 = color12       '照査結果色（梁）
        drwcolor3 = color11       '照査結果色（柱）
        Status1Text.Text = "描画データを指示(削除:[DEL]ｷｰを押す)..."
        Status2Text.Text = ""
        CmdNum = 100
        WkN1 = 0
        ' GridFlag must be -1 before drawing, because DrawDrawData calls DrawGrid, which sets DwX0
        ' and DwY0, only when it is -1.
        GridFlag = -1


        ' With no entries only the grid is drawn; otherwise the existing entries are recentred and
        ' scaled before the first draw.
        If DPN = 0 Then
            DrawGrid(g)
        Else
            ResizeDrawData()
            DrawDrawData(True)
        End If
        CountText.Text = Format(UBound(DPT) - DPN, "0")
        UpdateIcon()
    End Sub

    ''' <summary>
    ''' Returns the index of the line (FDT 1) nearest to (Wx, Wy) within Ws, or 0. Perpendicular
    ''' gives the distance Wk and must return -1 for a line to count; because the test uses &lt;=, a
    ''' later line at the same distance replaces an earlier one.
    ''' </summary>
    Private Function GetLineData(ByVal Wx As Double, ByVal Wy As Double, ByVal Ws As Double) As Short
        Dim I As Short
        Dim Fnd As Integer
        Dim Wk As Double
        Dim Wse As Double
        Dim CpX, CpY As Double

        GetLineData = 0
        Wse = Ws
        For I = 1 To DPN
            If (DPT(I).FDT = 1) Then
                Fnd = Perpendicular(DPT(I).FX1, DPT(I).FY1, DPT(I).FP1, DPT(I).FP2, Wx, Wy, CpX, CpY, Wk, 0)
                If ((Fnd = -1) And (Wk <= Ws And Wk <= Wse)) Then
                    GetLineData = I
                    Wse = Wk
                End If
            End If
        Next I

    End Function

    ''' <summary>
    ''' Returns the index of the shape near (Wx1, Wy1) within Ws, or 0. Lines use the perpendicular
    ''' distance and keep the nearest. Circles and arcs match when their distance from the centre
    ''' differs from the radius by at most Ws; such a match replaces any earlier one and sets Wse to
    ''' that distance from the centre.
    ''' </summary>
    Private Function GetDrawObject(ByRef Wx1 As Double, ByRef Wy1 As Double, ByRef Ws As Double) As Short
        Dim WBack As Short
        Dim I As Short
        Dim Fnd As Integer

        Dim LCx, LCy, CCx, CCy, Lwk As Double
        Dim CStart, CEnd, CLn, ArcAngle As Double
        Dim Wse As Double

        WBack = 0
        Wse = Ws
        For I = 1 To DPN

            Select Case DPT(I).FDT
                Case 1 '直線

                    Fnd = Perpendicular(DPT(I).FX1, DPT(I).FY1, DPT(I).FP1, DPT(I).FP2, Wx1, Wy1, CCx, CCy, Lwk, 0)
                    If ((Fnd = -1) And (Lwk <= Ws And Lwk <= Wse)) Then
                        WBack = I
                        Wse = Lwk
                    End If
                Case 2 '円
                    CLn = Math.Sqrt((Wx1 - DPT(I).FX1) ^ 2 + (Wy1 - DPT(I).FY1) ^ 2)
                    ' Example: centre (0, 0), radius 50 and a click at (51, 0) give CLn 51, within
                    ' Ws 2 of the radius.
                    If (Math.Abs(CLn - DPT(I).FP1) <= Ws) Then
                        WBack = I
                        Wse = CLn
                    End If
                Case 3 '円弧
                    CLn = Math.Sqrt((Wx1 - DPT(I).FX1) ^ 2 + (Wy1 - DPT(I).FY1) ^ 2)
                    If (Math.Abs(CLn - DPT(I).FP1) <= Ws) Then
                        LCx = Wx1 - DPT(I).FX1
                        LCy = Wy1 - DPT(I).FY1
                        ArcAngle = ArcTan(LCx, LCy)
                        CStart = DPT(I).FP2
                        CEnd = DPT(I).FP3
                        ' An arc that crosses angle 0 has its start above its end, so the end is
                        ' raised by 2π and so is a pointer angle below the start. Example: start
                        ' 5.5, end 0.5 and pointer 0.2 become end 6.78 and pointer 6.48, which
                        ' lies inside the range.
                        If CStart > CEnd Then
                            CEnd = CEnd + (3.14159265358979 * 2)
                            If ArcAngle < CStart Then ArcAngle = ArcAngle + (3.14159265358979 * 2)
                        End If
                        If (ArcAngle >= CStart) And (ArcAngle <= CEnd) Then
                            WBack = I
                            Wse = CLn
                        End If
                    End If
            End Select
        Next I
        GetDrawObject = WBack

    End Function

    ''' <summary>
    ''' Each time the form is activated the picture background turns black and the tool buttons are
    ''' brought in line with the shared flags.
    ''' </summary>
    Private Sub Draw_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        DrawAreaPicture.BackColor = Color.Black
        Me.UpdateIcon()
    End Sub

    Private Sub Draw_Deactivate(sender As Object, e As EventArgs) Handles Me.Deactivate

    End Sub

    Private Sub Draw_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
    End Sub

    ''' <summary>
    ''' Escape cancels the open line segment, Delete removes the selected shape, digit and period
    ''' keys build a typed radius in Status1Text, and Enter applies that radius in steps 21, 32 and
    ''' 42. Every key ends with a full redraw.
    ''' </summary>
    Private Sub Draw_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim I As Integer
        Dim Tx, Rt, St As Double
        Dim A(3, 2) As Double

        Dim retm As System.Text.RegularExpressions.Match
        Dim re As System.Text.RegularExpressions.Regex
        Dim Fn As Integer
        Dim Sn As Short
        Dim Wp As Double
        Select Case e.KeyCode
            Case Keys.Escape
                If (CmdNum = 11) Then
                    drwpen.Color = drwcolor0
                    g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                    Status1Text.Text = "直線の始点を指示..."
                    DPN = DPN - 1
                    CmdNum = 10
                    XorFlag = 0
                End If
            Case Keys.Delete
                ' Delete works only in selection mode with a shape chosen.
                If (CmdNum = 100) And (WkN1 > 0) Then
                    Select Case DPT(WkN1).FDT
                        Case 1
                            drwpen.Color = drwcolor0
                            g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                        Case 2
                            drwpen.Color = drwcolor0
                            If (DPT(WkN1).FP1 > 0) Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), 0, 360)
                        Case 3
                            drwpen.Color = drwcolor0
                            If (DPT(WkN1).FP1 > 0) Then drawarcs(g, drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP1), CInt(DPT(WkN1).FP2 * 180 / 3.14159265358979), CInt(DPT(WkN1).FP3 * 180 / 3.14159265358979))
                    End Select
                    Status2Text.Text = ""

                    ' Later entries move down one slot. Example: DPN 5 and WkN1 2 move entries 3,
                    ' 4 and 5 to 2, 3 and 4, mark slot 5 empty and leave DPN at 4.
                    For I = WkN1 To DPN - 1
                        DPT(I).FDT = DPT(I + 1).FDT
                        DPT(I).TekiyouCODE = DPT(I + 1).TekiyouCODE
                        DPT(I).FX1 = DPT(I + 1).FX1
                        DPT(I).FY1 = DPT(I + 1).FY1
                        DPT(I).FP1 = DPT(I + 1).FP1
                        DPT(I).FP2 = DPT(I + 1).FP2
                        DPT(I).FP3 = DPT(I + 1).FP3
                    Next I
                    DPT(DPN).FDT = 0
                    DPN = DPN - 1
                    WkN1 = 0

                End If
            Case Keys.Enter
                Fn = 0
                ' Takes the first run of digits in the status text, so any decimal part after a
                ' period is lost: "半径：12.5" gives 12.
                re = New System.Text.RegularExpressions.Regex("(?<no>\d+)")
                retm = re.Match(Status1Text.Text)
                If (retm.Success = True) Then
                    Fn = CInt(retm.Groups(1).Value)
                End If


                ' A value of 0, or no digits at all, leaves the step as it is.
                If Fn > 0 Then
                    Select Case CmdNum
                        Case 21 '円描画
                                ' The typed value becomes the circle radius, and the tool returns
                                ' to step 20.
                                DPT(DPN).FP1 = Fn

                                drwpen.Color = drwcolor2
                                drwpen.Color = System.Drawing.Color.Black
                                drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(StcR), CInt(StcR), 0, 360)

                                g.DrawLine(drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), DwX0 + StcX, DwY0 - StcY)
                                drwpen.Color = drwcolor1
                                drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(DPT(DPN).FP3 * 180 / 3.14159265358979))
                                Status1Text.Text = "円の中心を指示..."
                                Status2Text.Text = ""
                                CmdNum = 20
                                XorFlag = 0

                        Case 32 '円弧描画
                                ' Sets the arc radius; the step stays at 32, so the end angle
                                ' still comes from a click.
                                DPT(DPN).FP1 = Fn
                                Status1Text.Text = "円弧の終点を指示(半径入力:右ﾎﾞﾀﾝをｸﾘｯｸ)..."
                                Status2Text.Text = ""

                        Case 42     ' 面取り２回目
                                drwpen.Color = drwcolor2
                                drwpen.Color = System.Drawing.Color.Black
                                drawarcs(g, drwpen, DwX0 + StcX, DwY0 - StcY, CInt(StcR), CInt(StcR), CInt(StcAs * 180 / 3.14159265358979), CInt(StcAe * 180 / 3.14159265358979))

                                drwpen.Color = drwcolor3
                                drwpen.Color = System.Drawing.Color.Black
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))

                                ' Wp is the typed corner radius; the corner is then applied as a
                                ' click in step 42 would apply it, with the same swap when
                                ' ArcCorner returns 1.
                                Wp = Fn
                                If Wp > 0 Then
                                    Sn = UTLSUB.ArcCorner(CpX1, CpY1, CpX2, CpY2, CpX3, CpY3, Wp, A, Rt, St)
                                    If (Sn = 1) Then
                                        Tx = Rt
                                        Rt = St
                                        St = Tx
                                        DPT(WkN1).FX1 = CpX3
                                        DPT(WkN1).FY1 = CpY3
                                        DPT(WkN1).FP1 = A(2, 1)
                                        DPT(WkN1).FP2 = A(2, 2)
                                        DPT(WkN2).FX1 = CpX1
                                        DPT(WkN2).FY1 = CpY1
                                        DPT(WkN2).FP1 = A(1, 1)
                                        DPT(WkN2).FP2 = A(1, 2)
                                    Else
                                        DPT(WkN1).FX1 = CpX1
                                        DPT(WkN1).FY1 = CpY1
                                        DPT(WkN1).FP1 = A(1, 1)
                                        DPT(WkN1).FP2 = A(1, 2)
                                        DPT(WkN2).FX1 = CpX3
                                        DPT(WkN2).FY1 = CpY3
                                        DPT(WkN2).FP1 = A(2, 1)
                                        DPT(WkN2).FP2 = A(2, 2)
                                    End If
                                    DPN = DPN + 1
                                    DPT(DPN).FDT = 3
                                    DPT(DPN).FX1 = A(3, 1)
                                    DPT(DPN).FY1 = A(3, 2)
                                    DPT(DPN).FP1 = Wp
                                    DPT(DPN).FP2 = Rt
                                    DPT(DPN).FP3 = St
                                    drwpen.Color = drwcolor1
                                    drawarcs(g, drwpen, CInt(DwX0 + DPT(DPN).FX1), CInt(DwY0 - DPT(DPN).FY1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP1), CInt(DPT(DPN).FP2 * 180 / 3.14159265358979), CInt(DPT(DPN).FP3 * 180 / 3.14159265358979))
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                                Else
                                    DPT(WkN1).FDT = 1
                                    DPT(WkN1).FX1 = CpX1
                                    DPT(WkN1).FY1 = CpY1
                                    DPT(WkN1).FP1 = CpX2
                                    DPT(WkN1).FP2 = CpY2
                                    DPT(WkN2).FDT = 1
                                    DPT(WkN2).FX1 = CpX2
                                    DPT(WkN2).FY1 = CpY2
                                    DPT(WkN2).FP1 = CpX3
                                    DPT(WkN2).FP2 = CpY3
                                    drwpen.Color = drwcolor1
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN1).FX1), CInt(DwY0 - DPT(WkN1).FY1), CInt(DwX0 + DPT(WkN1).FP1), CInt(DwY0 - DPT(WkN1).FP2))
                                    g.DrawLine(drwpen, CInt(DwX0 + DPT(WkN2).FX1), CInt(DwY0 - DPT(WkN2).FY1), CInt(DwX0 + DPT(WkN2).FP1), CInt(DwY0 - DPT(WkN2).FP2))
                                End If
                                CmdNum = 40
                                Status1Text.Text = "面取りする線分①を指示..."
                                Status2Text.Text = ""
                                XorFlag = 0
                    End Select
                End If
            Case Else
                ' KeyValue 190 is the period key on the main keyboard and 48 to 57 are the top-row
                ' digits; keypad keys do not match.
                If e.KeyValue = 190 Then
                    Status1Text.Text += "."
                End If
                If (e.KeyValue >= 48 And e.KeyValue <= 57) Then
                    Status1Text.Text += (e.KeyValue - 48).ToString
                End If

        End Select
        ' Clears away previews and draws the table as it now stands.
        DrawDrawData(True)

    End Sub

End Class
