Imports System.IO
Imports AcadStandIn

''' <summary>
''' Runs an extraction against the CAD stand-in's drawing as a user does: 図形を選択 pressed while
''' the CAD runs, and the picks made in the stand-in's window.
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

    ''' <summary>Picks the objects by handle (none: the pick is cancelled) and presses 図形を選択 with the CAD running.</summary>
    Public Shared Sub Extract(ParamArray picks() As String)
        If picks.Length = 0 Then Ui.Answer("Cancel") Else Ui.Answer("OK", String.Join(",", picks))
        WhileRunning("acad", Sub()
                                 Ui.Main.Cmd_Ext_Acad.PerformClick()
                                 Assert.DoesNotContain("図形取得エラー", Ui.Asked)
                             End Sub)
    End Sub

    ''' <summary>
    ''' Runs the step while the CAD stand-in runs as `bash start` starts it, through a copy of the Mono
    ''' launcher of this name, and ends the stand-in after it.
    ''' </summary>
    Public Shared Sub WhileRunning(ByVal name As String, ByVal stepAction As Action)
        Dim launcher = Path.Combine(Folder, name)
        If Not File.Exists(launcher) Then File.Copy(Process.GetCurrentProcess().MainModule.FileName, launcher)
        Using p = Process.Start(New ProcessStartInfo(launcher, "acad.exe") With {.WorkingDirectory = Folder, .UseShellExecute = False})
            Try
                Do Until Process.GetProcessesByName(name).Length > 0
                    Threading.Thread.Sleep(50)
                Loop
                stepAction()
            Finally
                p.Kill()
                p.WaitForExit()
            End Try
        End Using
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
