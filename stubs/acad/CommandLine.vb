' Stand-in for AutoCAD (host program, not rebuilt): the command line behind SendCommand. It runs only
' what Extract sends, in AutoLISP or as a typed command:
'   (command "_.DXFOUT" "file" "_V" "2000" ["_O" "_P" ""] "places")  write picked objects as DXF
'   (vl-load-com) (setvar "OFFSETDIST" (vlax-curve-getdistatparam ... (handent "H") ...))  curve length
'   Region (handent "H")                                                   closed polyline to region
'   (command "undo" "1")                                                   back to the undo mark
Imports System.Text

Namespace AcadStandIn

    Friend Module CommandLine

        Private Class EndParam
        End Class

        Sub Run(ByVal doc As AcadDocument, ByVal text As String)
            Dim pos = 0
            Dim items As New List(Of Object)
            Do
                Dim item = ReadItem(text, pos)
                If item Is Nothing Then Exit Do
                items.Add(item)
            Loop
            If items.Count = 0 Then Return
            If TypeOf items(0) Is String Then
                ' A typed command: its name, then what is given at its prompts.
                Dim inputs = items.Skip(1).Select(Function(x) Eval(doc, x)).ToList()
                RunCommand(doc, CStr(items(0)), inputs)
            Else
                For Each x In items
                    Eval(doc, x)
                Next
            End If
        End Sub

        ' Reads a word, a "string" (as a StringBuilder, so it is told from a word) or a (list).
        Private Function ReadItem(ByVal s As String, ByRef pos As Integer) As Object
            Do While pos < s.Length AndAlso Char.IsWhiteSpace(s(pos))
                pos += 1
            Loop
            If pos >= s.Length OrElse s(pos) = ")"c Then Return Nothing
            If s(pos) = "("c Then
                pos += 1
                Dim l As New List(Of Object)
                Do
                    Dim x = ReadItem(s, pos)
                    If x Is Nothing Then Exit Do
                    l.Add(x)
                Loop
                If pos < s.Length Then pos += 1
                Return l
            End If
            If s(pos) = """"c Then
                Dim sb As New StringBuilder
                pos += 1
                Do While pos < s.Length AndAlso s(pos) <> """"c
                    If s(pos) = "\"c AndAlso pos + 1 < s.Length Then pos += 1
                    sb.Append(s(pos))
                    pos += 1
                Loop
                pos += 1
                Return sb
            End If
            Dim start = pos
            Do While pos < s.Length AndAlso Not Char.IsWhiteSpace(s(pos)) AndAlso s(pos) <> "("c AndAlso s(pos) <> ")"c
                pos += 1
            Loop
            Return s.Substring(start, pos - start)
        End Function

        Private Function Eval(ByVal doc As AcadDocument, ByVal x As Object) As Object
            If TypeOf x Is StringBuilder Then Return x.ToString()
            If Not TypeOf x Is List(Of Object) Then Return x
            Dim l = CType(x, List(Of Object))
            Dim args = l.Skip(1).Select(Function(a) Eval(doc, a)).ToList()
            Select Case CStr(l(0)).ToLowerInvariant()
                Case "vl-load-com"
                    Return Nothing
                Case "handent"
                    ' AutoLISP's handent returns nil for an unknown handle; here it throws.
                    Return doc.Dwg.HandleToObject(CStr(args(0)))
                Case "vlax-ename->vla-object"
                    Return args(0)
                Case "vlax-curve-getendparam"
                    Return New EndParam()
                Case "vlax-curve-getdistatparam"
                    ' Only the end parameter is measured, giving the full length; AutoLISP accepts
                    ' any parameter on the curve.
                    If Not TypeOf args(1) Is EndParam Then Throw New NotSupportedException("Only the end parameter is measured")
                    Return CType(args(0), AcadEntity).Length
                Case "setvar"
                    ' Only OFFSETDIST can be set; AutoCAD's setvar takes any writable system
                    ' variable.
                    If CStr(args(0)).ToUpperInvariant() <> "OFFSETDIST" Then Throw New NotSupportedException(CStr(args(0)))
                    doc.Dwg.OffsetDist = CDbl(args(1))
                    Return args(1)
                Case "command"
                    RunCommand(doc, CStr(args(0)), args.Skip(1).ToList())
                    Return Nothing
            End Select
            Throw New NotSupportedException("Unknown function " & CStr(l(0)))
        End Function

        Private Sub RunCommand(ByVal doc As AcadDocument, ByVal name As String, ByVal inputs As List(Of Object))
            Select Case name.TrimStart("_"c, "."c).ToUpperInvariant()
                Case "DXFOUT"
                    Dim file = CStr(inputs(0))
                    Dim version = "2018"
                    Dim objects As List(Of AcadEntity) = doc.Dwg.Entities
                    Dim places = 16
                    Dim i = 1
                    Do While i < inputs.Count
                        Dim a = CStr(inputs(i)).TrimStart("_"c).ToUpperInvariant()
                        If a = "V" Then
                            i += 1
                            version = CStr(inputs(i))
                        ElseIf a = "O" Then
                            objects = New List(Of AcadEntity)
                            i += 1
                            Do While CStr(inputs(i)) <> ""
                                ' After _O only P (the previous set) adds objects, and other
                                ' inputs are skipped; AutoCAD accepts any selection method.
                                If CStr(inputs(i)).TrimStart("_"c).ToUpperInvariant() = "P" Then objects.AddRange(doc.PreviousSet)
                                i += 1
                            Loop
                        Else
                            places = CInt(a)
                        End If
                        i += 1
                    Loop
                    doc.Dwg.WriteDxf(file, objects.ToList(), version, places)
                Case "REGION"
                    For Each e In inputs.OfType(Of AcadEntity)()
                        MakeRegion(doc.Dwg, e)
                    Next
                Case "UNDO"
                    ' UNDO 1 here returns to the last undo mark and other counts do nothing;
                    ' AutoCAD undoes that many operations.
                    If CStr(inputs(0)) = "1" Then doc.Dwg.UndoOne()
                Case Else
                    Throw New NotSupportedException("Unknown command " & name)
            End Select
        End Sub

        ' A closed loop (closed, or ends meeting) becomes a region, made last; the polyline is deleted.
        Private Sub MakeRegion(ByVal d As Drawing, ByVal e As AcadEntity)
            ' Only closed lightweight polylines become regions here; AutoCAD's REGION also takes
            ' circles, ellipses and loops of lines.
            If e.DxfType <> "LWPOLYLINE" Then Return
            Dim b = e.WcsBoundary()
            Dim ends = Math.Abs(b(0)(0) - b(b.Count - 1)(0)) < 0.00000001 AndAlso Math.Abs(b(0)(1) - b(b.Count - 1)(1)) < 0.00000001
            If Not e.Closed AndAlso Not ends Then Return
            If ends Then b.RemoveAt(b.Count - 1)
            Dim r As New AcadEntity(d, New List(Of DxfPair) From {New DxfPair(0, "REGION"), New DxfPair(5, d.NewHandle()), New DxfPair(8, e.Layer)}) With {.Boundary = b}
            e.Delete()
            d.Add(r)
        End Sub

    End Module

End Namespace
