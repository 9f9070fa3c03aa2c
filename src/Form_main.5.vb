' Saves and restores the form's options in Extract.ini beside the executable, and gives grid
' helpers that sum, join, scale or round the selected cells and put the text on the clipboard.
' SelCel finds a block of selected cells around the first entry of SelectedCells and stores its
' bounds in the shared fields Rowi, Rown, Coli and Coln. The width, join, multiply and round
' routines call it first and then walk that block by those fields. outset_ini and set_ini share a
' line format ("A01;ON" and so on) and report failure through Err43.
Option Explicit On

Partial Friend Class Form_main
    Inherits System.Windows.Forms.Form


    '==============================================================
    'iniファイル保存
    Public Sub outset_ini()
        ' Err43 is cleared first so a caller can test it afterwards; on failure it receives the
        ' MsgBox result, which is nonzero.
        Err43 = 0
        On Error GoTo Err_

        Dim ff As Object
        Dim cinib As String
        cinib = My.Application.Info.DirectoryPath & "\Extract.ini"
        ' Late-bound FileSystemObject: the calls on ff are resolved at run time, so a misspelt
        ' member fails only when it runs.
        ff = CreateObject("scripting.FileSystemobject", "")
        ' The old file is removed first because CreateTextFile is called with overwrite False and
        ' would raise an error if the file still existed.
        If ff.FileExists(cinib) Then ff.deletefile(cinib)

        ' Creates the empty file and closes it at once; the writing is done afterwards through
        ' file number 1 in Output mode.
        ff.CreateTextFile(cinib, False).Close
        ff = Nothing

        '書き込み
        FileOpen(1, cinib, OpenMode.Output)
        ' A free-text header line; set_ini matches only the four-character keys, so this line and
        ' the bracketed section names are skipped on reading.
        PrintLine(1, "このファイルは「Extract」の設定ファイルです。")

        ' Each option is written as a section line followed by a "key;value" line. Only the key
        ' line carries the value, and ON or OFF are the only values set_ini acts on.
        If Chk_copy_ON.CheckState = CheckState.Checked Then
            PrintLine(1, "[A_copy_ON]")
            PrintLine(1, "A01;" & "ON")
        Else
            PrintLine(1, "[A_copy_ON]")
            PrintLine(1, "A01;" & "OFF")
        End If

        If Chk_mixtext.CheckState = CheckState.Checked Then
            PrintLine(1, "[A_mixtext_ON]")
            PrintLine(1, "A02;" & "ON")
        Else
            PrintLine(1, "[A_mixtext_ON]")
            PrintLine(1, "A02;" & "OFF")
        End If

        If Opt_Ext_Obj.Checked = True Then
            PrintLine(1, "[A_Obj_ON]")
            PrintLine(1, "A03;" & "ON")
        Else
            PrintLine(1, "[A_Obj_ON]")
            PrintLine(1, "A03;" & "OFF")
        End If

        PrintLine(1, "[A_Ti]")
        ' The delay is stored as its number text, for example "A04;250", and set_ini turns it back
        ' into a number with Val.
        PrintLine(1, "A04;" & SleepMilliseconds.ToString)
        ' End marker for a reader of the file; set_ini reads to the end of the stream and does not
        ' look for it.
        PrintLine(1, "[END_set]")

        FileClose(1)
        Exit Sub

Err_:
        Beep()
        ' vbQuestion shows only an OK button, so Err43 ends up holding vbOK (1) after any error in
        ' this routine.
        Err43 = MsgBox("予期せぬエラーが発生しました、データ保存を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「Err43」", vbQuestion, "エラーが発生しました")

    End Sub

    'iniファイル読込
    Public Sub set_ini()

        Err43 = 0
        On Error GoTo Err_

        Dim fs As Object
        Dim ts As Object
        Dim cinib As String
        Dim tb As String
        Dim LR As String

        cinib = My.Application.Info.DirectoryPath & "\Extract.ini"
        fs = CreateObject("Scripting.FileSystemObject", "")


        ' With no settings file the controls keep their current values and Err43 stays 0.
        If fs.FileExists(cinib) = False Then Exit Sub
        ts = fs.openTextFile(cinib)

        Do Until ts.AtEndOfStream
            tb = ts.readLine

            ' A line is recognised by its first four characters only, so the order of lines in the
            ' file does not matter. If a key appears twice, the later line wins.
            If Microsoft.VisualBasic.Left(tb, 4) = "A01;" Then
                LR = tb
                ' Trim removes outer spaces and element 1 after the ";" is the value: "A01;ON"
                ' gives "ON". "A01;" gives "", which matches neither case, so the check box is
                ' left as it was.
                LR = Split(Trim(LR), ";")(1)
                Select Case LR
                    Case "ON"
                        Chk_copy_ON.CheckState = CheckState.Checked
                    Case "OFF"
                        Chk_copy_ON.CheckState = CheckState.Unchecked
                End Select
            End If

            If Microsoft.VisualBasic.Left(tb, 4) = "A02;" Then
                LR = tb
                LR = Split(Trim(LR), ";")(1)
                Select Case LR
                    Case "ON"
                        Chk_mixtext.CheckState = CheckState.Checked
                    Case "OFF"
                        Chk_mixtext.CheckState = CheckState.Unchecked
                End Select
            End If

            If Microsoft.VisualBasic.Left(tb, 4) = "A03;" Then
                LR = tb
                LR = Split(Trim(LR), ";")(1)
                Select Case LR
                    Case "ON"
                        Opt_Ext_Obj.Checked = True
                    Case "OFF"
                        Opt_Ext_Obj.Checked = False
                End Select
            End If

            If Microsoft.VisualBasic.Left(tb, 4) = "A04;" Then
                LR = tb
                LR = Split(Trim(LR), ";")(1)
                ' A delay value not yet in the drop-down is added to both the combo items and
                ' Form_Ti_List, so the text assigned next is one of its entries.
                If Form_Ti.Combo_Ti.Items.Contains(LR) = False Then
                    Form_Ti.Combo_Ti.Items.Add(LR)
                    Form_Ti_List.Add(LR)
                End If
                Form_Ti.Combo_Ti.Text = LR
                ' Val reads the leading number, so "250" gives 250 and text with no leading digits
                ' gives 0.
                SleepMilliseconds = Val(LR)

            End If
        Loop

        ts.Close()
        ts = Nothing
        fs = Nothing

        Exit Sub
Err_:
        Beep()
        Err43 = MsgBox("予期せぬエラーが発生しました、データ読込みを中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「Err43」", vbQuestion, "エラーが発生しました")

    End Sub

    '===================================
    Sub Grid_SUM(ByVal Grid As DataGridView)

        Dim ii As Integer
        Dim cn As String
        Dim SumT As Double
        SumT = 0



        ' Every selected cell is summed, even when the selection is not one rectangle. SelCel is
        ' not used here.
        For ii = 0 To Grid.SelectedCells.Count - 1
            cn = Grid.SelectedCells(ii).Value

            ' Commas are stripped before Val, so "1,234" adds 1234. Val stops at the first
            ' non-numeric character, so "12kg" adds 12 and plain text adds 0.
            SumT = SumT + Val(Replace(cn, ",", ""))

        Next ii

        Beep()
        ' The total is shown before it is copied. The Double is turned into text by SetText's
        ' String parameter.
        MsgBox("範囲内の合計は【ΣSUM= " & SumT & " 】です。値はクリップボードにコピーされました。", vbQuestion, "計算結果確認")
        With My.Computer.Clipboard
            .Clear()
            .SetText(SumT)
        End With
    End Sub
    '=======================================================================
    Sub Grid_Colsel_Width(ByVal Grid As DataGridView)

        '選択部分の列幅変更
        Dim i As Integer

        Dim buf As String

        ' The box opens with 70 filled in. Cancel returns an empty string.
        buf = InputBox("選択した範囲の列幅を変更します、新しい列幅を" & vbCrLf & "入力してください。",
                       "セル列幅変更", 70)

        ' An empty reply, from Cancel or a cleared box, leaves the widths unchanged.
        If buf = "" Then Exit Sub

        ' Non-numeric input gives Val 0, so it is refused here together with any value below 0.5.
        If Val(buf) < 0.5 Then
            Beep()
            MsgBox("列幅をその値にすることは出来ません。「0.5」以上にしてください。", vbQuestion, "列幅設定確認")
            Exit Sub
        End If
        Dim NewWidth As Single
        NewWidth = Val(buf)

        ' SelCel fills Coli and Coln, and only those columns are resized.
        Call SelCel(Grid)

        With Grid
            For i = Coli To Coln
                ' Width is an integer, so the Single value is rounded on assignment. Only the
                ' columns of the block are changed; the width is held between the column's
                ' MinimumWidth and 65536, the range a column takes.
                .Columns(i).Width = Math.Min(Math.Max(NewWidth, .Columns(i).MinimumWidth), 65536)
            Next i
        End With
    End Sub

    '切り取り画面指定
    Private Sub Cmd_Part_Click(sender As Object, e As EventArgs) Handles Cmd_Part.Click
        ' The form stops being topmost so that Dialog1, shown modeless, is not kept behind it.
        TopMost = False
        Dialog1.Show()
    End Sub

    '選択セル結合
    Sub Grid_Cel_Comb(ByVal Grid As DataGridView)

        Dim i, ii As Integer
        Dim cn1, cn2 As String


        Beep()
        Dim buf0 As Integer
        ' Yes joins the cells row by row (left to right, then the next row down); No joins them
        ' column by column. Cancel leaves the clipboard untouched.
        buf0 = MsgBox("列を優先する場合は【はい】、行を優先する場合は【いいえ】を選択してください",
                      vbYesNoCancel + vbDefaultButton1 + vbQuestion, "優先順位の確認")
        cn2 = ""

        Select Case buf0


            ' For a 2x2 block holding a, b in the first row and c, d in the second, Yes gives
            ' "abcd". The cells are joined with no separator.
            Case vbYes

                Call SelCel(Grid)

                cn2 = ""
                With Grid
                    For i = 0 To Rown - Rowi
                        cn1 = ""
                        For ii = 0 To Coln - Coli
                            cn1 = cn1 & .Item(Coli + ii, Rowi + i).Value
                        Next
                        cn2 = cn2 & cn1
                    Next i
                End With



            ' The same block gives "acbd" here, because each column is read top to bottom before
            ' moving right.
            Case vbNo

                Call SelCel(Grid)

                cn2 = ""
                With Grid
                    For ii = 0 To Coln - Coli
                        cn1 = ""
                        For i = 0 To Rown - Rowi
                            cn1 = cn1 & .Item(Coli + ii, Rowi + i).Value
                        Next
                        cn2 = cn2 & cn1
                    Next
                End With

            Case vbCancel
                Exit Sub

        End Select

        ' When every cell in the block is empty the joined text is "". The clipboard is left as it
        ' was because SetText does not accept an empty string.
        If cn2 = "" Then Exit Sub
        With My.Computer.Clipboard
            .Clear()
            .SetText(cn2)
        End With


    End Sub
    '選択セル結合
    Sub Grid_Cel_Comb_XYZ(ByVal Grid As DataGridView)

        Dim i, ii As Integer
        Dim cn1, cn2 As String

        cn2 = ""

        Beep()
        Dim buf0 As Integer
        buf0 = MsgBox("列を優先する場合は【はい】、行を優先する場合は【いいえ】を選択してください",
                      vbYesNoCancel + vbDefaultButton1 + vbQuestion, "優先順位の確認")

        ' Same choice of order as Grid_Cel_Comb, but cells are separated by commas and lines by a
        ' tab or a line break.
        Select Case buf0

            Case vbYes
                Call SelCel(Grid)
                cn2 = ""
                With Grid
                    For i = 0 To Rown - Rowi
                        cn1 = ""
                        For ii = 0 To Coln - Coli
                            ' The comma goes only between cells, so a line never starts with a
                            ' comma.
                            If ii = 0 Then
                                cn1 = cn1 & .Item(Coli + ii, Rowi + i).Value
                            Else
                                cn1 = cn1 & "," & .Item(Coli + ii, Rowi + i).Value
                            End If
                        Next
                        ' Opt_Ext_Col selects a tab between lines; otherwise CRLF is used. The
                        ' last line gets no separator: a, b / c, d gives "a,b<tab>c,d" or "a,b"
                        ' and "c,d" on two lines.
                        If Opt_Ext_Col.Checked = True Then
                            If i <> Rown - Rowi Then
                                cn2 = cn2 & cn1 & vbTab
                            Else
                                cn2 = cn2 & cn1
                            End If
                        Else
                            If i <> Rown - Rowi Then
                                cn2 = cn2 & cn1 & vbCrLf
                            Else
                                cn2 = cn2 & cn1
                            End If
                        End If
                    Next i
                End With

            Case vbNo

                Call SelCel(Grid)
                cn2 = ""
                With Grid
                    For ii = 0 To Coln - Coli
                        cn1 = ""
                        For i = 0 To Rown - Rowi
                            If i = 0 Then
                                cn1 = cn1 & .Item(Coli + ii, Rowi + i).Value
                            Else
                                cn1 = cn1 & "," & .Item(Coli + ii, Rowi + i).Value
                            End If
                        Next
                        ' In column order each column becomes one line: the same block gives "a,c"
                        ' then "b,d".
                        If Opt_Ext_Col.Checked = True Then
                            If ii <> Coln - Coli Then
                                cn2 = cn2 & cn1 & vbTab
                            Else
                                cn2 = cn2 & cn1
                            End If
                        Else
                            If ii <> Coln - Coli Then
                                cn2 = cn2 & cn1 & vbCrLf
                            Else
                                cn2 = cn2 & cn1
                            End If
                        End If
                    Next
                End With

            Case vbCancel
                Exit Sub

        End Select

        If cn2 = "" Then Exit Sub
        With My.Computer.Clipboard
            .Clear()
            .SetText(cn2)
        End With


    End Sub

    '選択セル計算（掛け算）
    Sub Grid_Cel_Cal(ByVal Grid As DataGridView)
        Dim i, ii As Integer
        Dim cn1, cn2 As String

        '******掛け算
        Dim N As Double
        ' A multiplier that is not a number makes Val return 0, so every numeric cell would become
        ' zero.
        N = Val(Cmb_Kake.Text)

        Dim Buf_M As Integer

        ' Cmb_Maru must hold a whole number of decimal places. CInt raises an exception on text
        ' that is not numeric, and this routine has no handler.
        Buf_M = CInt(Cmb_Maru.Text)

        Dim F_Format As String

        F_Format = MaruFormat(Buf_M)


        cn2 = ""
        cn1 = ""
        Call SelCel(Grid)

        With Grid

            For i = 0 To Rown - Rowi
                For ii = 0 To Coln - Coli
                    ' A cell whose Value is Nothing becomes an empty string, which IsNumeric
                    ' rejects, so the cell is copied as empty text.
                    cn1 = .Item(Coli + ii, Rowi + i).Value
                    ' Only numeric text without a comma is scaled, so "1,200" is copied unchanged.
                    ' Both tests are evaluated because And does not short-circuit.
                    If IsNumeric(cn1) = True And InStr(cn1, ",") = 0 Then
                        ' Rounding is half away from zero. With N = 2 and two places, "1.0625"
                        ' becomes 2.125, which rounds to 2.13 and is formatted "2.13".
                        cn1 = Format(Math.Round(Val(cn1) * N, Buf_M, MidpointRounding.AwayFromZero), F_Format)
                    End If
                    ' Tabs between cells and CRLF between rows (none after the last) keep the
                    ' block's shape when it is pasted into a spreadsheet.
                    If ii <> Coln - Coli Then
                        cn2 = cn2 & cn1 & vbTab
                    Else
                        cn2 = cn2 & cn1
                    End If
                Next
                If i <> Rown - Rowi Then
                    cn2 = cn2 & vbCrLf
                End If

            Next i
        End With

        If cn2 = "" Then Exit Sub
        With My.Computer.Clipboard
            .Clear()
            .SetText(cn2)
        End With
    End Sub
    '==============================================================
    '数値の丸め
    Sub Grid_Cel_Maru(ByVal Grid As DataGridView)
        Dim i, ii As Integer
        Dim cn1, cn2 As String


        Dim Buf_M As Integer

        ' Rounds each numeric cell to the number of places in Cmb_Maru without scaling; CInt has
        ' the same requirement on the text here as in Grid_Cel_Cal.
        Buf_M = CInt(Cmb_Maru.Text)

        Dim F_Format As String

        F_Format = MaruFormat(Buf_M)


        cn2 = ""
        cn1 = ""
        Call SelCel(Grid)

        With Grid

            For i = 0 To Rown - Rowi
                For ii = 0 To Coln - Coli
                    cn1 = .Item(Coli + ii, Rowi + i).Value
                    If IsNumeric(cn1) = True And InStr(cn1, ",") = 0 Then
                        ' With two places, "3.14159" becomes "3.14" and "2.5" becomes "2.50",
                        ' because the format pads the result with zeros.
                        cn1 = Format(Math.Round(Val(cn1), Buf_M, MidpointRounding.AwayFromZero), F_Format)
                    End If
                    If ii <> Coln - Coli Then
                        cn2 = cn2 & cn1 & vbTab
                    Else
                        cn2 = cn2 & cn1
                    End If
                Next
                If i <> Rown - Rowi Then
                    cn2 = cn2 & vbCrLf
                End If

            Next i
        End With

        If cn2 = "" Then Exit Sub
        With My.Computer.Clipboard
            .Clear()
            .SetText(cn2)
        End With
    End Sub

    '有効桁数フォーマット設定
    Function MaruFormat(ByVal M As Integer) As String

        ' One "0" is added per decimal place, so M = 3 gives "#0.000" and M = 0 gives "#0". The
        ' fixed zeros keep trailing zeros, so 1.5 is shown as "1.500".
        Dim BF As String = ""
        If M <> 0 Then
            Dim ii As Integer
            Dim CCC As String = ""
            For ii = 0 To M - 1
                CCC = CCC & "0"
            Next ii
            BF = "#0." & CCC
        Else
            BF = "#0"
        End If

        Return BF

    End Function

    '===============================================================
    'セル範囲選択
    Sub SelCel(ByVal Grid As DataGridView)
        ' Works out a rectangle from the cross through the anchor cell: the rows come only from
        ' the anchor's column and the columns only from the anchor's row. Cells outside that cross
        ' do not affect the result.
        Dim yy, ty, yx, tx As Integer
        Dim UpCnt, DownCnt As Integer
        Dim RightCnt, LeftCnt As Integer
        Dim RowReg As Boolean
        Dim ColReg As Boolean

        '連続したセルの範囲を求める（上下方向）
        yy = 0
        ty = 0
        tx = 0
        yx = 0

        With Grid
            '現在選択されているセルのインデックス
            Dim selRow As Integer = .SelectedCells(0).RowIndex
            Dim selCol As Integer = .SelectedCells(0).ColumnIndex

            DownCnt = 0
            ' The downward walk starts when the cell below is selected, or when the anchor is on
            ' row 0. On the last row it is skipped, because row selRow + 1 does not exist.
            If selRow <> .RowCount - 1 AndAlso (.Item(selCol, selRow + 1).Selected Or selRow = 0) Then
                ty = selRow
                yy = selRow
                RowReg = True
                Do While .Item(selCol, selRow + DownCnt).Selected
                    If .Item(selCol, selRow + DownCnt).Selected Then
                        yy = .Item(selCol, selRow + DownCnt).RowIndex
                        ' The walk stops at the grid's last row before the next step would index
                        ' past RowCount - 1.
                        If selRow + DownCnt >= .RowCount - 1 Then
                            Exit Do
                        Else
                            DownCnt += 1
                        End If
                    End If
                Loop
            End If
            UpCnt = 0
            ' The upward walk mirrors the downward one and sets ty to the highest selected row.
            ' For an anchor on row 3 of a column selected on rows 1 to 5, ty becomes 1 and yy
            ' becomes 5.
            If selRow <> 0 AndAlso (.Item(selCol, selRow - 1).Selected Or selRow = .RowCount - 1) Then
                ty = selRow
                ' The bottom found by the down walk stays.
                If RowReg = False Then yy = selRow
                RowReg = True
                Do While .Item(selCol, selRow - UpCnt).Selected
                    If .Item(selCol, selRow - UpCnt).Selected Then
                        ty = .Item(selCol, selRow - UpCnt).RowIndex
                        If selRow - UpCnt <= 0 Then
                            Exit Do
                        Else
                            UpCnt += 1
                        End If
                    End If
                Loop
            End If

            ' No selected neighbour above or below, so the block is the anchor's row alone.
            If RowReg = False Then
                ty = selRow
                yy = selRow
            End If

            '連続したセルの範囲を求める（左右方向）
            RightCnt = 0
            ' The same walks run sideways along the anchor's row, giving tx as the left column and
            ' yx as the right column.
            If selCol <> .ColumnCount - 1 AndAlso (.Item(selCol + 1, selRow).Selected Or selCol = 0) Then
                tx = selCol
                yx = selCol
                ColReg = True
                Do While .Item(selCol + RightCnt, selRow).Selected
                    If .Item(selCol + RightCnt, selRow).Selected Then
                        yx = .Item(selCol + RightCnt, selRow).ColumnIndex
                        If selCol + RightCnt >= .ColumnCount - 1 Then
                            Exit Do
                        Else
                            RightCnt += 1
                        End If
                    End If
                Loop
            End If
            LeftCnt = 0
            If selCol <> 0 AndAlso (.Item(selCol - 1, selRow).Selected Or selCol = .ColumnCount - 1) Then
                tx = selCol
                ' The right end found by the right walk stays.
                If ColReg = False Then yx = selCol
                ColReg = True
                Do While .Item(selCol - LeftCnt, selRow).Selected
                    If .Item(selCol - LeftCnt, selRow).Selected Then
                        tx = .Item(selCol - LeftCnt, selRow).ColumnIndex
                        If selCol - LeftCnt <= 0 Then
                            Exit Do
                        Else
                            LeftCnt += 1
                        End If
                    End If
                Loop
            End If

            ' No selected neighbour left or right, so the block is the anchor's column alone.
            If ColReg = False Then
                tx = selCol
                yx = selCol
            End If

        End With

        ' These shared fields are what the callers loop over. EndRow and EndCol are counts: rows 1
        ' to 5 give EndRow = 5.
        Rowi = ty
        Rown = yy
        Coli = tx
        Coln = yx
        EndRow = Rown - Rowi + 1
        EndCol = Coln - Coli + 1

    End Sub


    Private Sub DataGridView1_KeyDown(sender As Object, e As KeyEventArgs) Handles DataGridView1.KeyDown

        ' Only warns when the Ctrl key itself is pressed. e.Handled is not set, so the key still
        ' reaches the grid.
        If e.KeyCode = Keys.ControlKey Then
            MessageBox.Show("｢Ctrlキー｣は使用できません。")
        End If

    End Sub

    Private Sub Cmb_Scale_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cmb_Scale.KeyPress
        ' Digits, Backspace, "." and "-" are let through; any other typed character is marked
        ' handled and not entered. Where "." and "-" appear in the text is not checked.
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> vbBack And e.KeyChar <> "." And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub
    Private Sub Cmb_Syakudo_KeyPress(sender As Object, e As KeyPressEventArgs)
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> vbBack And e.KeyChar <> "." And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub
    Private Sub Cmb_MCD_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Cmb_MCD.KeyPress
        If (e.KeyChar < "0"c Or "9"c < e.KeyChar) And e.KeyChar <> vbBack And e.KeyChar <> "." And e.KeyChar <> "-" Then
            e.Handled = True
        End If
    End Sub

    '=========================================
    Private Sub Opt_Region_CheckedChanged(sender As Object, e As EventArgs)
        ' sender is late-bound, so any control passed in needs Checked, ForeColor and BackColor.
        ' FromOle reads the values in OLE (BGR) order, giving different colour pairs for the
        ' checked and unchecked states.
        If sender.Checked = True Then
            sender.ForeColor = ColorTranslator.FromOle(&HFF)
            sender.BackColor = ColorTranslator.FromOle(&H80FFFF)
        Else
            sender.ForeColor = ColorTranslator.FromOle(&H0)
            sender.BackColor = ColorTranslator.FromOle(&HFFFFC0)
        End If
    End Sub


End Class
