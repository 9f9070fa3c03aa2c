''' <summary>
''' Exercises the edit menu of the main form's DataGridView1 inside Ui.Run, starting each case with
''' Ui.ClearGrid. Cells are addressed as (column, row) throughout. Ui.Fill writes rows split on |
''' and cells split on commas, and Ui.SelectCells takes a first and last column and row. Results are
''' read back from the grid or from the clipboard. Answers are supplied with Ui.Answer before each
''' click, and the titles of the questions actually shown are checked through Ui.Asked.
''' </summary>
Public Class GridTests

    <Fact>
    Public Sub Copy_PutsTheSelectionOnTheClipboardAfterConfirming()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Ui.Fill("a,b|c,d")
                   Ui.SelectCells(0, 0, 1, 1)
                   ' Ticking mnu_set_copy makes each copy ask first, and Cancel leaves the
                   ' clipboard as it was.
                   Ui.Main.mnu_set_copy.Checked = True
                   Ui.Answer("Cancel")
                   Clipboard.SetText("before")
                   Ui.Main.mnuEdit_copy.PerformClick()
                   Assert.Equal("before", Clipboard.GetText())
                   Ui.Answer("OK")
                   Ui.Main.mnuEdit_copy.PerformClick()
                   Assert.Equal({"クリップボードへコピーの確認", "クリップボードへコピーの確認"}, Ui.Asked.ToArray())
                   ' Cells are joined by tab and rows by line feed. Carriage returns and the
                   ' trailing line break are stripped before comparing, so either line ending
                   ' passes.
                   Assert.Equal("a" & vbTab & "b" & vbLf & "c" & vbTab & "d", Clipboard.GetText().Replace(vbCr, "").TrimEnd(vbLf))
                   Ui.Main.mnu_set_copy.Checked = False
               End Sub)
    End Sub

    <Fact>
    Public Sub Paste_FillsFromTheCurrentCellAndGrowsTheGrid()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Clipboard.SetText("1" & vbTab & "2" & vbTab & "3" & vbCrLf & "4" & vbCrLf & "5" & vbCrLf & "6")
                   ' The pasted block is 3 wide and 4 high. Placed at column 8, row 47, it needs
                   ' columns 8–10 and rows 47–50, so the 10 × 50 grid grows to 11 columns and 51
                   ' rows.
                   Ui.SelectCells(8, 47, 8, 47)
                   Ui.Main.mnuEdit_Paste.PerformClick()
                   Assert.Equal(11, g.ColumnCount)
                   Assert.Equal(51, g.RowCount)
                   Assert.Equal("3", g(10, 47).Value)
                   Assert.Equal("5", g(8, 49).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub PasteCoordinates_SplitsCommasIntoCells()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Clipboard.SetText("1.0, 2.0, 3.0" & vbTab & "4")
                   Ui.SelectCells(1, 2, 1, 2)
                   ' Commas split each pasted field further. "1.0, 2.0, 3.0" fills columns 1–3
                   ' without the spaces, and the tab-separated 4 lands in column 4.
                   Ui.Main.mnuEdit_Paste_xyz.PerformClick()
                   Assert.Equal({"1.0", "2.0", "3.0", "4"}, {g(1, 2).Value, g(2, 2).Value, g(3, 2).Value, g(4, 2).Value})
               End Sub)
    End Sub

    <Fact>
    Public Sub Clear_EmptiesTheSelectionOrEverythingAfterAsking()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Ui.Fill("a,b|c,d")
                   Ui.SelectCells(0, 0, 0, 1)
                   ' Only column 0 of rows 0–1 is selected, so only those cells become empty
                   ' strings; b and d stay.
                   Ui.Main.mnuEdit_scope.PerformClick()
                   Assert.Equal({"", "", "b", "d"}, {g(0, 0).Value, g(0, 1).Value, g(1, 0).Value, g(1, 1).Value})

                   Ui.Answer("No")
                   ' Clearing everything asks first, and No keeps every cell.
                   Ui.Main.mnuEdit_All.PerformClick()
                   Assert.Equal("b", g(1, 0).Value)
                   Ui.Answer("Yes")
                   Ui.Main.mnuEdit_All.PerformClick()
                   Assert.Equal({"すべて削除確認", "すべて削除確認"}, Ui.Asked.ToArray())
                   Assert.Null(g(1, 0).Value)
                   ' After Yes the cells hold Nothing rather than empty strings, and the grid
                   ' keeps its 50 rows.
                   Assert.Equal(50, g.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub ColumnWidth_SetsTheSelectedColumnsAndRefusesBelowHalf()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Dim before = g.Columns(3).Width
                   Ui.SelectCells(1, 0, 2, 0)
                   Ui.Answer("OK", "0.3")
                   ' Two answers are supplied. 0.3 is entered as the width, and OK answers the
                   ' refusal that follows because the value is below 0.5.
                   Ui.Answer("OK")
                   Ui.Main.mnuEdit_Col.PerformClick()
                   Assert.Equal({"セル列幅変更", "列幅設定確認"}, Ui.Asked.ToArray())
                   Ui.Answer("OK", "55")
                   Ui.Main.mnuEdit_Col.PerformClick()
                   ' Only the selected columns 1 and 2 change; column 3 keeps its width.
                   Assert.Equal({55, 55, before}, {g.Columns(1).Width, g.Columns(2).Width, g.Columns(3).Width})

                   ' Above 0.5 but below the narrowest a column can be: the narrowest is set.
                   Ui.Answer("OK", "2")
                   Ui.Main.mnuEdit_Col.PerformClick()
                   Assert.Equal(g.Columns(1).MinimumWidth, g.Columns(1).Width)
               End Sub)
    End Sub

    <Fact>
    Public Sub Rows_InsertAndDeleteNeedWholeRowsSelected()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Ui.Fill("r1|r2|r3")
                   ' A single selected cell is not a whole row, so Insert shows one message and
                   ' the row count stays at 50.
                   Ui.SelectCells(0, 1, 0, 1)
                   Ui.Answer("OK")
                   Ui.Main.mnuEdit_Insert.PerformClick()
                   Assert.Equal(50, g.RowCount)
                   Assert.Single(Ui.Asked)

                   g.Rows(1).Selected = True
                   ' With row 1 wholly selected, a blank row goes in above it. r1 stays at row 0,
                   ' r2 moves to row 2, and the grid reaches 51 rows.
                   Ui.Main.mnuEdit_Insert.PerformClick()
                   Assert.Equal(51, g.RowCount)
                   Assert.Equal({"r1", "r2"}, {g(0, 0).Value, g(0, 2).Value})

                   g.ClearSelection()
                   g.CurrentCell = g(0, 0)
                   g.Rows(0).Selected = True
                   ' Deleting row 0 removes r1, so the blank row moves to row 0 and r2 to row 1.
                   Ui.Main.mnuEdit_Dele.PerformClick()
                   Assert.Equal(50, g.RowCount)
                   Assert.Equal("r2", g(0, 1).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub Sum_ReportsAndCopiesTheTotal()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Ui.Fill("1,234,x|2.5,0.5,")
                   Ui.SelectCells(0, 0, 2, 1)
                   ' The selection holds 1, "1,000", x, 2.5, 0.5 and an empty cell. The separator
                   ' in "1,000" is read and x and the empty cell are skipped, giving 1 + 1000 +
                   ' 2.5 + 0.5 = 1004. The total is shown once and copied.
                   Ui.Main.DataGridView1(1, 0).Value = "1,000"
                   Ui.Answer("OK")
                   Ui.Main.mnuEdit_SUM.PerformClick()
                   Assert.Equal({"計算結果確認"}, Ui.Asked.ToArray())
                   Assert.Equal("1004", Clipboard.GetText())

                   ' The 範囲を集計 button sums what is selected in the grid too.
                   Ui.SelectCells(0, 1, 1, 1)
                   Ui.Answer("OK")
                   ' Cmd_Ext_Calc sums the new selection the same way: 2.5 + 0.5 = 3.
                   Ui.Main.Cmd_Ext_Calc.PerformClick()
                   Assert.Equal("3", Clipboard.GetText())
               End Sub)
    End Sub

    <Fact>
    Public Sub Join_TextAndCoordinatesInTheChosenOrder()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Ui.Fill("A,B|C,D")
                   Ui.SelectCells(0, 0, 1, 1)
                   Ui.Answer("Yes")
                   ' Yes joins along each row first (ABCD); No joins down each column first
                   ' (ACBD).
                   Ui.Main.mnuEdit_comb.PerformClick()
                   Assert.Equal("ABCD", Clipboard.GetText())
                   Ui.Answer("No")
                   Ui.Main.mnuEdit_comb.PerformClick()
                   Assert.Equal("ACBD", Clipboard.GetText())

                   Ui.Main.Opt_Ext_Row.Checked = True
                   Ui.Answer("Yes")
                   ' mnuEdit_XYZ joins each group with commas. Yes groups by row and No by column.
                   ' Opt_Ext_Row puts the groups on separate lines, while Opt_Ext_Col separates
                   ' them with a tab.
                   Ui.Main.mnuEdit_XYZ.PerformClick()
                   Assert.Equal("A,B" & vbCrLf & "C,D", Clipboard.GetText())
                   Ui.Main.Opt_Ext_Col.Checked = True
                   Ui.Answer("No")
                   Ui.Main.mnuEdit_XYZ.PerformClick()
                   Assert.Equal("A,C" & vbTab & "B,D", Clipboard.GetText())
                   ' Puts the row direction back.
                   Ui.Main.Opt_Ext_Row.Checked = True

                   Clipboard.SetText("kept")
                   Ui.Answer("Cancel")
                   ' Cancel copies nothing, so "kept" remains.
                   Ui.Main.mnuEdit_comb.PerformClick()
                   Assert.Equal("kept", Clipboard.GetText())
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyMultipliedAndRounded()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Ui.Fill("2500,1.25|abc,1,234")
                   Ui.Main.DataGridView1(1, 1).Value = "1,234"
                   Ui.SelectCells(0, 0, 1, 1)
                   Ui.Main.Cmb_Kake.Text = "0.001"
                   Ui.Main.Cmb_Maru.Text = "3"
                   ' Each value is multiplied by 0.001 and shown to 3 places: 2500 gives 2.500 and
                   ' 1.25 gives 0.00125, shown as 0.001. abc and "1,234" are copied as they are.
                   Ui.Main.mnuEdit_Copy_Cal.PerformClick()
                   Assert.Equal("2.500" & vbTab & "0.001" & vbCrLf & "abc" & vbTab & "1,234", Clipboard.GetText())

                   Ui.Main.Cmb_Maru.Text = "1"
                   ' With rounding alone to 1 place, 1.25 becomes 1.3, so halves round away from
                   ' zero, and 2500 gains a trailing .0.
                   Ui.Main.mnuEdit_Copy_Maru.PerformClick()
                   Assert.Equal("2500.0" & vbTab & "1.3" & vbCrLf & "abc" & vbTab & "1,234", Clipboard.GetText())
               End Sub)
    End Sub

    <Fact>
    Public Sub EditedCell_IsHighlightedUntilTheEditEnds()
        Ui.Run(Sub()
                   Ui.ClearGrid()
                   Dim g = Ui.Main.DataGridView1
                   Ui.SelectCells(2, 3, 2, 3)
                   g.BeginEdit(True)
                   ' The cell's style back colour is Aquamarine while it is being edited and
                   ' returns to Color.Empty once the edit ends.
                   Assert.Equal(Color.Aquamarine, g(2, 3).Style.BackColor)
                   g.EndEdit()
                   Assert.Equal(Color.Empty, g(2, 3).Style.BackColor)
               End Sub)
    End Sub

End Class
