''' <summary>
''' CAD helpers shared by the extraction routines: selection, DXF output, coordinate systems and
''' drawing. Every call goes through GetAutoVBA.Adoc, the document GetActiveDocument opened.
''' </summary>
Module Acad_Vba_Tool

    ''' <summary>
    ''' Result of DXFout_S_VBA: 0 on entry, and 1 only if the DXF file exists after the command. An
    ''' empty pick or a late write leaves 0.
    ''' </summary>
    Public GetDXFVBA As Integer
    Public TextHist As String = ""

    ''' <summary>
    ''' A fixed name, so each call can delete the set left by the last call before Add, which errors
    ''' on a name already in use.
    ''' </summary>
    Private Const SeleSetName As String = "MK_VBA_Selection_Set001"
    Private Const Tol As Double = 0.00000001

    '選択セットを作成し、画面上で FilterName の図形を選択させる
    Public Function Select_SelectionSet(ByRef ss As Object) As Integer
        ' Item raises when no such set exists yet; that case needs no cleanup.
        Try
            GetAutoVBA.Adoc.SelectionSets.Item(SeleSetName).Delete()
        Catch ex As Exception
        End Try

        ss = GetAutoVBA.Adoc.SelectionSets.Add(SeleSetName)

        ' Group code 0 filters on entity type, so only objects whose type matches FilterName can
        ' be picked; a comma list allows several types.
        Dim FilterType(0) As Short
        Dim FilterData(0) As Object
        FilterType(0) = 0
        FilterData(0) = FilterName
        Try
            ss.SelectOnScreen(FilterType, FilterData)
        Catch ex As Exception
            ' A cancelled or failed pick returns 0, like an empty one; ss still holds the set.
            Return 0
        End Try
        Return ss.Count
    End Function

    '寸法を選択して DXF 出力（MK_Autofile.dxf）
    Public Sub DXFout_S_VBA(ByVal DxfVer As String, ByVal ObjOnly As String, ByVal Seido As Integer)
        Dim ss As Object = Nothing
        Dim SK As String

        GetDXFVBA = 0
        DXFout_name = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\" & "MK_Autofile.dxf"
        ' Deleting the file first makes its existence at the end proof that this run wrote it.
        If IO.File.Exists(DXFout_name) Then IO.File.Delete(DXFout_name)

        If Select_SelectionSet(ss) = 0 Then Exit Sub

        ' Builds a LISP command with backslashes doubled. For C:\T\MK_Autofile.dxf, version 2000,
        ' ObjOnly "True" and Seido 16 it gives (command "_.DXFOUT" "C:\\T\\MK_Autofile.dxf" "_V"
        ' "2000" "_O" "_P" "" "16"). "_P" takes the previous selection, the set just picked, and
        ' "" ends selecting. Any ObjOnly other than "True" writes the whole drawing.
        SK = "(command ""_.DXFOUT"" """ & Replace(DXFout_name, "\", "\\") & """ ""_V"" """ & DxfVer & """ "
        If ObjOnly = "True" Then
            SK = SK & """_O"" ""_P"" """" "
        End If
        SK = SK & """" & Seido & """) "
        GetAutoVBA.Adoc.SendCommand(SK)
        ' A fixed wait; if the file is not written by then, GetDXFVBA stays 0.
        System.Threading.Thread.Sleep(SleepMilliseconds)
        ss.Delete()

        If IO.File.Exists(DXFout_name) Then GetDXFVBA = 1
    End Sub

    'コマンド履歴をクリップボード経由で取得
    Public Sub GetTextHist_VBA()
        ' COPYHIST puts the command history on the clipboard, which is read after a fixed wait.
        GetAutoVBA.Adoc.SendCommand("COPYHIST ")
        System.Threading.Thread.Sleep(SleepMilliseconds)
        TextHist = Clipboard.GetText()
    End Sub

    Public Function NEqual(ByVal a As Double, ByVal b As Double) As Boolean
        Return Math.Abs(a - b) < Tol
    End Function

    Public Function MyGetWcsMatrix() As Double(,)
        Return AxisMatrix(New Double() {1, 0, 0}, New Double() {0, 1, 0}, New Double() {0, 0, 1}, New Double() {0, 0, 0})
    End Function

    ' UCS から WCS への変換行列（列は X軸、Y軸、Z軸、原点）
    Public Function MyGetUcsMatrix() As Double(,)
        Dim Org() As Double = GetAutoVBA.Adoc.GetVariable("UCSORG")
        Dim XDir() As Double = GetAutoVBA.Adoc.GetVariable("UCSXDIR")
        Dim YDir() As Double = GetAutoVBA.Adoc.GetVariable("UCSYDIR")
        Return AxisMatrix(XDir, YDir, Cross(XDir, YDir), Org)
    End Function

    ' 任意軸アルゴリズムによる OCS から WCS への変換行列
    Public Function MyGetOcsMatrix(ByVal Normal As Object) As Double(,)
        Dim N() As Double = Unit(New Double() {Normal(0), Normal(1), Normal(2)})
        Dim Ax() As Double
        ' Arbitrary axis rule: X = WY × N when N is within 1/64 of world Z in x and y, else X = WZ
        ' × N; then Y = N × X. For N = (0,0,-1) this gives X = (-1,0,0) and Y = (0,1,0).
        If Math.Abs(N(0)) < 1 / 64 And Math.Abs(N(1)) < 1 / 64 Then
            Ax = Unit(Cross(New Double() {0, 1, 0}, N))
        Else
            Ax = Unit(Cross(New Double() {0, 0, 1}, N))
        End If
        Return AxisMatrix(Ax, Unit(Cross(N, Ax)), N, New Double() {0, 0, 0})
    End Function

    Public Function EqMatrix_4to4(ByVal M1 As Double(,), ByVal M2 As Double(,)) As Boolean
        For i = 0 To 3
            For j = 0 To 3
                If NEqual(M1(i, j), M2(i, j)) = False Then Return False
            Next
        Next
        Return True
    End Function

    'WCS → UCS
    Public Function ChgUCS(ByVal Pt As Object) As Double()
        ' Subtracts the origin and dots the result with each axis (the transpose), which is valid
        ' only for perpendicular unit axes. With origin (10,0,0), X (0,1,0) and Y (-1,0,0), the
        ' WCS point (10,5,0) gives (5,0,0).
        Dim M = MyGetUcsMatrix()
        Dim Ans(2) As Double
        For j = 0 To 2
            For i = 0 To 2
                Ans(j) += M(i, j) * (Pt(i) - M(i, 3))
            Next
        Next
        Return Ans
    End Function

    'UCS → WCS
    Public Function ChgWCS(ByVal Pt As Object) As Double()
        Return Transform(MyGetUcsMatrix(), Pt)
    End Function

    'OCS → WCS
    Public Function ChgWCS_from_Ocs(ByVal Pt As Object, ByVal Normal As Object) As Double()
        Return Transform(MyGetOcsMatrix(Normal), Pt)
    End Function

    'OCS → UCS
    Public Function ChgUCS_from_Ocs(ByVal Pt As Object, ByVal Normal As Object) As Double()
        Return ChgUCS(ChgWCS_from_Ocs(Pt, Normal))
    End Function

    'モデル空間に円を作図（名前が空の属性は変更しない）
    Public Sub AcadCircle(ByVal Center As Object, ByVal Radius As Double, ByVal LayerName As String,
                          ByVal ColorNo As Integer, ByVal LineTypeName As String, ByVal PlotStyle As String,
                          ByVal LtScale As Double, ByVal Thick As Double)
        Dim Cir As Object = GetAutoVBA.Adoc.ModelSpace.AddCircle(Center, Radius)
        If LayerName <> "" Then Cir.Layer = LayerName
        Cir.Color = ColorNo
        If LineTypeName <> "" Then Cir.Linetype = LineTypeName
        If PlotStyle <> "" Then Cir.PlotStyleName = PlotStyle
        Cir.LinetypeScale = LtScale
        Cir.Thickness = Thick
    End Sub

    Private Function AxisMatrix(ByVal X As Object, ByVal Y As Object, ByVal Z As Object, ByVal Org As Object) As Double(,)
        Dim M(3, 3) As Double
        For i = 0 To 2
            M(i, 0) = X(i)
            M(i, 1) = Y(i)
            M(i, 2) = Z(i)
            M(i, 3) = Org(i)
        Next
        M(3, 3) = 1
        Return M
    End Function

    Private Function Transform(ByVal M As Double(,), ByVal Pt As Object) As Double()
        Dim Ans(2) As Double
        For i = 0 To 2
            Ans(i) = M(i, 0) * Pt(0) + M(i, 1) * Pt(1) + M(i, 2) * Pt(2) + M(i, 3)
        Next
        Return Ans
    End Function

    Private Function Cross(ByVal A As Object, ByVal B As Object) As Double()
        Return New Double() {A(1) * B(2) - A(2) * B(1), A(2) * B(0) - A(0) * B(2), A(0) * B(1) - A(1) * B(0)}
    End Function

    Private Function Unit(ByVal A() As Double) As Double()
        Dim L As Double = Math.Sqrt(A(0) ^ 2 + A(1) ^ 2 + A(2) ^ 2)
        Return New Double() {A(0) / L, A(1) / L, A(2) / L}
    End Function

End Module
