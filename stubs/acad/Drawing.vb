' Stand-in for AutoCAD (host program, not rebuilt): the open drawing. It is read from an ASCII DXF
' file: entities with their type, handle (5), layer (8) and geometry codes, the BLOCKS section, and
' the UCS of the header ($UCSORG, $UCSXDIR, $UCSYDIR; none: the WCS). Every length, area and
' centroid is computed from that geometry. A REGION's shape is kept by the real format as ACIS data
' that a plain reader cannot get at: this stand-in reads its boundary as plain 10/20 vertex pairs
' (with 42 bulges) instead.
Imports System.Globalization
Imports System.IO
Imports System.Text

Namespace AcadStandIn

    ''' <summary>One group code and its value, as the DXF file holds them.</summary>
    Public Class DxfPair
        Public Code As Integer
        Public Value As String
        Public Sub New(ByVal c As Integer, ByVal v As String)
            Code = c
            Value = v
        End Sub
    End Class

    Public Class Drawing

        Public ReadOnly Entities As New List(Of AcadEntity)
        Public ReadOnly Blocks As New Dictionary(Of String, AcadBlock)(StringComparer.OrdinalIgnoreCase)
        Public FileName As String = ""
        Public UcsOrg As Double() = {0, 0, 0}
        Public UcsXDir As Double() = {1, 0, 0}
        Public UcsYDir As Double() = {0, 1, 0}
        Public OffsetDist As Double
        Private NextHandle As Integer = &H100
        Private ReadOnly UndoMarks As New Stack(Of List(Of AcadEntity))

        Friend Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Public Shared Function Load(ByVal path As String) As Drawing
            Dim d As New Drawing With {.FileName = IO.Path.GetFileName(path)}
            Dim lines = File.ReadAllLines(path)
            Dim pairs As New List(Of DxfPair)
            For i = 0 To lines.Length - 2 Step 2
                pairs.Add(New DxfPair(CInt(lines(i).Trim()), lines(i + 1).Trim()))
            Next
            Dim section = ""
            Dim k = 0
            Do While k < pairs.Count
                Dim p = pairs(k)
                If p.Code = 0 AndAlso p.Value = "SECTION" Then
                    section = pairs(k + 1).Value
                    k += 2
                ElseIf p.Code = 0 AndAlso p.Value = "ENDSEC" Then
                    section = ""
                    k += 1
                ElseIf section = "HEADER" AndAlso p.Code = 9 Then
                    Dim pt = ReadPoint(pairs, k + 1)
                    Select Case p.Value
                        Case "$UCSORG" : d.UcsOrg = pt
                        Case "$UCSXDIR" : d.UcsXDir = pt
                        Case "$UCSYDIR" : d.UcsYDir = pt
                    End Select
                    k += 1
                ElseIf section = "BLOCKS" AndAlso p.Code = 0 AndAlso p.Value = "BLOCK" Then
                    Dim b As New AcadBlock
                    b.Header = TakeEntityPairs(pairs, k)
                    b.Name = FindValue(b.Header, 2)
                    Do While pairs(k).Value <> "ENDBLK"
                        b.Members.Add(ReadEntity(d, pairs, k))
                    Loop
                    b.Footer = TakeEntityPairs(pairs, k)
                    d.Blocks(b.Name) = b
                ElseIf section = "ENTITIES" AndAlso p.Code = 0 Then
                    d.Entities.Add(ReadEntity(d, pairs, k))
                Else
                    k += 1
                End If
            Loop
            For Each e In d.Entities
                ' New handles start after the highest entity handle; $HANDSEED in the header and
                ' handles inside blocks or vertex lists are not read.
                d.NextHandle = Math.Max(d.NextHandle, Integer.Parse(e.Handle, NumberStyles.HexNumber) + 1)
            Next
            Return d
        End Function

        ' Reads one entity and what belongs to it: the VERTEX list of a POLYLINE, the ATTRIBs of an INSERT.
        Private Shared Function ReadEntity(ByVal d As Drawing, ByVal pairs As List(Of DxfPair), ByRef k As Integer) As AcadEntity
            Dim e As New AcadEntity(d, TakeEntityPairs(pairs, k))
            If e.DxfType = "POLYLINE" OrElse (e.DxfType = "INSERT" AndAlso FindValue(e.Pairs, 66) = "1") Then
                Do While pairs(k).Value <> "SEQEND"
                    e.Children.Add(New AcadEntity(d, TakeEntityPairs(pairs, k)))
                Loop
                e.Children.Add(New AcadEntity(d, TakeEntityPairs(pairs, k)))
            End If
            Return e
        End Function

        Private Shared Function TakeEntityPairs(ByVal pairs As List(Of DxfPair), ByRef k As Integer) As List(Of DxfPair)
            Dim l As New List(Of DxfPair) From {pairs(k)}
            k += 1
            Do While pairs(k).Code <> 0
                l.Add(pairs(k))
                k += 1
            Loop
            Return l
        End Function

        Private Shared Function ReadPoint(ByVal pairs As List(Of DxfPair), ByVal k As Integer) As Double()
            Dim pt As Double() = {0, 0, 0}
            Do While k < pairs.Count AndAlso pairs(k).Code >= 10 AndAlso pairs(k).Code <= 39
                pt((pairs(k).Code \ 10) - 1) = Double.Parse(pairs(k).Value, Inv)
                k += 1
            Loop
            Return pt
        End Function

        Friend Shared Function FindValue(ByVal pairs As List(Of DxfPair), ByVal code As Integer) As String
            For Each p In pairs
                If p.Code = code Then Return p.Value
            Next
            Return Nothing
        End Function

        Public Function HandleToObject(ByVal handle As String) As AcadEntity
            For Each e In Entities
                If String.Equals(e.Handle, handle, StringComparison.OrdinalIgnoreCase) Then Return e
            Next
            Throw New ArgumentException("Invalid handle: " & handle)
        End Function

        Friend Function NewHandle() As String
            NextHandle += 1
            Return (NextHandle - 1).ToString("X")
        End Function

        Friend Sub Add(ByVal e As AcadEntity)
            Entities.Add(e)
        End Sub

        Public Sub StartUndoMark()
            UndoMarks.Push(New List(Of AcadEntity)(Entities))
        End Sub

        ''' <summary>UNDO 1: back to the last undo mark.</summary>
        Public Sub UndoOne()
            If UndoMarks.Count = 0 Then Return
            Dim back = UndoMarks.Pop()
            Entities.Clear()
            Entities.AddRange(back)
        End Sub

        ' ---- coordinate systems ----

        Public Function WcsToUcs(ByVal p As Double()) As Double()
            Dim zd = Geo.Cross(UcsXDir, UcsYDir)
            Dim v = Geo.Minus(p, UcsOrg)
            Return {Geo.Dot(v, UcsXDir), Geo.Dot(v, UcsYDir), Geo.Dot(v, zd)}
        End Function

        ' ---- DXFOUT ----

        ''' <summary>
        ''' Writes the objects and the blocks that they use as an ASCII DXF file (HEADER, BLOCKS,
        ''' ENTITIES and OBJECTS), with reals written to the given number of decimal places.
        ''' </summary>
        Public Sub WriteDxf(ByVal path As String, ByVal objects As IEnumerable(Of AcadEntity), ByVal version As String, ByVal places As Integer)
            Dim sb As New StringBuilder
            Dim put = Sub(c As Integer, v As String) sb.Append(c.ToString().PadLeft(3)).Append(vbCrLf).Append(v).Append(vbCrLf)
            Dim putPairs = Sub(l As List(Of DxfPair))
                               For Each p In l
                                   put(p.Code, FormatValue(p, places))
                               Next
                           End Sub
            ' Any version other than 2000, 2004 or 2007, the 2018 default included, is written as
            ' AC1024; AutoCAD writes a 2018 DXF as AC1032.
            Dim acadVer = If(version = "2000", "AC1015", If(version = "2004", "AC1018", If(version = "2007", "AC1021", "AC1024")))

            ' The header holds only these variables and no CLASSES or TABLES section is written,
            ' unlike AutoCAD's DXFOUT output.
            put(0, "SECTION") : put(2, "HEADER")
            put(9, "$ACADVER") : put(1, acadVer)
            put(9, "$UCSORG")
            For i = 0 To 2 : put(10 * (i + 1), Fmt(UcsOrg(i), places)) : Next
            put(9, "$UCSXDIR")
            For i = 0 To 2 : put(10 * (i + 1), Fmt(UcsXDir(i), places)) : Next
            put(9, "$UCSYDIR")
            For i = 0 To 2 : put(10 * (i + 1), Fmt(UcsYDir(i), places)) : Next
            put(0, "ENDSEC")

            put(0, "SECTION") : put(2, "BLOCKS")
            Dim used As New List(Of String)
            For Each e In objects
                Dim n = If(e.DxfType = "INSERT" OrElse e.DxfType = "DIMENSION", FindValue(e.Pairs, 2), Nothing)
                If n IsNot Nothing AndAlso Blocks.ContainsKey(n) AndAlso Not used.Contains(n) Then used.Add(n)
            Next
            For Each n In used
                Dim b = Blocks(n)
                putPairs(b.Header)
                For Each m In b.Members
                    putPairs(m.Pairs)
                Next
                putPairs(b.Footer)
            Next
            ' The two layout blocks are written empty and without handles or owners, where AutoCAD
            ' gives each block a handle and an owning block record.
            For Each n In {"*Model_Space", "*Paper_Space"}
                put(0, "BLOCK") : put(8, "0") : put(2, n) : put(70, "0")
                put(10, Fmt(0, places)) : put(20, Fmt(0, places)) : put(30, Fmt(0, places))
                put(3, n) : put(1, "")
                put(0, "ENDBLK") : put(8, "0")
            Next
            put(0, "ENDSEC")

            put(0, "SECTION") : put(2, "ENTITIES")
            For Each e In objects
                putPairs(e.Pairs)
                For Each c In e.Children
                    putPairs(c.Pairs)
                Next
            Next
            put(0, "ENDSEC")

            put(0, "SECTION") : put(2, "OBJECTS")
            ' OBJECTS holds one empty root dictionary only; AutoCAD writes the named object
            ' dictionary with its entries.
            put(0, "DICTIONARY") : put(5, "C") : put(100, "AcDbDictionary")
            put(0, "ENDSEC")
            put(0, "EOF")
            ' Text is written as UTF-8 whatever the version; AutoCAD writes DXF of formats before
            ' 2007 in the drawing's ANSI code page.
            File.WriteAllText(path, sb.ToString(), New UTF8Encoding(False))
        End Sub

        Private Shared Function IsReal(ByVal code As Integer) As Boolean
            Return (code >= 10 AndAlso code <= 59) OrElse (code >= 110 AndAlso code <= 149) OrElse
                   (code >= 210 AndAlso code <= 239) OrElse (code >= 460 AndAlso code <= 469) OrElse
                   (code >= 1010 AndAlso code <= 1059)
        End Function

        Private Shared Function FormatValue(ByVal p As DxfPair, ByVal places As Integer) As String
            Dim v As Double
            If IsReal(p.Code) AndAlso Double.TryParse(p.Value, NumberStyles.Float, Inv, v) Then Return Fmt(v, places)
            Return p.Value
        End Function

        Private Shared Function Fmt(ByVal v As Double, ByVal places As Integer) As String
            Return Math.Round(v, places, MidpointRounding.AwayFromZero).ToString("F" & places, Inv)
        End Function

    End Class

    ''' <summary>A block definition: Blocks.Item(name) enumerates its entities.</summary>
    Public Class AcadBlock
        Implements IEnumerable

        Public Name As String
        Friend Header As List(Of DxfPair)
        Friend Footer As List(Of DxfPair)
        Public ReadOnly Members As New List(Of AcadEntity)

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Members.GetEnumerator()
        End Function
    End Class

    ''' <summary>Vector helpers for the geometry.</summary>
    Friend Module Geo

        Function Minus(ByVal a As Double(), ByVal b As Double()) As Double()
            Return {a(0) - b(0), a(1) - b(1), a(2) - b(2)}
        End Function

        Function Dot(ByVal a As Double(), ByVal b As Double()) As Double
            Return a(0) * b(0) + a(1) * b(1) + a(2) * b(2)
        End Function

        Function Cross(ByVal a As Double(), ByVal b As Double()) As Double()
            Return {a(1) * b(2) - a(2) * b(1), a(2) * b(0) - a(0) * b(2), a(0) * b(1) - a(1) * b(0)}
        End Function

        Function Norm(ByVal a As Double()) As Double
            Return Math.Sqrt(Dot(a, a))
        End Function

        Function Unit(ByVal a As Double()) As Double()
            Dim l = Norm(a)
            Return {a(0) / l, a(1) / l, a(2) / l}
        End Function

        ''' <summary>OCS to WCS by the arbitrary axis rule.</summary>
        Function OcsToWcs(ByVal p As Double(), ByVal n As Double()) As Double()
            Dim nz = Unit(n)
            Dim ax = If(Math.Abs(nz(0)) < 1 / 64 AndAlso Math.Abs(nz(1)) < 1 / 64,
                        Unit(Cross({0, 1, 0}, nz)), Unit(Cross({0, 0, 1}, nz)))
            Dim ay = Unit(Cross(nz, ax))
            Return {ax(0) * p(0) + ay(0) * p(1) + nz(0) * p(2),
                    ax(1) * p(0) + ay(1) * p(1) + nz(1) * p(2),
                    ax(2) * p(0) + ay(2) * p(1) + nz(2) * p(2)}
        End Function

    End Module

End Namespace
