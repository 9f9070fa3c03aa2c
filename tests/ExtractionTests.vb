''' <summary>
''' Checks each extraction condition end to end inside Ui.Run. Cad.Open sets up a drawing, in some
''' cases from extra text passed to it. Cad.Choose selects a condition option and ticks the kinds
''' passed to it, and Cad.Extract runs over the given picks. Cad.Rows then reads the grid back row
''' by row, with the cells of a row joined by |. Settings changed after Choose, such as precision,
''' direction or joining, act on the next Extract. Refusals are checked through the messages and
''' questions that Ui records and through Extract_VBA.cancel1.
''' </summary>
Public Class ExtractionTests

    <Fact>
    Public Sub Text_PutsEachKindInTheGridGroupedByKind()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_Text, f.Chk_Form_Text, f.Chk_Form_MText, f.Chk_Form_name, f.Chk_Form_atai, f.Chk_Ext_hyou, f.Chk_Form_MLeader)
                   ' The rows come out grouped by kind rather than in pick order. The table gives
                   ' one row per table row, header first.
                   Cad.Extract("108", "103", "102", "107", "100")
                   Assert.Equal({"ABC", "\H2.5;\C1;赤い文字\P二行目", "図面名称", "\W0.8;設計者", "A-001|2026-12-15", "品名|数量", "ボルト|12", "引出線の文字"}, Cad.Rows())

                   ' A table cell left empty keeps its column.
                   Cad.Open("  1" & vbCrLf & "ボルト", "  1" & vbCrLf)
                   Cad.Choose(f.Opt_Ext_Text, f.Chk_Ext_hyou)
                   Cad.Extract("107")
                   ' The empty first cell stays as an empty string before the |, so 12 remains in
                   ' the second column.
                   Assert.Equal({"品名|数量", "|12"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Text_FormatCodesMixedTextPickOrderAndColumns()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   ' 書式コード strips the MText codes; a paragraph break starts a new cell.
                   Cad.Choose(f.Opt_Ext_Text, f.Chk_Form_Text, f.Chk_Form_MText, f.Chk_Form_cood)
                   Cad.Extract("102", "100")
                   ' With Chk_Form_cood ticked, the \H2.5; and \C1; codes are dropped and \P
                   ' splits the MText into two cells.
                   Assert.Equal({"ABC", "赤い文字|二行目"}, Cad.Rows())

                   ' Mixed text in pick order (選択順), one entry a column (横へ).
                   Cad.Choose(f.Opt_Ext_Text, f.Chk_Form_Text, f.Chk_Form_MText, f.Chk_mixtext)
                   ' Both options are set after Choose so that they hold for the Extract that
                   ' follows.
                   f.Opt_Ext_Sele.Checked = True
                   f.Opt_Ext_Col.Checked = True
                   Cad.Extract("102", "100", "101")
                   ' Chk_Form_cood is not ticked here, so the MText keeps its codes. The three
                   ' entries follow the pick order 102, 100, 101 across one row.
                   Assert.Equal({"\H2.5;\C1;赤い文字\P二行目|ABC|中央"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Length_MeasuresEveryKindFromItsGeometry()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_line, f.Chk_leng_Poly, f.Chk_leng_3Dpoly, f.Chk_leng_circle,
                              f.Chk_leng_arc, f.Chk_leng_ELLIPSE, f.Chk_leng_SPLINE, f.Chk_leng_REGION)
                   Cad.Extract("117", "116", "115", "114", "113", "10D", "10A", "109")
                   ' Every value uses the default four places. 31.4159 and 15.7080 equal 2π×5 and
                   ' π×5.
                   Assert.Equal({"50.0000", "45.7080", "17.0000", "31.4159", "15.7080", "96.8845", "34.4338", "80.0000"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Length_SegmentsWithABulgeAndPrecision()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_Poly, f.Chk_PolyKL)
                   Cad.Extract("10A", "10B")
                   ' With Chk_PolyKL ticked, each segment gets its own cell. The bulged segment
                   ' measures 15.7080, which is π×5, the length of a half circle of radius 5; each
                   ' straight segment measures 10.0000.
                   Assert.Equal({"10.0000|10.0000|15.7080|10.0000", "10.0000|5.0000"}, Cad.Rows())

                   ' A half circle from (10,5) to (11,11) is refused as error 10, and the run is cancelled.
                   Cad.Open("10" & vbCrLf & " 20" & vbCrLf & "5" & vbCrLf & "  0",
                            String.Join(vbCrLf, "10", " 20", "5", " 42", "1", " 10", "11", " 20", "11", "  0"))
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_Poly, f.Chk_PolyKL)
                   Cad.Extract("10B")
                   ' The refusal is reported in the message text, and cancel1 = 1 marks the run as
                   ' cancelled.
                   Assert.Contains("エラー「10」", Ui.Said.Last())
                   Assert.Equal(1, Extract_VBA.cancel1)

                   ' Rounded half away from zero to 精度 places.
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_arc)
                   ' At precision 2, 15.70796… rounds to 15.71.
                   f.Cbo_Ext_seido.Text = "2"
                   Cad.Extract("114")
                   Assert.Equal({"15.71"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Coordinates_OfEveryKindJoinedInOneCell()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_XYZ, f.Chk_XYZ_Line, f.Chk_XYZ_Poly, f.Chk_XYZ_3DPoly, f.Chk_XYZ_Point,
                              f.Chk_XYZ_Text, f.Chk_XYZ_Mtext, f.Chk_XYZ_Block, f.Chk_XYZ_circle)
                   ' By default X, Y and Z are joined with commas and the vertices of one entity
                   ' with |. Point, text, MText, block and circle each give a single point.
                   Cad.Extract("113", "103", "102", "101", "100", "112", "10D", "10C", "109")
                   Assert.Equal({"0.0000,0.0000,0.0000|30.0000,40.0000,0.0000",
                                 "-10.0000,20.0000,-5.0000|-20.0000,20.0000,-5.0000|-20.0000,30.0000,-5.0000",
                                 "0.0000,0.0000,0.0000|3.0000,4.0000,0.0000|3.0000,4.0000,12.0000",
                                 "7.0000,8.0000,9.0000",
                                 "20.0000,30.0000,0.0000", "10.0000,20.0000,0.0000",
                                 "30.0000,40.0000,0.0000",
                                 "100.0000,50.0000,0.0000",
                                 "50.0000,50.0000,0.0000"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Coordinates_InTheCurrentUcsAndOneVertexARow()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   ' UCS: origin (100,0,0), X along the WCS Y, Y along the WCS -X.
                   Cad.Open("  9" & vbCrLf & "$INSUNITS", "  9" & vbCrLf & "$UCSORG" & vbCrLf & " 10" & vbCrLf & "100" & vbCrLf & " 20" & vbCrLf & "0" & vbCrLf & " 30" & vbCrLf & "0" & vbCrLf &
                            "  9" & vbCrLf & "$UCSXDIR" & vbCrLf & " 10" & vbCrLf & "0" & vbCrLf & " 20" & vbCrLf & "1" & vbCrLf & " 30" & vbCrLf & "0" & vbCrLf &
                            "  9" & vbCrLf & "$UCSYDIR" & vbCrLf & " 10" & vbCrLf & "-1" & vbCrLf & " 20" & vbCrLf & "0" & vbCrLf & " 30" & vbCrLf & "0" & vbCrLf &
                            "  9" & vbCrLf & "$INSUNITS")
                   ' Worked example: a WCS point (x, y, z) becomes (y, 100 − x, z). The polyline
                   ' vertex (-10, 20, -5) from the previous test becomes (20, 110, -5), and the
                   ' block at (100, 50, 0) becomes (50, 0, 0).
                   Cad.Choose(f.Opt_Ext_XYZ, f.Chk_XYZ_Block, f.Chk_XYZ_Poly, f.Chk_Ext_UCS)
                   Cad.Extract("103", "10C")
                   Assert.Equal({"20.0000,110.0000,-5.0000|20.0000,120.0000,-5.0000|30.0000,120.0000,-5.0000", "50.0000,0.0000,0.0000"}, Cad.Rows())

                   ' Without 値を結合, X, Y and Z go in cells of their own; 頂点を整列 puts one vertex a row.
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_XYZ, f.Chk_XYZ_3DPoly, f.Chk_PSort)
                   f.Chk_Ext_ketu.Checked = False
                   f.Chk_PSort.Checked = True
                   ' The 3D polyline's three vertices go one per row, each split into X, Y and Z
                   ' cells.
                   Cad.Extract("10D")
                   Assert.Equal({"0.0000|0.0000|0.0000", "3.0000|4.0000|0.0000", "3.0000|4.0000|12.0000"}, Cad.Rows())

                   ' 横へ from the second last row: the grid grows to hold the entry's last cell.
                   Cad.Choose(f.Opt_Ext_XYZ, f.Chk_XYZ_Point)
                   f.Chk_Ext_ketu.Checked = False
                   f.Opt_Ext_Col.Checked = True
                   ' Starting at row 48 of 50, the point's X, Y and Z go down rows 48, 49 and 50,
                   ' so the grid must grow to 51 rows.
                   f.DataGridView1.CurrentCell = f.DataGridView1(0, 48)
                   Cad.Extract("112")
                   ' Writing past the original last row must not raise the error question.
                   Assert.DoesNotContain("エラーが発生しました", Ui.Asked)
                   Assert.Equal(51, f.DataGridView1.RowCount)
                   Assert.Equal({"7.0000", "8.0000"}, {f.DataGridView1(0, 48).Value, f.DataGridView1(0, 49).Value})
               End Sub)
    End Sub

    <Fact>
    Public Sub Area_OfPolylineRegionCircleAndEllipse()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_Aria, f.Fra_AREA_Poly, f.Fra_AREA_REGION, f.Fra_AREA_circle, f.Fra_AREA_ELLIPSE)
                   Cad.Extract("115", "113", "117", "10A")
                   ' Rows follow the ticked kinds. 78.5398 and 628.3185 equal π×25 and π×200.
                   Assert.Equal({"139.2699", "300.0000", "78.5398", "628.3185"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Dimensions_ShownTextOrMeasurementThroughDxf()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_Dim)
                   Cad.Extract("118", "119")
                   Assert.Equal({"100", "75 mm"}, Cad.Rows())
                   ' Dimension values are read through a DXF export, which leaves MK_Autofile.dxf
                   ' in Cad.Folder.
                   Assert.True(IO.File.Exists(IO.Path.Combine(Cad.Folder, "MK_Autofile.dxf")))

                   Cad.Choose(f.Opt_Ext_Dim, f.Chk_Dim_Mea)
                   Cad.Extract("118", "119")
                   ' With Chk_Dim_Mea ticked, the measured value comes first at four places.
                   ' Override text, here "<> mm", follows in a second cell. The dimension showing
                   ' 100 has no override, so it stays a single cell.
                   Assert.Equal({"100.0000", "75.0000|<> mm"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub Centroids_WithMarkersAndAnEmptyRowForAnOpenPolyline()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Dim before = Cad.Dwg.Entities.Count
                   Cad.Choose(f.Opt_Ext_Zu, f.Chk_Zusin_Region, f.Chk_Zusin_Poly, f.Chk_Zu_Draw)
                   ' Marker diameter is 図心直径 × 作図尺度 = 2.0 × 10 = 20, so each marker circle has
                   ' radius 10.
                   f.Cmb_MCD.Text = "2.0"
                   f.Cmb_Scale.Text = "10"
                   Cad.Extract("10A", "117", "10B")
                   Assert.Equal({"8.3333,8.3333,0.0000", "5.0000,7.0082,0.0000"}, Cad.Rows().Take(2))
                   ' The open polyline gives no centroid but keeps its place as an empty third
                   ' row.
                   Assert.Equal("", Ui.Main.DataGridView1(0, 2).Value)
                   ' At most one question may be asked over the whole run.
                   Assert.Empty(Ui.Asked.Skip(1))
                   ' Two markers of diameter 図心直径 x 作図尺度 at the centroids; the copies are gone.
                   Dim added = Cad.Dwg.Entities.Skip(before).ToList()
                   Assert.Equal(2, added.Count)
                   Assert.All(added, Sub(c) Assert.Equal(10.0, c.Radius))
                   ' The first marker added sits at the second row's centroid, (5.0000, 7.0082).
                   Assert.Equal({5.0, 7.0082}, added(0).Center.Take(2).Select(Function(v) Math.Round(v, 4)))
               End Sub)
    End Sub

    <Fact>
    Public Sub NothingPickedOrNoKindTicked_LeavesTheGridAsItWas()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Open()
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_line)
                   f.DataGridView1(0, 0).Value = "kept"
                   ' Extract with no picks sets cancel1 to 1 and leaves the grid untouched.
                   Cad.Extract()
                   Assert.Equal(1, Extract_VBA.cancel1)
                   Assert.Equal({"kept"}, Cad.Rows())

                   Cad.Choose(f.Opt_Ext_length)
                   f.DataGridView1(0, 0).Value = "kept"
                   ' A length run with no kind ticked is refused with a message instead, and again
                   ' the grid is not touched.
                   Cad.Extract()
                   Assert.Equal("長さの抽出項目が選択されてません、項目を選択してください", Ui.Said.Last())
                   Assert.Equal({"kept"}, Cad.Rows())
               End Sub)
    End Sub

    <Fact>
    Public Sub SelectButton_RefusesNoCadAndTheLtGrade()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Cad.Choose(f.Opt_Ext_length, f.Chk_leng_line)
                   ' OK is supplied as the answer to the message that the click shows.
                   Ui.Answer("OK")
                   f.Cmd_Ext_Acad.PerformClick()
                   Assert.Equal("AutoCAD(R版)が起動していません。", Ui.Said.Last())

                   ' A CAD of the LT grade, found by its process name, is refused before any connection.
                   Cad.WhileRunning("acadlt", Sub()
                                                  Ui.Answer("OK")
                                                  f.Cmd_Ext_Acad.PerformClick()
                                                  Assert.Equal("LTまたはLiteには対応していません。", Ui.Said.Last())
                                              End Sub)

                   ' A CAD whose grade is read from its window title is still found while it has no window.
                   For Each name In {"gcad", "bricscad"}
                       Cad.WhileRunning(name, Sub()
                                                  ' com_Acad is called directly. ProcName must record
                                                  ' the process name even though GRADE stays empty
                                                  ' without a window title to read.
                                                  GetAutoVBA.com_Acad()
                                                  Assert.Equal({name, ""}, {GetAutoVBA.ProcName, GetAutoVBA.GRADE})
                                              End Sub)
                   Next
               End Sub)
    End Sub

End Class
