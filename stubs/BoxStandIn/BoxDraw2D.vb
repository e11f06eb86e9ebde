' Stand-in for the outside calculation program that starts the viewer (not part of the product):
' its 2D drawing module (I2Ddraw). It writes the structure drawing and the rebar drawing of the
' box section into a FileInc through the FileInc's own *Set methods. Coordinates are real mm
' relative to each object's origin; text heights are paper mm.
Public Class BoxDraw2D
   Implements I2Ddraw

   Private Shared ReadOnly Scales() As Integer = {10, 20, 25, 30, 40, 50, 60, 80, 100, 150, 200, 250, 300, 400, 500}

   Public Function CreateDataInstance() As Object Implements I2Ddraw.CreateDataInstance
      Return New BoxDrawData
   End Function

   Private Shared Function PickScale(w As Double, h As Double) As Integer
      For Each s As Integer In Scales
         If w / s <= 1 And h / s <= 1 Then Return s
      Next
      Return Scales(Scales.Length - 1)
   End Function

   ''' <summary>Structure drawing, page 1: 1 section, 2 side view, 3 title.</summary>
   Public Function KouzouDraw(ByRef data As Object, ByRef output As FileInc) As Boolean Implements I2Ddraw.KouzouDraw
      Dim dd As BoxDrawData = TryCast(data, BoxDrawData)
      If dd Is Nothing Then Throw New DrmException("描画データがありません")
      Dim errs As List(Of String) = BoxCheck.KouzouErrors(dd.Input, -1)
      If errs.Count > 0 Then Throw New DrmException(errs(0))
      Dim p As BoxInput = dd.Input
      Dim Bo As Double = p.B + 2 * p.T, Ho As Double = p.H + 2 * p.T
      Dim scl As Integer = PickScale((Bo + p.L) / 290, Ho / 170)
      Dim w As New DrawWriter(output, "構造図 " & p.Title, scl)
      Dim u As Double = scl

      w.BeginObject("断面図", 1, 0, 50, 110)
      w.Rect(0, 0, Bo, Ho, FileInc.LY_OLINE)
      w.Rect(p.T, p.T, p.T + p.B, p.T + p.H, FileInc.LY_OLINE)
      w.HDim(0, p.T, 0, -10 * u)
      w.HDim(p.T, p.T + p.B, 0, -10 * u)
      w.HDim(p.T + p.B, Bo, 0, -10 * u)
      w.HDim(0, Bo, -10 * u, -20 * u)
      w.VDim(0, p.T, 0, -10 * u)
      w.VDim(p.T, p.T + p.H, 0, -10 * u)
      w.VDim(p.T + p.H, Ho, 0, -10 * u)
      w.VDim(0, Ho, -10 * u, -20 * u)
      w.CenterText(Bo / 2, -32 * u, "断面図", 5, FileInc.LY_OTHER)

      w.BeginObject("側面図", 1, 0, 50 + Bo / scl + 50, 110)
      w.Rect(0, 0, p.L, Ho, FileInc.LY_OLINE)
      w.Line(0, p.T, p.L, p.T, FileInc.LY_OLINE, lt:=2)
      w.Line(0, p.T + p.H, p.L, p.T + p.H, FileInc.LY_OLINE, lt:=2)
      w.HDim(0, p.L, 0, -10 * u)
      w.VDim(0, Ho, p.L, p.L + 10 * u)
      w.CenterText(p.L / 2, -32 * u, "側面図", 5, FileInc.LY_OTHER)

      w.BeginObject("表題", 1, 0, 230, 30)
      w.Text(0, 8 * u, "構造図 " & p.Title, 7, FileInc.LY_TITLE)
      w.Text(0, 0, "S=1:" & scl, 4, FileInc.LY_TITLE)
      w.Finish()
      Return True
   End Function

   ''' <summary>Rebar drawing. Page 1: 1 bar section, 2 bending shapes, 3 title.
   ''' Page 2: 4 bar table (HenkTekinNo -1), 5 title. Then TekkinTbl, TekiyouTbl and extents.</summary>
   Public Function HaikinDraw(ByRef data As Object, ByRef nBaseData As InputBaseData, ByRef nMageSize As InputMageSizeData, ByRef output As FileInc) As Boolean Implements I2Ddraw.HaikinDraw
      Dim dd As BoxDrawData = TryCast(data, BoxDrawData)
      If dd Is Nothing Then Throw New DrmException("描画データがありません")
      If dd.Model Is Nothing Then Throw New DrmException(If(dd.Errors.Count > 0, dd.Errors(0), "入力データがありません"))
      Dim m As BoxModel = dd.Model, p As BoxInput = dd.Input
      Dim bd As InputBaseData = nBaseData
      If bd Is Nothing Then
         bd = New InputBaseData
         bd.Initialize()
      End If
      Dim rows As List(Of BarRow) = m.Schedule(bd, nMageSize)
      Dim scl As Integer = PickScale(m.Bo / 150, m.Ho / 170)
      Dim w As New DrawWriter(output, "配筋図 " & p.Title, scl)
      Dim u As Double = scl

      ' 1: bar section
      w.BeginObject("配筋断面図", 1, 0, 50, 100)
      w.Rect(0, 0, m.Bo, m.Ho, FileInc.LY_OLINE)
      w.Rect(p.T, p.T, p.T + p.B, p.T + p.H, FileInc.LY_OLINE)
      Dim r As Double = 0
      If p.MainDia >= bd.iMageKei Then r = BoxModel.BendRadius(nMageSize, p.MainDia) + p.MainDia / 2
      Hoop(w, m.OuterHoop, r, rows(0))
      Hoop(w, m.InnerHoop, r, rows(1))
      For Each pt As PointF In m.DistOuter
         w.Circle(pt.X, pt.Y, p.DistDia / 2, FileInc.LY_SSECT, bango:=3, no:=1)
      Next
      For Each pt As PointF In m.DistInner
         w.Circle(pt.X, pt.Y, p.DistDia / 2, FileInc.LY_SSECT, bango:=4, no:=2)
      Next
      w.HDim(0, m.Bo, 0, -10 * u)
      w.VDim(0, m.Ho, 0, -10 * u)
      ' call-outs on the right, one per bar
      Dim xEnd As Double = m.Bo + 55 * u
      CallOut(w, m.OuterHoop(2), m.Ho * 0.8, xEnd, rows(0))
      CallOut(w, m.InnerHoop(2), m.Ho * 0.62, xEnd, rows(1))
      Dim pts() As List(Of PointF) = {m.DistOuter, m.DistInner}
      For k As Integer = 0 To 1
         Dim maxX As Single = Single.MinValue, target As Double = m.Ho * (0.44 - 0.18 * k)
         For Each pt As PointF In pts(k)
            maxX = Math.Max(maxX, pt.X)
         Next
         Dim best As PointF = Nothing, bestD As Double = Double.MaxValue
         For Each pt As PointF In pts(k)
            If pt.X >= maxX - 1 And Math.Abs(pt.Y - target) < bestD Then
               best = pt
               bestD = Math.Abs(pt.Y - target)
            End If
         Next
         CallOut(w, best.X + p.DistDia / 2, best.Y, xEnd, rows(2 + k))
      Next
      w.CenterText(m.Bo / 2, -24 * u, "配筋断面図", 5, FileInc.LY_OTHER)

      ' 2: bending shapes, schematic, one cell of 80 x 48 paper mm each
      w.BeginObject("加工図", 1, 0, 50 + m.Bo / scl + 80, 250)
      For i As Integer = 0 To rows.Count - 1
         Bending(w, rows(i), 0, -i * 50 * u, u)
      Next

      ' 3: title
      w.BeginObject("表題", 1, 0, 230, 30)
      w.Text(0, 8 * u, "配筋図 " & p.Title, 7, FileInc.LY_TITLE)
      w.Text(0, 0, "S=1:" & scl, 4, FileInc.LY_TITLE)

      ' 4: bar table, page 2
      w.BeginObject("鉄筋表", 2, -1, 40, 250)
      Table(w, rows, u, bd)
      w.BeginObject("表題", 2, 0, 230, 30)
      w.Text(0, 0, "鉄筋表 " & p.Title, 7, FileInc.LY_TITLE)

      For Each row As BarRow In rows
         output.TekkinTblSet(row.Bango, row.Kigou, row.No, row.Dia, CSng(row.Length), row.Count, CSng(row.UnitMass), CSng(row.BarMass), CSng(row.Mass), 1, 1, 0)
      Next
      output.CreateTekiyouTbl()
      w.Finish()
      Return True
   End Function

   ' A hoop in the section: horizontal legs on layer 2, vertical on layer 1, corners as arcs of
   ' radius r (r = 0: sharp corners).
   Private Sub Hoop(w As DrawWriter, h() As Double, r As Double, row As BarRow)
      Dim x1 = h(0), y1 = h(1), x2 = h(2), y2 = h(3)
      w.Line(x1 + r, y1, x2 - r, y1, FileInc.LY_SBARH, bango:=row.Bango, no:=row.No)
      w.Line(x1 + r, y2, x2 - r, y2, FileInc.LY_SBARH, bango:=row.Bango, no:=row.No)
      w.Line(x1, y1 + r, x1, y2 - r, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
      w.Line(x2, y1 + r, x2, y2 - r, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
      If r > 0 Then
         w.Arc(x1 + r, y1 + r, r, Math.PI, Math.PI / 2, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
         w.Arc(x2 - r, y1 + r, r, Math.PI * 1.5, Math.PI / 2, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
         w.Arc(x2 - r, y2 - r, r, 0, Math.PI / 2, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
         w.Arc(x1 + r, y2 - r, r, Math.PI / 2, Math.PI / 2, FileInc.LY_SBARV, bango:=row.Bango, no:=row.No)
      End If
   End Sub

   ' Leader from the bar at (x, y) to xEnd, with the label split into one text per field:
   ' mark 16, number 17, diameter 18, count 19.
   Private Sub CallOut(w As DrawWriter, x As Double, y As Double, xEnd As Double, row As BarRow)
      Dim g As Integer = w.NewGroup()
      Dim u As Double = w.Scl
      w.Circle(x, y, 0.6 * u, FileInc.LY_HIKI, g:=g, dp:=FileInc.DRAW_PARAM.CIRCLE)
      w.Line(x, y, xEnd, y, FileInc.LY_HIKI, g:=g, dp:=FileInc.DRAW_PARAM.HIKIYA)
      Dim h As Double = 3
      Dim tx As Double = xEnd - 42 * u, ty As Double = y + 1 * u
      tx = w.Text(tx, ty, row.Kigou, h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, syu:=16, g:=g)
      tx = w.Text(tx, ty, CStr(row.No), h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, syu:=17, g:=g) + u
      tx = w.Text(tx, ty, "D", h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, g:=g)
      tx = w.Text(tx, ty, CStr(row.Dia), h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, syu:=18, g:=g)
      tx = w.Text(tx, ty, "@" & row.Pitch, h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, g:=g) + u
      tx = w.Text(tx, ty, CStr(row.Count), h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, syu:=19, g:=g)
      w.Text(tx, ty, "本", h, FileInc.LY_HIKI, bango:=row.Bango, no:=row.No, g:=g)
   End Sub

   ' The bending shape of one bar in a cell whose top-left is (x0, y0): lines on layer 11 with
   ' pen 2 (read by CreateTekiyouTbl), leg lengths on layer 12, the label with codes 25-29.
   Private Sub Bending(w As DrawWriter, row As BarRow, x0 As Double, y0 As Double, u As Double)
      Dim pen As Integer = FileInc.PEN2
      Dim top As Double = y0 - 12 * u
      Dim h As Double = 3
      Dim tx As Double = w.Text(x0, y0 - 6 * u, row.Kigou, h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No, syu:=25)
      tx = w.Text(tx, y0 - 6 * u, CStr(row.No), h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No, syu:=26) + u
      tx = w.Text(tx, y0 - 6 * u, "D", h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No)
      tx = w.Text(tx, y0 - 6 * u, CStr(row.Dia), h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No, syu:=27) + u
      tx = w.Text(tx, y0 - 6 * u, CStr(row.Count), h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No, syu:=28)
      tx = w.Text(tx, y0 - 6 * u, "本  L=", h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No)
      w.Text(tx, y0 - 6 * u, row.Length.ToString("0"), h, FileInc.LY_KAKO, bango:=row.Bango, no:=row.No, syu:=29)
      If row.IsHoop Then
         Dim k As Double = Math.Min(60 * u / row.W, 26 * u / row.Hgt)
         Dim sw As Double = row.W * k, sh As Double = row.Hgt * k, x1 As Double = x0 + 8 * u, y1 As Double = top - sh
         w.Line(x1, y1, x1 + sw, y1, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
         w.Line(x1 + sw, y1, x1 + sw, top, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
         w.Line(x1 + sw, top, x1, top, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
         w.Line(x1, top, x1, y1, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
         If row.Lap > 0 Then
            Dim lk As Double = Math.Min(row.Lap * k, sw * 0.8)
            w.Line(x1 + (sw - lk) / 2, top - 1.5 * u, x1 + (sw + lk) / 2, top - 1.5 * u, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
            w.Text(x1 + sw + 2 * u, top - 3 * u, "重ね " & row.Lap.ToString("0"), 2.5, FileInc.LY_KSUNP, bango:=row.Bango, no:=row.No)
         End If
         w.CenterText(x1 + sw / 2, y1 - 4 * u, row.W.ToString("0"), 2.5, FileInc.LY_KSUNP)
         w.Text(x1 - 2 * u, y1 + sh / 2 - w.Width(row.Hgt.ToString("0"), 2.5) / 2, row.Hgt.ToString("0"), 2.5, FileInc.LY_KSUNP, ang:=Math.PI / 2)
      Else
         w.Line(x0 + 8 * u, top - 6 * u, x0 + 68 * u, top - 6 * u, FileInc.LY_KAKO, pen:=pen, bango:=row.Bango, no:=row.No)
         w.CenterText(x0 + 38 * u, top - 11 * u, row.W.ToString("0"), 2.5, FileInc.LY_KSUNP)
      End If
   End Sub

   ' The bar table: header, one row per bar (codes 30-38 as the rebar table editor writes them),
   ' one subtotal per diameter and the total. Top-left corner at the object origin.
   Private Sub Table(w As DrawWriter, rows As List(Of BarRow), u As Double, bd As InputBaseData)
      Dim colW() As Double = {20, 16, 22, 16, 24, 22, 26}
      Dim heads() As String = {"記号", "径", "長さ(mm)", "本数", "単位質量", "1本質量", "質量(kg)"}
      Dim dias As New List(Of Integer)
      For Each row As BarRow In rows
         If Not dias.Contains(row.Dia) Then dias.Add(row.Dia)
      Next
      Dim nRows As Integer = 1 + rows.Count + dias.Count + 1
      Dim rh As Double = 8 * u, total As Double = 0
      For Each cw As Double In colW
         total += cw * u
      Next
      For i As Integer = 0 To nRows
         w.Line(0, -i * rh, total, -i * rh, FileInc.LY_HWAKU, syu:=3)
      Next
      Dim x As Double = 0
      For c As Integer = 0 To colW.Length
         w.Line(x, 0, x, -nRows * rh, FileInc.LY_HWAKU, syu:=3)
         If c < colW.Length Then
            w.CenterText(x + colW(c) * u / 2, -rh + 2.5 * u, heads(c), 3, FileInc.LY_HNUM)
            x += colW(c) * u
         End If
      Next
      Dim mf As String = BoxModel.MassFormat(bd.iOneKeta), jf As String = BoxModel.MassFormat(bd.iJKeta)
      Dim y As Double = -rh
      For Each row As BarRow In rows
         y -= rh
         Dim cx As Double = 0, ty As Double = y + 2.5 * u
         Dim tx As Double = w.Text(cx + 4 * u, ty, row.Kigou, 3, FileInc.LY_HNUM, bango:=row.Bango, syu:=30)
         w.Text(tx, ty, CStr(row.No), 3, FileInc.LY_HNUM, bango:=row.Bango, syu:=31)
         cx += colW(0) * u
         tx = w.Text(cx + 4 * u, ty, "D", 3, FileInc.LY_HNUM, bango:=row.Bango, syu:=3)
         w.Text(tx, ty, CStr(row.Dia), 3, FileInc.LY_HNUM, bango:=row.Bango, syu:=33)
         Dim vals() As String = {row.Length.ToString("0"), CStr(row.Count), row.UnitMass.ToString("0.000"), row.BarMass.ToString(mf), row.Mass.ToString(jf)}
         For c As Integer = 0 To 4
            cx += colW(c + 1) * u
            w.RightText(cx + colW(c + 2) * u - 2 * u, ty, vals(c), 3, FileInc.LY_HNUM, row.Bango, CByte(34 + c))
         Next
      Next
      Dim sum As Double = 0
      For Each d As Integer In dias
         Dim s As Double = 0
         For Each row As BarRow In rows
            If row.Dia = d Then s += row.Mass
         Next
         sum += s
         y -= rh
         w.Text(4 * u, y + 2.5 * u, "D" & d & " 小計", 3, FileInc.LY_HNUM)
         w.RightText(total - 2 * u, y + 2.5 * u, s.ToString(jf), 3, FileInc.LY_HNUM, 0, 0)
      Next
      y -= rh
      w.Text(4 * u, y + 2.5 * u, "合計", 3, FileInc.LY_HNUM)
      w.RightText(total - 2 * u, y + 2.5 * u, sum.ToString(jf), 3, FileInc.LY_HNUM, 0, 0)
   End Sub
End Class

''' <summary>Writes the elements of one FileInc through its *Set methods, numbering the objects 1..n.</summary>
Friend Class DrawWriter
   Public ReadOnly F As FileInc
   Public ReadOnly Scl As Integer
   Private m_obj As Byte
   Private m_group As Integer

   Public Sub New(f As FileInc, title As String, scl As Integer)
      Me.F = f
      Me.Scl = scl
      f.RecVolSet(title, 0, Now, "A3", scl, 297, 420, 10, 10, 10)
   End Sub

   ''' <summary>A new object on a page, its origin at paper mm (px, py).</summary>
   Public Sub BeginObject(name As String, page As Integer, henkTekinNo As Integer, px As Double, py As Double)
      F.KanriTblSet(name, 0, page, henkTekinNo, True)
      m_obj = CByte(F.KanriTbl.Count)
      F.LyJOUHOUTblSet(m_obj, px * Scl, py * Scl, 0, 0, 0, 0, True)
   End Sub

   Public Function NewGroup() As Integer
      m_group += 1
      Return m_group
   End Function

   Public Sub Line(x1 As Double, y1 As Double, x2 As Double, y2 As Double, layer As Integer, Optional pen As Integer = 0, Optional lt As Integer = 0,
                   Optional bango As Integer = 0, Optional no As Integer = 0, Optional syu As Integer = 0, Optional g As Integer = 0,
                   Optional dp As FileInc.DRAW_PARAM = FileInc.DRAW_PARAM.NORMAL)
      F.PrmDrwTblSet(m_obj, 11, CByte(layer), CByte(syu), bango, no, CByte(pen), CByte(lt), x1, y1, x2, y2, 0, "", g, dp, 0)
   End Sub

   Public Sub Rect(x1 As Double, y1 As Double, x2 As Double, y2 As Double, layer As Integer)
      Line(x1, y1, x2, y1, layer)
      Line(x2, y1, x2, y2, layer)
      Line(x2, y2, x1, y2, layer)
      Line(x1, y2, x1, y1, layer)
   End Sub

   Public Sub Circle(cx As Double, cy As Double, r As Double, layer As Integer, Optional bango As Integer = 0, Optional no As Integer = 0,
                     Optional g As Integer = 0, Optional dp As FileInc.DRAW_PARAM = FileInc.DRAW_PARAM.NORMAL)
      F.PrmDrwTblSet(m_obj, 3, CByte(layer), 0, bango, no, 0, 0, cx, cy, r, 0, 0, "", g, dp, 0)
   End Sub

   ''' <summary>An arc: centre, radius, start angle and sweep in radians.</summary>
   Public Sub Arc(cx As Double, cy As Double, r As Double, a0 As Double, sweep As Double, layer As Integer, Optional bango As Integer = 0, Optional no As Integer = 0)
      F.PrmDrwTblSet(m_obj, 13, CByte(layer), 0, bango, no, 0, 0, cx, cy, r, a0, sweep, "", 0, FileInc.DRAW_PARAM.NORMAL, 0)
   End Sub

   ''' <summary>A text at its baseline start; h in paper mm. Returns the x just after it.</summary>
   Public Function Text(x As Double, y As Double, s As String, h As Double, layer As Integer, Optional ang As Double = 0, Optional bango As Integer = 0,
                        Optional no As Integer = 0, Optional syu As Integer = 0, Optional g As Integer = 0) As Double
      F.PrmDrwTblSet(m_obj, 2, CByte(layer), CByte(syu), bango, no, 0, 0, x, y, ang, h, h, s, g, FileInc.DRAW_PARAM.MOJI, 0)
      Return x + Width(s, h)
   End Function

   Public Sub CenterText(x As Double, y As Double, s As String, h As Double, layer As Integer)
      Text(x - Width(s, h) / 2, y, s, h, layer)
   End Sub

   Public Sub RightText(x As Double, y As Double, s As String, h As Double, layer As Integer, bango As Integer, syu As Byte)
      Text(x - Width(s, h), y, s, h, layer, bango:=bango, syu:=syu)
   End Sub

   ''' <summary>Estimated text width in real mm: half-width characters 0.7 h, others h.</summary>
   Public Function Width(s As String, h As Double) As Double
      Dim n As Double = 0
      For Each c As Char In s
         n += If(AscW(c) < 256, 0.7, 1.0)
      Next
      Return n * h * Scl
   End Function

   ''' <summary>A horizontal dimension of x1..x2 measured from the line y = yFrom, drawn at y = yDim.</summary>
   Public Sub HDim(x1 As Double, x2 As Double, yFrom As Double, yDim As Double)
      Dim g As Integer = NewGroup(), u As Double = Scl, sg As Double = Math.Sign(yDim - yFrom)
      Dim dp As FileInc.DRAW_PARAM = FileInc.DRAW_PARAM.SUNPO
      Line(x1, yFrom + sg * u, x1, yDim + sg * 2 * u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(x2, yFrom + sg * u, x2, yDim + sg * 2 * u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(x1, yDim, x2, yDim, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(x1 - u, yDim - u, x1 + u, yDim + u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(x2 - u, yDim - u, x2 + u, yDim + u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Dim s As String = (x2 - x1).ToString("0")
      F.PrmDrwTblSet(m_obj, 2, FileInc.LY_HSUNP, 0, 0, 0, 0, 0, (x1 + x2) / 2 - Width(s, 2.5) / 2, yDim + u, 0, 2.5, 2.5, s, g, dp, 0)
   End Sub

   ''' <summary>A vertical dimension of y1..y2 measured from the line x = xFrom, drawn at x = xDim.</summary>
   Public Sub VDim(y1 As Double, y2 As Double, xFrom As Double, xDim As Double)
      Dim g As Integer = NewGroup(), u As Double = Scl, sg As Double = Math.Sign(xDim - xFrom)
      Dim dp As FileInc.DRAW_PARAM = FileInc.DRAW_PARAM.SUNPO
      Line(xFrom + sg * u, y1, xDim + sg * 2 * u, y1, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(xFrom + sg * u, y2, xDim + sg * 2 * u, y2, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(xDim, y1, xDim, y2, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(xDim - u, y1 - u, xDim + u, y1 + u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Line(xDim - u, y2 - u, xDim + u, y2 + u, FileInc.LY_HSUNP, g:=g, dp:=dp)
      Dim s As String = (y2 - y1).ToString("0")
      F.PrmDrwTblSet(m_obj, 2, FileInc.LY_HSUNP, 0, 0, 0, 0, 0, xDim - u, (y1 + y2) / 2 - Width(s, 2.5) / 2, Math.PI / 2, 2.5, 2.5, s, g, dp, 0)
   End Sub

   ''' <summary>Element counts per object, then the extents.</summary>
   Public Sub Finish()
      For i As Integer = 0 To F.KanriTbl.Count - 1
         Dim n As Integer = 0
         For Each e As FileInc.T_PrmDrwTbl3 In F.PrmDrwTbl
            If e.ObjName = i + 1 Then n += 1
         Next
         F.KanriTbl(i).ObjCnt = n
      Next
      F.YuukouSet()
   End Sub
End Class
