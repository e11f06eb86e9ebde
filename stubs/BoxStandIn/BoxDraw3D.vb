' Stand-in for the outside calculation program that starts the viewer (not part of the product):
' its 3D drawing module (I3Ddraw). Units are metres: X right, Y up (section centred on 0, 0),
' the length along Z from +L/2 to -L/2. Walls are one KUTAI/POLYGON object, each bar one
' TEKKIN/CYLINDER object whose ColorIndex is its bar number (1 S1, 2 S2, 3 H1, 4 H2).
Imports OpenTK

Public Class BoxDraw3D
   Implements I3Ddraw

   Private Shared ReadOnly Palette() As Color = {Color.White, Color.Red, Color.Orange, Color.Yellow, Color.Cyan}
   Private Shared ReadOnly BarNames() As String = {"", "S1 外側主鉄筋", "S2 内側主鉄筋", "H1 外側配力筋", "H2 内側配力筋"}

   Private m As BoxModel

   Public Function CreateFileInc3D(ByRef data As Object, ByRef nBaseData As InputBaseData, ByRef nMageSize As InputMageSizeData, ByRef output As FileInc3D) As Boolean Implements I3Ddraw.CreateFileInc3D
      Dim dd As BoxDrawData = TryCast(data, BoxDrawData)
      If dd Is Nothing OrElse dd.Model Is Nothing Then
         Throw New DrmException(If(dd IsNot Nothing AndAlso dd.Errors.Count > 0, dd.Errors(0), "入力データがありません"))
      End If
      m = dd.Model
      Dim p As BoxInput = m.Inp
      Dim rows As List(Of BarRow) = m.Schedule(nBaseData, nMageSize)
      If output Is Nothing Then output = New FileInc3D

      ' walls: 4 outer, 4 inner and 2 x 4 end faces
      Dim wall As New FileInc3D.T_ObjectInfo
      wall.Initialize()
      Dim x0 As Double = 0, x1 As Double = p.T, x2 As Double = p.T + p.B, x3 As Double = m.Bo
      Dim y0 As Double = 0, y1 As Double = p.T, y2 As Double = p.T + p.H, y3 As Double = m.Ho
      Dim z0 As Double = 0, z1 As Double = p.L
      Side(wall, x0, y0, x3, y0, -Vector3.UnitY)
      Side(wall, x0, y3, x3, y3, Vector3.UnitY)
      Side(wall, x0, y0, x0, y3, -Vector3.UnitX)
      Side(wall, x3, y0, x3, y3, Vector3.UnitX)
      Side(wall, x1, y1, x2, y1, Vector3.UnitY)
      Side(wall, x1, y2, x2, y2, -Vector3.UnitY)
      Side(wall, x1, y1, x1, y2, Vector3.UnitX)
      Side(wall, x2, y1, x2, y2, -Vector3.UnitX)
      For Each z As Double In {z0, z1}
         Dim n As Vector3 = If(z = z0, Vector3.UnitZ, -Vector3.UnitZ)
         EndFace(wall, x0, y0, x3, y1, z, n)
         EndFace(wall, x0, y2, x3, y3, z, n)
         EndFace(wall, x0, y1, x1, y2, z, n)
         EndFace(wall, x2, y1, x3, y2, z, n)
      Next
      output.LstObject.Add(wall)

      ' hoops: from the middle of the top leg round all four corners and on by the lap
      Dim hoops()() As Double = {m.OuterHoop, m.InnerHoop}
      For k As Integer = 0 To 1
         Dim h() As Double = hoops(k), row As BarRow = rows(k)
         Dim r As Double = BoxModel.BendRadius(nMageSize, row.Dia) + row.Dia / 2
         Dim xm As Double = (h(0) + h(2)) / 2
         Dim xe As Double = Math.Max(xm - row.Lap, h(0) + r + row.Dia)
         For Each z As Double In m.HoopZ
            Dim bar As FileInc3D.T_ObjectInfo = NewBar(row, r)
            For Each pt As Double() In {New Double() {xm, h(3)}, New Double() {h(0), h(3)}, New Double() {h(0), h(1)},
                                        New Double() {h(2), h(1)}, New Double() {h(2), h(3)}, New Double() {xe, h(3)}}
               bar.Vertex.Add(V3(pt(0), pt(1), z))
            Next
            output.LstObject.Add(bar)
         Next
      Next
      ' distribution bars: straight, cover to cover
      Dim dists() As List(Of PointF) = {m.DistOuter, m.DistInner}
      For k As Integer = 0 To 1
         For Each pt As PointF In dists(k)
            Dim bar As FileInc3D.T_ObjectInfo = NewBar(rows(2 + k), 0)
            bar.Vertex.Add(V3(pt.X, pt.Y, p.Cover))
            bar.Vertex.Add(V3(pt.X, pt.Y, p.L - p.Cover))
            output.LstObject.Add(bar)
         Next
      Next
      Return True
   End Function

   Private Function NewBar(row As BarRow, r As Double) As FileInc3D.T_ObjectInfo
      Dim bar As New FileInc3D.T_ObjectInfo
      bar.Initialize()
      bar.Type = FileInc3D.OBJECT_TYPE.TEKKIN
      bar.VertexType = FileInc3D.VERTEX_TYPE.CYLINDER
      bar.ColorIndex = row.Bango
      bar.CylinderDiameter = CSng(row.Dia / 1000)
      bar.CylinderCurveRadius = CSng(r / 1000)
      Return bar
   End Function

   ' section mm (x, y) and length position z mm to model metres
   Private Function V3(x As Double, y As Double, z As Double) As Vector3
      Return New Vector3(CSng((x - m.Bo / 2) / 1000), CSng((y - m.Ho / 2) / 1000), CSng((m.Inp.L / 2 - z) / 1000))
   End Function

   ' a face running the whole length, through the section line (xa, ya)-(xb, yb)
   Private Sub Side(o As FileInc3D.T_ObjectInfo, xa As Double, ya As Double, xb As Double, yb As Double, n As Vector3)
      Quad(o, V3(xa, ya, 0), V3(xb, yb, 0), V3(xb, yb, m.Inp.L), V3(xa, ya, m.Inp.L), n)
   End Sub

   Private Sub EndFace(o As FileInc3D.T_ObjectInfo, xa As Double, ya As Double, xb As Double, yb As Double, z As Double, n As Vector3)
      Quad(o, V3(xa, ya, z), V3(xb, ya, z), V3(xb, yb, z), V3(xa, yb, z), n)
   End Sub

   ' one convex quad, wound counter-clockwise seen from the side its normal points to, with
   ' planar texture coordinates in metres
   Private Sub Quad(o As FileInc3D.T_ObjectInfo, a As Vector3, b As Vector3, c As Vector3, d As Vector3, n As Vector3)
      Dim pts() As Vector3 = {a, b, c, d}
      If Vector3.Dot(Vector3.Cross(b - a, c - a), n) < 0 Then pts = New Vector3() {a, d, c, b}
      Dim poly As New FileInc3D.T_PolygonInfo
      poly.Initialize()
      o.Normal.Add(n)
      For Each v As Vector3 In pts
         o.Vertex.Add(v)
         If Math.Abs(n.X) > 0.5 Then
            o.TexCoord.Add(New Vector2(v.Z, v.Y))
         ElseIf Math.Abs(n.Y) > 0.5 Then
            o.TexCoord.Add(New Vector2(v.X, v.Z))
         Else
            o.TexCoord.Add(New Vector2(v.X, v.Y))
         End If
         poly.Add(o.Vertex.Count - 1, o.Normal.Count - 1, o.TexCoord.Count - 1)
      Next
      o.Polygon.Add(poly)
   End Sub

   Public Function GetColor(ColorIndex As Integer) As OpenTK.Graphics.Color4 Implements I3Ddraw.GetColor
      Dim c As Color = If(ColorIndex > 0 And ColorIndex < Palette.Length, Palette(ColorIndex), Palette(0))
      Return New OpenTK.Graphics.Color4(c.R, c.G, c.B, c.A)
   End Function

   ''' <summary>A small form with one button per bar; each opens a ColorDialog. Returns the number of colours changed.</summary>
   Public Function SetupColorDialog() As Integer Implements I3Ddraw.SetupColorDialog
      Try
         Dim cols() As Color = CType(Palette.Clone(), Color())
         Using f As New Form With {.Text = "鉄筋の色", .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False,
                                   .StartPosition = FormStartPosition.CenterParent, .ClientSize = New Size(240, 4 * 30 + 50)}
            For i As Integer = 1 To 4
               Dim idx As Integer = i
               Dim bt As New Button With {.Text = BarNames(i), .Left = 12, .Top = 12 + (i - 1) * 30, .Width = 216, .BackColor = cols(i)}
               AddHandler bt.Click, Sub()
                                       Using cd As New ColorDialog With {.Color = cols(idx)}
                                          If cd.ShowDialog() = DialogResult.OK Then
                                             cols(idx) = cd.Color
                                             bt.BackColor = cd.Color
                                          End If
                                       End Using
                                    End Sub
               f.Controls.Add(bt)
            Next
            Dim ok As New Button With {.Text = "OK", .Left = 72, .Top = 4 * 30 + 16, .Width = 75, .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "キャンセル", .Left = 153, .Top = 4 * 30 + 16, .Width = 75, .DialogResult = DialogResult.Cancel}
            f.Controls.Add(ok)
            f.Controls.Add(cancel)
            f.AcceptButton = ok
            f.CancelButton = cancel
            If f.ShowDialog() <> DialogResult.OK Then Return 0
         End Using
         Dim changed As Integer = 0
         For i As Integer = 1 To 4
            If cols(i).ToArgb() <> Palette(i).ToArgb() Then
               Palette(i) = cols(i)
               changed += 1
            End If
         Next
         Return changed
      Catch ex As Exception
         MsgBox(ex.Message, MsgBoxStyle.Critical)
         Return 0
      End Try
   End Function
End Class
