' Stand-in for the outside calculation program that starts the viewer (not part of the product):
' the input of a single-cell box section, its checks, and the geometry and bar schedule computed
' from it. All sizes are mm.
Imports System.Xml.Serialization

''' <summary>The input values (IInput data), saved as the input file.</summary>
Public Class BoxInput
   Public Title As String = ""
   Public B As Integer          ' inner width
   Public H As Integer          ' inner height
   Public T As Integer          ' member thickness
   Public L As Integer          ' length
   Public Cover As Integer
   Public MainDia As Integer    ' hoops (main bars)
   Public MainPitch As Integer
   Public DistDia As Integer    ' distribution bars
   Public DistPitch As Integer

   Public Function Copy() As BoxInput
      Return CType(MemberwiseClone(), BoxInput)
   End Function
End Class

''' <summary>The drawing data (I2Ddraw data): the input and the model computed from it.</summary>
Public Class BoxDrawData
   Public Input As New BoxInput
   Public Model As BoxModel          ' Nothing while the input is not valid
   Public Errors As New List(Of String)
End Class

''' <summary>One row of the bar schedule.</summary>
Public Class BarRow
   Public Bango As Integer
   Public Kigou As String
   Public No As Integer
   Public Dia As Integer
   Public Pitch As Integer
   Public IsHoop As Boolean
   Public W As Double            ' hoop centre-line width, or straight length
   Public Hgt As Double          ' hoop centre-line height
   Public Lap As Double
   Public Length As Double       ' rounded length
   Public Count As Integer
   Public UnitMass As Double
   Public BarMass As Double
   Public Mass As Double
End Class

''' <summary>The section geometry computed from valid input.</summary>
Public Class BoxModel
   Public Inp As BoxInput
   Public Bo, Ho As Double
   ' hoop centre-line rectangles: x1, y1, x2, y2 (origin = outer bottom-left corner)
   Public OuterHoop(3), InnerHoop(3) As Double
   Public DistOuter As New List(Of PointF)
   Public DistInner As New List(Of PointF)
   Public HoopZ As New List(Of Double)

   Public Sub New(inp As BoxInput)
      Me.Inp = inp
      Bo = inp.B + 2 * inp.T
      Ho = inp.H + 2 * inp.T
      Dim c As Double = inp.Cover, D As Double = inp.MainDia, d2 As Double = inp.DistDia
      Dim a As Double = c + D / 2
      OuterHoop = New Double() {a, a, Bo - a, Ho - a}
      InnerHoop = New Double() {inp.T - a, inp.T - a, inp.T + inp.B + a, inp.T + inp.H + a}
      Dim e As Double = c + D + d2 / 2
      LoopPoints(e, e, Bo - e, Ho - e, DistOuter)
      LoopPoints(inp.T - e, inp.T - e, inp.T + inp.B + e, inp.T + inp.H + e, DistInner)
      Dim n As Integer = CInt(Math.Floor((inp.L - 2 * c) / inp.MainPitch)) + 1
      Dim z0 As Double = (inp.L - (n - 1) * inp.MainPitch) / 2
      For i As Integer = 0 To n - 1
         HoopZ.Add(z0 + i * inp.MainPitch)
      Next
   End Sub

   ' Bars spaced evenly along each face, at most DistPitch apart, counter-clockwise from the
   ' bottom-left corner; each corner once.
   Private Sub LoopPoints(x1 As Double, y1 As Double, x2 As Double, y2 As Double, pts As List(Of PointF))
      Dim cx() As Double = {x1, x2, x2, x1, x1}
      Dim cy() As Double = {y1, y1, y2, y2, y1}
      For f As Integer = 0 To 3
         Dim len As Double = Math.Abs(cx(f + 1) - cx(f)) + Math.Abs(cy(f + 1) - cy(f))
         Dim n As Integer = CInt(Math.Ceiling(len / Inp.DistPitch))
         For i As Integer = 0 To n - 1
            pts.Add(New PointF(CSng(cx(f) + (cx(f + 1) - cx(f)) * i / n), CSng(cy(f) + (cy(f + 1) - cy(f)) * i / n)))
         Next
      Next
   End Sub

   Public ReadOnly Property Concrete As Double
      Get
         Return (Bo * Ho - CDbl(Inp.B) * Inp.H) * Inp.L / 1.0E+9
      End Get
   End Property

   ''' <summary>The four bar rows: S1 outer hoop, S2 inner hoop, H1 outer and H2 inner distribution bars.</summary>
   Public Function Schedule(bd As InputBaseData, ms As InputMageSizeData) As List(Of BarRow)
      If bd Is Nothing Then
         bd = New InputBaseData
         bd.Initialize()
      End If
      Dim rows As New List(Of BarRow)
      Dim D As Integer = Inp.MainDia
      Dim r As Double = BendRadius(ms, D) + D / 2
      Dim lap As Double = If(D < bd.iTugiKei, bd.iTugiBai * D, 0)
      Dim hoops()() As Double = {OuterHoop, InnerHoop}
      For k As Integer = 0 To 1
         Dim row As New BarRow With {.Bango = k + 1, .Kigou = "S", .No = k + 1, .Dia = D, .Pitch = Inp.MainPitch, .IsHoop = True}
         row.W = hoops(k)(2) - hoops(k)(0)
         row.Hgt = hoops(k)(3) - hoops(k)(1)
         row.Lap = lap
         Dim len As Double = 2 * (row.W + row.Hgt) + lap
         If bd.iMageGen = 1 Then len -= 4 * (2 * r - Math.PI * r / 2)
         row.Length = len
         row.Count = HoopZ.Count
         rows.Add(row)
      Next
      Dim dists() As List(Of PointF) = {DistOuter, DistInner}
      For k As Integer = 0 To 1
         Dim row As New BarRow With {.Bango = k + 3, .Kigou = "H", .No = k + 1, .Dia = Inp.DistDia, .Pitch = Inp.DistPitch}
         row.W = Inp.L - 2 * Inp.Cover
         row.Length = row.W
         row.Count = dists(k).Count
         rows.Add(row)
      Next
      Dim unit() As Double = {1, 5, 10, 50}
      For Each row As BarRow In rows
         row.Length = RoundBy(row.Length, unit(Clamp(bd.iTTani, 0, 3)), bd.iTMaru)
         ' nominal area to 4 significant digits, mass per metre (7.85 t/m3) to 3
         row.UnitMass = RoundSig(RoundSig(Math.PI / 4 * NominalDia(row.Dia) ^ 2, 4) * 0.00785, 3)
         row.BarMass = RoundDigits(row.Length / 1000 * row.UnitMass, bd.iOneKeta, bd.iOneMaru)
         row.Mass = RoundDigits(row.BarMass * row.Count, bd.iJKeta, bd.iJMaru)
      Next
      Return rows
   End Function

   ''' <summary>Bend radius R of a main bar from the selected bend set; DrmException when undefined.</summary>
   Public Shared Function BendRadius(ms As InputMageSizeData, D As Integer) As Double
      Dim m As InputMageSizeData.MageSize = Nothing
      If ms IsNot Nothing AndAlso ms.nTekkin IsNot Nothing Then m = TryCast(ms.nTekkin(D), InputMageSizeData.MageSize)
      If m Is Nothing Then Throw New DrmException("曲げ寸法が未定義です: D" & D)
      Return m.R
   End Function

   Private Shared Function RoundSig(v As Double, n As Integer) As Double
      Dim unit As Double = 10 ^ (Math.Floor(Math.Log10(v)) - n + 1)
      Return Math.Round(Math.Round(v / unit) * unit, 6)
   End Function

   Private Shared Function Clamp(v As Integer, lo As Integer, hi As Integer) As Integer
      Return Math.Max(lo, Math.Min(hi, v))
   End Function

   ' maru: 0 half up, 1 up, 2 down, 3 half down
   Public Shared Function RoundBy(v As Double, unit As Double, maru As Integer) As Double
      Dim q As Double = v / unit
      Select Case maru
         Case 1 : q = Math.Ceiling(q - 0.000001)
         Case 2 : q = Math.Floor(q + 0.000001)
         Case 3 : q = Math.Ceiling(q - 0.5)
         Case Else : q = Math.Floor(q + 0.5)
      End Select
      Return q * unit
   End Function

   ' keta: 0..3 decimals, 4 three significant digits
   Public Shared Function RoundDigits(v As Double, keta As Integer, maru As Integer) As Double
      If v <= 0 Then Return 0
      Dim unit As Double = If(keta >= 4, 10 ^ (Math.Floor(Math.Log10(v)) - 2), 10 ^ -Clamp(keta, 0, 3))
      Return Math.Round(RoundBy(v, unit, maru), 6)
   End Function

   Public Shared Function MassFormat(keta As Integer) As String
      Return If(keta <= 0 Or keta >= 4, "0.###", "0." & New String("0"c, Clamp(keta, 1, 3)))
   End Function
End Class

''' <summary>Input checks, one list of messages per item (index -1 = all items).</summary>
Public Module BoxCheck
   Public ReadOnly Diameters() As Integer = {6, 8, 10, 13, 16, 19, 22, 25, 29, 32, 35, 38, 41, 51}
   Private ReadOnly Nominal() As Double = {6.35, 7.94, 9.53, 12.7, 15.9, 19.1, 22.2, 25.4, 28.6, 31.8, 34.9, 38.1, 41.3, 50.8}

   Public Function NominalDia(D As Integer) As Double
      Dim i As Integer = Array.IndexOf(Diameters, D)
      Return If(i < 0, D, Nominal(i))
   End Function

   Private Sub Range(errs As List(Of String), name As String, v As Integer, lo As Integer, hi As Integer)
      If v < lo Then errs.Add(name & "=" & v & "mm は" & lo & "mm以上にしてください")
      If v > hi Then errs.Add(name & "=" & v & "mm は" & hi & "mm以下にしてください")
   End Sub

   Public Function KouzouErrors(inp As BoxInput, index As Integer) As List(Of String)
      Dim errs As New List(Of String)
      If inp Is Nothing Then
         errs.Add("入力データがありません")
         Return errs
      End If
      If index = -1 Or index = 0 Then
         Range(errs, "内空寸法: B", inp.B, 500, 10000)
         Range(errs, "内空寸法: H", inp.H, 500, 10000)
      End If
      If index = -1 Or index = 1 Then
         Range(errs, "部材厚: T", inp.T, 150, 1500)
         If inp.T >= 150 And inp.T > Math.Min(inp.B, inp.H) And Math.Min(inp.B, inp.H) > 0 Then
            errs.Add("部材厚: T=" & inp.T & "mm は内空寸法以下にしてください")
         End If
      End If
      If index = -1 Or index = 2 Then Range(errs, "延長: L", inp.L, 1000, 50000)
      Return errs
   End Function

   Public Function HaikinErrors(inp As BoxInput, index As Integer) As List(Of String)
      Dim errs As New List(Of String)
      If KouzouErrors(inp, -1).Count > 0 Then
         errs.Add("構造寸法を先に入力してください")
         Return errs
      End If
      Dim dOk As Boolean = Array.IndexOf(Diameters, inp.MainDia) >= 0
      Dim d2Ok As Boolean = Array.IndexOf(Diameters, inp.DistDia) >= 0
      If index = -1 Or index = 0 Then
         Range(errs, "かぶり", inp.Cover, 30, 150)
         If dOk And d2Ok And inp.Cover >= 30 Then
            Dim need As Integer = 2 * (inp.Cover + inp.MainDia + inp.DistDia) + Math.Max(25, inp.MainDia)
            If need > inp.T Then errs.Add("かぶり: 鉄筋が部材厚 T=" & inp.T & "mm に納まりません (必要 " & need & "mm)")
         End If
      End If
      If index = -1 Or index = 1 Then BarErrors(errs, "主鉄筋", inp.MainDia, inp.MainPitch, dOk)
      If index = -1 Or index = 2 Then BarErrors(errs, "配力筋", inp.DistDia, inp.DistPitch, d2Ok)
      Return errs
   End Function

   Private Sub BarErrors(errs As List(Of String), name As String, D As Integer, pitch As Integer, dOk As Boolean)
      If Not dOk Then
         errs.Add(name & ": 径 D" & D & " は " & String.Join(",", Diameters) & " のいずれかにしてください")
         Return
      End If
      Range(errs, name & ": ピッチ", pitch, D + Math.Max(25, D), 300)
   End Sub
End Module
