' Stand-in for AutoCAD (host program, not rebuilt): a drawing object as the program reads it through
' ActiveX. Only the members that Extract calls are here; each value is computed from the object's
' DXF geometry.
Imports System.Globalization

Namespace AcadStandIn

    Public Class AcadEntity

        Friend ReadOnly Doc As Drawing
        Public ReadOnly Pairs As List(Of DxfPair)
        ''' <summary>VERTEX and SEQEND of a POLYLINE; ATTRIB and SEQEND of an INSERT.</summary>
        Public ReadOnly Children As New List(Of AcadEntity)
        ''' <summary>Boundary of a REGION made by the REGION command (vertices and bulges in the WCS).</summary>
        Friend Boundary As List(Of Double())

        ' Properties that AcadCircle sets on a new circle.
        Public Color As Integer = 256
        ''' <summary>
        ''' Like Color above, these start at ByLayer defaults and are never read from the object's
        ''' group codes (62, 6, 48, 39). An object loaded from the file therefore reports the
        ''' defaults even when its DXF sets other values, unlike AutoCAD.
        ''' </summary>
        Public Linetype As String = "ByLayer"
        Public PlotStyleName As String = "ByLayer"
        Public LinetypeScale As Double = 1
        Public Thickness As Double

        Friend Sub New(ByVal d As Drawing, ByVal p As List(Of DxfPair))
            Doc = d
            Pairs = p
        End Sub

        Public ReadOnly Property DxfType As String
            Get
                Return Pairs(0).Value
            End Get
        End Property

        Public ReadOnly Property Handle As String
            Get
                Return If(Drawing.FindValue(Pairs, 5), "")
            End Get
        End Property

        Public Property Layer As String
            Get
                Return If(Drawing.FindValue(Pairs, 8), "0")
            End Get
            Set(value As String)
                SetValue(8, value)
            End Set
        End Property

        Public ReadOnly Property ObjectName As String
            Get
                Select Case DxfType
                    Case "LINE" : Return "AcDbLine"
                    Case "LWPOLYLINE" : Return "AcDbPolyline"
                    ' Flag 8 marks a 3D polyline. Meshes (flags 16 and 64) are also called
                    ' AcDb2dPolyline here, where AutoCAD names them AcDbPolygonMesh and
                    ' AcDbPolyFaceMesh.
                    Case "POLYLINE" : Return If((Int(70) And 8) <> 0, "AcDb3dPolyline", "AcDb2dPolyline")
                    Case "POINT" : Return "AcDbPoint"
                    Case "TEXT" : Return "AcDbText"
                    Case "MTEXT" : Return "AcDbMText"
                    Case "INSERT" : Return "AcDbBlockReference"
                    Case "ATTRIB" : Return "AcDbAttribute"
                    Case "ATTDEF" : Return "AcDbAttributeDefinition"
                    Case "CIRCLE" : Return "AcDbCircle"
                    Case "ARC" : Return "AcDbArc"
                    Case "ELLIPSE" : Return "AcDbEllipse"
                    Case "SPLINE" : Return "AcDbSpline"
                    Case "REGION" : Return "AcDbRegion"
                    Case "ACAD_TABLE" : Return "AcDbTable"
                    Case "MULTILEADER" : Return "AcDbMLeader"
                    ' Only type 1 maps to AcDbAlignedDimension. Every other type, including
                    ' angular, radial, diametric and ordinate, is called AcDbRotatedDimension
                    ' here, unlike AutoCAD.
                    Case "DIMENSION" : Return If((Int(70) And 7) = 1, "AcDbAlignedDimension", "AcDbRotatedDimension")
                    ' Other types keep the DXF spelling, such as AcDbHATCH, where AutoCAD gives
                    ' AcDbHatch.
                    Case Else : Return "AcDb" & DxfType
                End Select
            End Get
        End Property

        ' ---- reading group codes ----

        Private Function Num(ByVal code As Integer, Optional ByVal def As Double = 0) As Double
            Dim v = Drawing.FindValue(Pairs, code)
            Return If(v Is Nothing, def, Double.Parse(v, Drawing.Inv))
        End Function

        Private Function Int(ByVal code As Integer) As Integer
            Return CInt(Num(code))
        End Function

        Private Function Pt(ByVal code As Integer) As Double()
            Return {Num(code), Num(code + 10), Num(code + 20)}
        End Function

        Private Sub SetValue(ByVal code As Integer, ByVal value As String)
            For Each p In Pairs
                If p.Code = code Then p.Value = value : Return
            Next
            Pairs.Insert(1, New DxfPair(code, value))
        End Sub

        Private Function Values(ByVal code As Integer) As List(Of Double)
            Dim l As New List(Of Double)
            For Each p In Pairs
                If p.Code = code Then l.Add(Double.Parse(p.Value, Drawing.Inv))
            Next
            Return l
        End Function

        ' ---- points ----

        Public ReadOnly Property StartPoint As Double()
            Get
                ' Group 10 as stored: for an ARC this is the centre, not the start point that
                ' AutoCAD computes from the start angle.
                Return Pt(10)
            End Get
        End Property

        Public ReadOnly Property EndPoint As Double()
            Get
                Return Pt(11)
            End Get
        End Property

        Public ReadOnly Property Center As Double()
            Get
                Return WcsPt(10)
            End Get
        End Property

        Public ReadOnly Property InsertionPoint As Double()
            Get
                Return WcsPt(10)
            End Get
        End Property

        Public ReadOnly Property TextAlignmentPoint As Double()
            Get
                Return WcsPt(11)
            End Get
        End Property

        ''' <summary>The point in the WCS: a CIRCLE, ARC, TEXT, ATTRIB or INSERT keeps it in its OCS, an MTEXT in the WCS.</summary>
        Private Function WcsPt(ByVal code As Integer) As Double()
            Return If(DxfType = "MTEXT", Pt(code), Geo.OcsToWcs(Pt(code), Normal))
        End Function

        ''' <summary>AcAlignment from the horizontal (72) and vertical (73) justification.</summary>
        Public ReadOnly Property Alignment As Integer
            Get
                Dim h = Int(72)
                Select Case Int(73)
                    Case 3 : Return 6 + h
                    Case 2 : Return 9 + h
                    Case 1 : Return 12 + h
                    Case Else : Return h
                End Select
            End Get
        End Property

        Public ReadOnly Property Normal As Double()
            Get
                Return {Num(210), Num(220), Num(230, 1)}
            End Get
        End Property

        ''' <summary>
        ''' Only group 38 is read, so a POLYLINE, whose elevation is the z of its group 10, gives 0
        ''' here.
        ''' </summary>
        Public ReadOnly Property Elevation As Double
            Get
                Return Num(38)
            End Get
        End Property

        Public ReadOnly Property Closed As Boolean
            Get
                Return (Int(70) And 1) <> 0
            End Get
        End Property

        ''' <summary>LWPOLYLINE: x,y pairs in its OCS. 3D POLYLINE: x,y,z of each vertex. POINT: x,y,z.</summary>
        Public ReadOnly Property Coordinates As Double()
            Get
                Select Case DxfType
                    Case "LWPOLYLINE"
                        Dim l As New List(Of Double)
                        For Each v In PolyVertices()
                            l.Add(v(0)) : l.Add(v(1))
                        Next
                        Return l.ToArray()
                    Case "POLYLINE"
                        Dim l As New List(Of Double)
                        For Each c In Children
                            If c.DxfType = "VERTEX" Then l.AddRange(c.Pt(10))
                        Next
                        Return l.ToArray()
                    Case Else
                        Return Pt(10)
                End Select
            End Get
        End Property

        Public ReadOnly Property Coordinate(ByVal index As Integer) As Double()
            Get
                Dim v = PolyVertices()(index)
                Return {v(0), v(1)}
            End Get
        End Property

        Public Function GetBulge(ByVal index As Integer) As Double
            Return PolyVertices()(index)(2)
        End Function

        ''' <summary>Vertices of a LWPOLYLINE as x, y, bulge.</summary>
        Private Function PolyVertices() As List(Of Double())
            Dim l As New List(Of Double())
            For Each p In Pairs
                Select Case p.Code
                    Case 10 : l.Add({Double.Parse(p.Value, Drawing.Inv), 0, 0})
                    Case 20 : l(l.Count - 1)(1) = Double.Parse(p.Value, Drawing.Inv)
                    Case 42 : If l.Count > 0 Then l(l.Count - 1)(2) = Double.Parse(p.Value, Drawing.Inv)
                End Select
            Next
            Return l
        End Function

        ' ---- texts ----

        Public ReadOnly Property TextString As String
            Get
                Select Case DxfType
                    Case "MTEXT"
                        Dim s = ""
                        For Each p In Pairs
                            If p.Code = 3 Then s &= p.Value
                        Next
                        Return s & Drawing.FindValue(Pairs, 1)
                    Case "MULTILEADER"
                        Return Drawing.FindValue(Pairs, 304)
                    Case Else
                        Return Drawing.FindValue(Pairs, 1)
                End Select
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                Return Drawing.FindValue(Pairs, 2)
            End Get
        End Property

        Public Function GetAttributes() As Object()
            Return Children.Where(Function(c) c.DxfType = "ATTRIB").Cast(Of Object).ToArray()
        End Function

        Public ReadOnly Property Rows As Integer
            Get
                Return Int(91)
            End Get
        End Property

        Public ReadOnly Property Columns As Integer
            Get
                Return Int(92)
            End Get
        End Property

        ''' <summary>Cell texts of a table: the code-1 values after the column count, row by row.</summary>
        Public Function GetText(ByVal row As Integer, ByVal column As Integer) As String
            Dim cells As New List(Of String)
            Dim started = False
            For Each p In Pairs
                If p.Code = 92 Then started = True
                If started AndAlso p.Code = 1 Then cells.Add(p.Value)
            Next
            Dim i = row * Columns + column
            Return If(i < cells.Count, cells(i), "")
        End Function

        ' ---- measures ----

        Public ReadOnly Property Radius As Double
            Get
                Return Num(40)
            End Get
        End Property

        Public ReadOnly Property Circumference As Double
            Get
                Return 2 * Math.PI * Radius
            End Get
        End Property

        Public ReadOnly Property ArcLength As Double
            Get
                Dim sweep = (Num(51) - Num(50)) Mod 360
                If sweep <= 0 Then sweep += 360
                Return Radius * sweep * Math.PI / 180
            End Get
        End Property

        Public ReadOnly Property Length As Double
            Get
                Select Case DxfType
                    Case "LINE"
                        Return Geo.Norm(Geo.Minus(Pt(11), Pt(10)))
                    Case "LWPOLYLINE"
                        Return Shape.Perimeter(PolyVertices(), Closed)
                    Case "POLYLINE"
                        Dim c = Coordinates
                        Dim n = c.Length \ 3
                        Dim sum = 0.0
                        For i = 0 To n - 1
                            If i = n - 1 AndAlso Not Closed Then Exit For
                            Dim j = (i + 1) Mod n
                            sum += Math.Sqrt((c(3 * j) - c(3 * i)) ^ 2 + (c(3 * j + 1) - c(3 * i + 1)) ^ 2 + (c(3 * j + 2) - c(3 * i + 2)) ^ 2)
                        Next
                        Return sum
                    Case Else
                        Return CurveLength()
                End Select
            End Get
        End Property

        Public ReadOnly Property Area As Double
            Get
                Select Case DxfType
                    Case "CIRCLE"
                        Return Math.PI * Radius ^ 2
                    Case "ELLIPSE"
                        Dim a = Geo.Norm(Pt(11))
                        Dim b = a * Num(40)
                        Dim sweep = EllipseSweep()
                        Return a * b / 2 * (sweep - Math.Sin(sweep))
                    Case "LWPOLYLINE"
                        Return Math.Abs(Shape.SignedArea(PolyVertices()))
                    Case Else
                        ' A REGION with no Boundary and no code-10 pairs gets area 0 here, and
                        ' Centroid then divides 0 by 0. AutoCAD measures its real shape.
                        Return Math.Abs(Shape.SignedArea(RegionBoundary()))
                End Select
            End Get
        End Property

        Public ReadOnly Property Perimeter As Double
            Get
                Return Shape.Perimeter(RegionBoundary(), True)
            End Get
        End Property

        ''' <summary>Centre of area of a region, in the current UCS.</summary>
        Public ReadOnly Property Centroid As Double()
            Get
                Dim c = Shape.Centroid(RegionBoundary())
                Dim u = Doc.WcsToUcs({c(0), c(1), 0})
                Return {u(0), u(1)}
            End Get
        End Property

        Friend Function RegionBoundary() As List(Of Double())
            If Boundary IsNot Nothing Then Return Boundary
            Return PolyVertices()
        End Function

        ''' <summary>Boundary of the region that the REGION command makes from this closed polyline.</summary>
        Friend Function WcsBoundary() As List(Of Double())
            Dim n = Normal
            Dim l As New List(Of Double())
            For Each v In PolyVertices()
                Dim w = Geo.OcsToWcs({v(0), v(1), Elevation}, n)
                l.Add({w(0), w(1), If(n(2) < 0, -v(2), v(2))})
            Next
            Return l
        End Function

        ' Length of an ellipse or a spline along the curve, as vlax-curve-getdistatparam gives it.
        Friend Function CurveLength() As Double
            ' Sums 20000 chords, which comes out slightly below the true curve length.
            Const Steps As Integer = 20000
            Dim sum = 0.0
            Dim prev As Double() = Nothing
            If DxfType = "ELLIPSE" Then
                Dim t0 = Num(41)
                Dim sweep = EllipseSweep()
                For i = 0 To Steps
                    Dim p = EllipsePoint(t0 + sweep * i / Steps)
                    If prev IsNot Nothing Then sum += Geo.Norm(Geo.Minus(p, prev))
                    prev = p
                Next
            Else
                Dim knots = Values(40)
                Dim deg = Int(71)
                Dim u0 = knots(deg)
                Dim u1 = knots(knots.Count - deg - 1)
                For i = 0 To Steps
                    Dim p = SplinePoint(u0 + (u1 - u0) * i / Steps, knots, deg)
                    If prev IsNot Nothing Then sum += Geo.Norm(Geo.Minus(p, prev))
                    prev = p
                Next
            End If
            Return sum
        End Function

        Private Function EllipseSweep() As Double
            Dim sweep = Num(42, 2 * Math.PI) - Num(41)
            If sweep <= 0 Then sweep += 2 * Math.PI
            Return sweep
        End Function

        Private Function EllipsePoint(ByVal t As Double) As Double()
            Dim c = Pt(10)
            Dim m = Pt(11)
            Dim v = Geo.Cross(Geo.Unit(Normal), m)
            Dim k = Num(40)
            Return {c(0) + m(0) * Math.Cos(t) + v(0) * k * Math.Sin(t),
                    c(1) + m(1) * Math.Cos(t) + v(1) * k * Math.Sin(t),
                    c(2) + m(2) * Math.Cos(t) + v(2) * k * Math.Sin(t)}
        End Function

        ' Point of a (rational) B-spline by de Boor's algorithm.
        Private Function SplinePoint(ByVal u As Double, ByVal knots As List(Of Double), ByVal deg As Integer) As Double()
            Dim xs = Values(10), ys = Values(20), zs = Values(30), ws = Values(41)
            Dim n = xs.Count
            Dim s = deg
            Do While s < n - 1 AndAlso u >= knots(s + 1)
                s += 1
            Loop
            Dim d(deg)() As Double
            For j = 0 To deg
                Dim i = j + s - deg
                Dim w = If(ws.Count = n, ws(i), 1.0)
                d(j) = {xs(i) * w, ys(i) * w, If(zs.Count = n, zs(i), 0) * w, w}
            Next
            For r = 1 To deg
                For j = deg To r Step -1
                    Dim i = j + s - deg
                    Dim den = knots(i + deg - r + 1) - knots(i)
                    Dim a = If(den = 0, 0, (u - knots(i)) / den)
                    For c = 0 To 3
                        d(j)(c) = (1 - a) * d(j - 1)(c) + a * d(j)(c)
                    Next
                Next
            Next
            Return {d(deg)(0) / d(deg)(3), d(deg)(1) / d(deg)(3), d(deg)(2) / d(deg)(3)}
        End Function

        ' ---- editing ----

        Public Sub Delete()
            Doc.Entities.Remove(Me)
            AcadApplication.Window.ShowAll()
        End Sub

        ''' <summary>
        ''' Only the group codes are copied, not Children, Boundary or the property fields. A copied
        ''' POLYLINE or INSERT therefore loses its vertices or attributes, unlike AutoCAD's Copy.
        ''' </summary>
        Public Function Copy() As AcadEntity
            Dim p As New List(Of DxfPair)
            For Each x In Pairs
                p.Add(New DxfPair(x.Code, If(x.Code = 5, Doc.NewHandle(), x.Value)))
            Next
            Dim e As New AcadEntity(Doc, p)
            Doc.Add(e)
            Return e
        End Function

        Public Overrides Function ToString() As String
            Dim info = ""
            Select Case DxfType
                Case "TEXT", "MTEXT", "MULTILEADER" : info = TextString
                Case "INSERT", "DIMENSION" : info = Name
            End Select
            Return String.Join(vbTab, Handle, DxfType, Layer, info)
        End Function

    End Class

    ''' <summary>Closed outlines of straight and bulged segments: x, y, bulge per vertex.</summary>
    Friend Module Shape

        Private Sub Segment(ByVal p As Double(), ByVal q As Double(), ByRef len As Double, ByRef segArea As Double, ByRef segCentroid As Double())
            Dim b = p(2)
            Dim dx = q(0) - p(0), dy = q(1) - p(1)
            Dim c = Math.Sqrt(dx * dx + dy * dy)
            segCentroid = {0, 0}
            If b = 0 OrElse c = 0 Then
                len = c
                segArea = 0
                Return
            End If
            Dim th = 4 * Math.Atan(Math.Abs(b))
            Dim r = c * (1 + b * b) / (4 * Math.Abs(b))
            len = r * th
            segArea = Math.Sign(b) * r * r * (th - Math.Sin(th)) / 2
            ' Centre of the arc, then the centroid of the circular segment on the side of the bulge.
            Dim mx = (p(0) + q(0)) / 2, my = (p(1) + q(1)) / 2
            Dim k = (1 - b * b) / (4 * b)
            Dim cx = mx - k * dy, cy = my + k * dx
            Dim sx = mx + b / 2 * dy, sy = my - b / 2 * dx
            Dim ux = sx - cx, uy = sy - cy
            Dim ul = Math.Sqrt(ux * ux + uy * uy)
            Dim dist = 4 * r * Math.Sin(th / 2) ^ 3 / (3 * (th - Math.Sin(th)))
            segCentroid = {cx + ux / ul * dist, cy + uy / ul * dist}
        End Sub

        Function Perimeter(ByVal v As List(Of Double()), ByVal isClosed As Boolean) As Double
            Dim sum = 0.0
            For i = 0 To v.Count - 1
                If i = v.Count - 1 AndAlso Not isClosed Then Exit For
                Dim len, a As Double, g As Double() = Nothing
                Segment(v(i), v((i + 1) Mod v.Count), len, a, g)
                sum += len
            Next
            Return sum
        End Function

        Function SignedArea(ByVal v As List(Of Double())) As Double
            Dim sum = 0.0
            For i = 0 To v.Count - 1
                Dim p = v(i), q = v((i + 1) Mod v.Count)
                Dim len, a As Double, g As Double() = Nothing
                Segment(p, q, len, a, g)
                sum += (p(0) * q(1) - q(0) * p(1)) / 2 + a
            Next
            Return sum
        End Function

        Function Centroid(ByVal v As List(Of Double())) As Double()
            Dim sa = 0.0, sx = 0.0, sy = 0.0
            For i = 0 To v.Count - 1
                Dim p = v(i), q = v((i + 1) Mod v.Count)
                Dim t = (p(0) * q(1) - q(0) * p(1)) / 2
                sa += t : sx += t * (p(0) + q(0)) / 3 : sy += t * (p(1) + q(1)) / 3
                Dim len, a As Double, g As Double() = Nothing
                Segment(p, q, len, a, g)
                sa += a : sx += a * g(0) : sy += a * g(1)
            Next
            Return {sx / sa, sy / sa}
        End Function

    End Module

End Namespace
