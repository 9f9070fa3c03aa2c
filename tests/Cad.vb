Imports System.IO
Imports System.Reflection
Imports AcadStandIn

''' <summary>
''' Runs an extraction against the CAD stand-in's drawing, from the point where 図形を選択 has the
''' CAD attached: the option's own condition and extraction steps of Form_main, in the order of
''' Cmd_Ext_Acad_Click, with the picks made in the stand-in's window.
''' </summary>
Friend NotInheritable Class Cad

    Public Shared ReadOnly Folder As String = Path.GetDirectoryName(GetType(Form_main).Assembly.Location)

    ''' <summary>Opens the sample drawing, changed by the replacements given (old, new, old, new...).</summary>
    Public Shared Sub Open(ParamArray replace() As String)
        Dim text = File.ReadAllText(Path.Combine(Folder, "drawing.dxf"))
        For i = 0 To replace.Length - 1 Step 2
            text = text.Replace(replace(i), replace(i + 1))
        Next
        Dim dxf = Path.Combine(Path.GetTempPath(), "extract-test-drawing.dxf")
        File.WriteAllText(dxf, text)
        AcadApplication.OpenDrawing(dxf)
    End Sub

    Public Shared ReadOnly Property Dwg As AcadStandIn.Drawing
        Get
            Return New AcadApplication().ActiveDocument.Dwg
        End Get
    End Property

    ''' <summary>Picks the objects by handle (none: the pick is cancelled) and runs the checked option.</summary>
    Public Shared Sub Extract(ParamArray picks() As String)
        Dim f = Ui.Main
        If picks.Length = 0 Then Ui.Answer("Cancel") Else Ui.Answer("OK", String.Join(",", picks))
        Extract_VBA.ErrNo = 0
        GetAutoVBA.ACADApp = CreateObject("AutoCAD.Application")
        GetAutoVBA.ACADApp.Visible = True
        Assert.NotNull(GetAutoVBA.GetActiveDocument())
        Assert.NotNull(GetAutoVBA.GetDWGName())
        GetAutoVBA.ACAD_Activate()
        Try
            Steps("Text_cond")
            If f.Opt_Ext_Text.Checked Then Steps("Cmd_Text_VBA")
            If f.Opt_Ext_length.Checked Then Steps("measu_cond", "Cmd_measu_VBA")
            If f.Opt_Ext_XYZ.Checked Then Steps("XYZ_cond", "Cmd_XYZ_VBA")
            If f.Opt_Ext_Aria.Checked Then Steps("AREA_cond", "Cmd_AREA_VBA")
            If f.Opt_Ext_Dim.Checked Then
                Steps("Dim_cond")
                Acad_Vba_Tool.DXFout_S_VBA("2000", "True", CInt(f.Cbo_Ext_seido.Text))
                If Acad_Vba_Tool.GetDXFVBA = 0 Then Return
                Extract_VBA.Obj_Listup()
                Steps("Cmd_DIM")
            End If
            If f.Opt_Ext_Zu.Checked Then Steps("Zushin_cond", "Cmd_Zushin_VBA")
        Finally
            GetAutoVBA.ACAD_Kaiho(False)
        End Try
    End Sub

    Private Shared Sub Steps(ParamArray names() As String)
        For Each n In names
            GetType(Form_main).GetMethod(n, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).Invoke(Ui.Main, Nothing)
        Next
    End Sub

    ''' <summary>The grid's rows from the top, each row's cells joined by "|", up to the first empty row.</summary>
    Public Shared Function Rows() As List(Of String)
        Dim g = Ui.Main.DataGridView1
        Dim l As New List(Of String)
        For r = 0 To g.RowCount - 1
            Dim cells As New List(Of String)
            For c = 0 To g.ColumnCount - 1
                cells.Add(If(g(c, r).Value, "").ToString())
            Next
            Dim row = String.Join("|", cells).TrimEnd("|"c)
            If row = "" Then Exit For
            l.Add(row)
        Next
        Return l
    End Function

    ''' <summary>The option and its kinds as a user sets them, on an empty grid from the first cell.</summary>
    Public Shared Sub Choose(ByVal opt As RadioButton, ParamArray kinds() As CheckBox)
        Dim f = Ui.Main
        Ui.ClearGrid()
        f.DataGridView1.CurrentCell = f.DataGridView1(0, 0)
        opt.Checked = True
        For Each c In {f.Chk_Form_Text, f.Chk_Form_MText, f.Chk_Form_name, f.Chk_Form_atai, f.Chk_Ext_hyou, f.Chk_Form_MLeader,
                       f.Chk_leng_line, f.Chk_leng_Poly, f.Chk_leng_3Dpoly, f.Chk_leng_circle, f.Chk_leng_arc, f.Chk_leng_ELLIPSE,
                       f.Chk_leng_SPLINE, f.Chk_leng_REGION, f.Chk_XYZ_Line, f.Chk_XYZ_Poly, f.Chk_XYZ_3DPoly, f.Chk_XYZ_Point,
                       f.Chk_XYZ_Text, f.Chk_XYZ_Mtext, f.Chk_XYZ_Block, f.Chk_XYZ_circle, f.Fra_AREA_Poly, f.Fra_AREA_REGION,
                       f.Fra_AREA_circle, f.Fra_AREA_ELLIPSE, f.Chk_Zusin_Region, f.Chk_Zusin_Poly,
                       f.Chk_Form_cood, f.Chk_mixtext, f.Chk_PolyKL, f.Chk_Ext_UCS, f.Chk_PSort, f.Chk_Ext_ZuUcs, f.Chk_Zu_Draw, f.Chk_Dim_Mea}
            c.Checked = kinds.Contains(c)
        Next
        f.Chk_Ext_ketu.Checked = True
        f.Chk_Ext_Zuketu.Checked = True
        f.Opt_Ext_Row.Checked = True
        f.Opt_Ext_Obj.Checked = True
        f.Cbo_Ext_seido.Text = "4"
    End Sub

End Class
