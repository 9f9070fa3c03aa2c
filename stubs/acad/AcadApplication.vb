' Stand-in for AutoCAD (host program, not rebuilt): the application, its open document and the
' selection sets, with only the ActiveX members that Extract calls. GetObject(, "AutoCAD.Application")
' makes AcadApplication in the program's own process; every such object shares one open drawing and
' one window, as attaching to a running AutoCAD does. SendCommand runs only the command strings that
' Extract sends: DXFOUT, the OFFSETDIST line, REGION and UNDO 1.
Imports System.IO
Imports System.Runtime.InteropServices

Namespace AcadStandIn

    <ProgId("AutoCAD.Application")>
    Public Class AcadApplication

        Private Shared SharedDoc As AcadDocument
        Private Shared SharedWindow As DrawingWindow

        ''' <summary>The open drawing: drawing.dxf beside acad.exe, opened once per process.</summary>
        Friend Shared ReadOnly Property Document As AcadDocument
            Get
                If SharedDoc Is Nothing Then
                    OpenDrawing(Path.Combine(Path.GetDirectoryName(GetType(AcadApplication).Assembly.Location), "drawing.dxf"))
                End If
                Return SharedDoc
            End Get
        End Property

        ''' <summary>Opens another drawing in place of the open one (the stand-in's own call).</summary>
        Public Shared Sub OpenDrawing(ByVal dxfPath As String)
            SharedDoc = New AcadDocument(Drawing.Load(dxfPath))
            If SharedWindow IsNot Nothing Then SharedWindow.ShowAll()
        End Sub

        Friend Shared ReadOnly Property Window As DrawingWindow
            Get
                If SharedWindow Is Nothing OrElse SharedWindow.IsDisposed Then SharedWindow = New DrawingWindow()
                Return SharedWindow
            End Get
        End Property

        Public ReadOnly Property Version As String
            Get
                ' A fixed text in this stub; AutoCAD reports its own release.
                Return "24.0s (stand-in)"
            End Get
        End Property

        Public ReadOnly Property Caption As String
            Get
                Return "AutoCAD stand-in - [" & Document.Name & "]"
            End Get
        End Property

        Public Property Visible As Boolean
            Get
                Return Window.Visible
            End Get
            Set(value As Boolean)
                If value Then
                    Window.ShowAll()
                    Window.Show()
                Else
                    Window.Hide()
                End If
            End Set
        End Property

        Public ReadOnly Property ActiveDocument As AcadDocument
            Get
                Return Document
            End Get
        End Property

    End Class

    Public Class AcadDocument

        Public ReadOnly Dwg As Drawing
        Friend PreviousSet As New List(Of AcadEntity)
        Private ReadOnly Sets As New AcadSelectionSets(Me)

        Friend Sub New(ByVal d As Drawing)
            Dwg = d
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Dwg.FileName
            End Get
        End Property

        Public ReadOnly Property Application As AcadApplication
            Get
                Return New AcadApplication()
            End Get
        End Property

        Public ReadOnly Property SelectionSets As AcadSelectionSets
            Get
                Return Sets
            End Get
        End Property

        Public ReadOnly Property Blocks As AcadBlocks
            Get
                Return New AcadBlocks(Dwg)
            End Get
        End Property

        Public ReadOnly Property ModelSpace As AcadModelSpace
            Get
                Return New AcadModelSpace(Dwg)
            End Get
        End Property

        Public Sub StartUndoMark()
            Dwg.StartUndoMark()
        End Sub

        ''' <summary>
        ''' Does nothing in this stub, unlike AutoCAD, where it closes the undo group that
        ''' StartUndoMark opened.
        ''' </summary>
        Public Sub EndUndoMark()
        End Sub

        Public Function HandleToObject(ByVal handle As String) As AcadEntity
            Return Dwg.HandleToObject(handle)
        End Function

        ''' <summary>
        ''' Knows only these four variables and throws for any other, unlike AutoCAD, which returns
        ''' any system variable.
        ''' </summary>
        Public Function GetVariable(ByVal name As String) As Object
            Select Case name.ToUpperInvariant()
                Case "OFFSETDIST" : Return Dwg.OffsetDist
                Case "UCSORG" : Return Dwg.UcsOrg.Clone()
                Case "UCSXDIR" : Return Dwg.UcsXDir.Clone()
                Case "UCSYDIR" : Return Dwg.UcsYDir.Clone()
            End Select
            Throw New ArgumentException("Unknown system variable " & name)
        End Function

        Public Sub SendCommand(ByVal command As String)
            CommandLine.Run(Me, command)
            AcadApplication.Window.ShowAll()
        End Sub

    End Class

    Public Class AcadBlocks
        Private ReadOnly Dwg As Drawing
        Friend Sub New(ByVal d As Drawing)
            Dwg = d
        End Sub
        Default Public ReadOnly Property Item(ByVal name As String) As AcadBlock
            Get
                Return Dwg.Blocks(name)
            End Get
        End Property
    End Class

    Public Class AcadModelSpace
        Private ReadOnly Dwg As Drawing
        Friend Sub New(ByVal d As Drawing)
            Dwg = d
        End Sub
        Public Function AddCircle(ByVal center As Object, ByVal radius As Double) As AcadEntity
            Dim inv = Drawing.Inv
            ' The new circle always goes on layer 0 here, where AutoCAD puts it on the current
            ' layer.
            Dim e As New AcadEntity(Dwg, New List(Of DxfPair) From {
                New DxfPair(0, "CIRCLE"), New DxfPair(5, Dwg.NewHandle()), New DxfPair(8, "0"),
                New DxfPair(10, CDbl(center(0)).ToString("R", inv)), New DxfPair(20, CDbl(center(1)).ToString("R", inv)),
                New DxfPair(30, CDbl(center(2)).ToString("R", inv)), New DxfPair(40, radius.ToString("R", inv))})
            Dwg.Add(e)
            AcadApplication.Window.ShowAll()
            Return e
        End Function
    End Class

    Public Class AcadSelectionSets
        Private ReadOnly Doc As AcadDocument
        Private ReadOnly Named As New Dictionary(Of String, AcadSelectionSet)(StringComparer.OrdinalIgnoreCase)

        Friend Sub New(ByVal d As AcadDocument)
            Doc = d
        End Sub

        Public Function Add(ByVal name As String) As AcadSelectionSet
            If Named.ContainsKey(name) Then Throw New COMException("Duplicate record name", &H80200008)
            Dim s As New AcadSelectionSet(Doc, Me, name)
            Named(name) = s
            Return s
        End Function

        Default Public ReadOnly Property Item(ByVal name As String) As AcadSelectionSet
            Get
                If Not Named.ContainsKey(name) Then Throw New COMException("Key not found", &H80020006)
                Return Named(name)
            End Get
        End Property

        Friend Sub Remove(ByVal name As String)
            Named.Remove(name)
        End Sub
    End Class

    Public Class AcadSelectionSet
        Private ReadOnly Doc As AcadDocument
        Private ReadOnly Owner As AcadSelectionSets
        Private ReadOnly Name As String
        Private ReadOnly Picked As New List(Of AcadEntity)

        Friend Sub New(ByVal d As AcadDocument, ByVal o As AcadSelectionSets, ByVal n As String)
            Doc = d
            Owner = o
            Name = n
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return Picked.Count
            End Get
        End Property

        Public Function Item(ByVal index As Integer) As AcadEntity
            Return Picked(index)
        End Function

        Public Sub Clear()
            Picked.Clear()
        End Sub

        Public Sub Delete()
            Owner.Remove(Name)
        End Sub

        ''' <summary>Only mode 4 (acSelectionSetLast): the last object made.</summary>
        Public Sub [Select](ByVal mode As Integer)
            ' Only mode 4 is accepted here; AutoCAD also selects by window, crossing, previous and
            ' all.
            If mode <> 4 Then Throw New ArgumentException("Selection mode not supported: " & mode)
            Dim all = Doc.Dwg.Entities
            If all.Count > 0 Then Picked.Add(all(all.Count - 1))
        End Sub

        ''' <summary>
        ''' The user picks, in the stand-in's window, among the objects whose type passes the group-0
        ''' filter (a comma list such as "TEXT,MTEXT"); the pick order is kept.
        ''' </summary>
        Public Sub SelectOnScreen(Optional ByVal filterType As Object = Nothing, Optional ByVal filterData As Object = Nothing)
            Dim kinds As String() = Nothing
            If filterType IsNot Nothing Then
                For i = 0 To UBound(filterType)
                    If CInt(filterType(i)) = 0 Then kinds = CStr(filterData(i)).ToUpperInvariant().Split(","c)
                Next
            End If
            ' Only group-0 filters are used, and type names must match exactly, so a wildcard such
            ' as *TEXT matches nothing here. Other group codes are ignored, unlike AutoCAD.
            Dim offered = Doc.Dwg.Entities.Where(Function(e) kinds Is Nothing OrElse kinds.Contains(e.DxfType)).ToList()
            Picked.AddRange(DrawingWindow.Pick(offered))
            Doc.PreviousSet = New List(Of AcadEntity)(Picked)
        End Sub
    End Class

End Namespace
