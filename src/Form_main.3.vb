' Wires the main form's extraction button, total button and grid events to the CAD-side helpers,
' and provides grid clipboard, clearing, row editing and option-display routines. The extraction
' handler runs its stages in a fixed order: text, length, coordinates, area, dimensions, centroid.
' Before each stage a *_cond call sets the shared CaseNo, and after it Extract_VBA.cancel1 decides
' whether the run goes on. The paste routines read tab- and newline-separated clipboard text into
' the grid starting at the current cell. Ext_cond_set recolours the option buttons and shows or
' enables each option's controls.
Partial Class Form_main
    Inherits System.Windows.Forms.Form

#Region "CAD関連tool"

    ''' <summary>
    ''' Runs every checked extraction in sequence against the active drawing; a cancelled stage or
    ''' an unselected item ends the whole run, and the later stages are skipped.
    ''' </summary>
    Private Sub Cmd_Ext_Acad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ext_Acad.Click
        Try
            'VBScript用エラーチェック初期化
            Extract_VBA.ErrNo = 0

            Dim sekisu As Integer
            ' CInt throws on non-numeric combo text, which the Catch below turns into the generic
            ' extraction-error dialog; the value is passed later to the DXF output of the
            ' dimension stage.
            sekisu = CInt(Cbo_Ext_seido.Text)

            '基本処理：Autocadの有無と図面が開かれているかを確認
            If GetAutoVBA.GetAcad() Is Nothing Then Exit Sub
            ' Each guard leaves without any message when the CAD link, document or drawing name is
            ' missing; the Finally block still runs ACAD_Kaiho(False).
            If GetAutoVBA.GetActiveDocument() Is Nothing Then Exit Sub
            If GetAutoVBA.GetDWGName() Is Nothing Then Exit Sub


            ' The form's own TopMost is lifted here so that prompts shown by the CAD side are not
            ' hidden behind it.
            Me.TopMost = False 'ダイアログ表示のため、最前面表示を解除
            GetAutoVBA.ACAD_Activate() 'AutoCAD画面を最前面にする

            '1.文字処理の開始
            '抽出項目が選択されていれば、定義を実行
            Call Text_cond() '項目が選択されていれば、項目（寸法値、長さ、座標、面積）を抽出

            ' CaseNo is the value Text_cond just set; zero means no text item is ticked, which
            ' beeps and ends the run instead of extracting nothing.
            If Opt_Ext_Text.Checked And CaseNo > 0 Then
                Call Cmd_Text_VBA() '文字データの抽出開始
                'キャンセルした場合は、いったん、処理を終了
                If Extract_VBA.cancel1 = 1 Then
                    GoTo line9
                End If
            ElseIf Opt_Ext_Text.Checked And CaseNo = 0 Then
                Call Beep()
                MsgBox("文字の抽出項目が選択されてません、項目を選択してください", MsgBoxStyle.Question, "項目選択確認")
                GoTo line9
            End If

            '2．長さの測定
            '抽出項目が選択されていれば、定義を実行
            Call measu_cond()
            ' Cleared before the length stage so that a cancel1 value left over from an earlier
            ' run cannot end this stage.
            Extract_VBA.cancel1 = 0

            ' With the inside option ticked the length stage always stops at the restriction
            ' message, whatever CaseNo holds.
            If Opt_Ext_length.Checked And Chk_Ext_inside.CheckState = CheckState.Unchecked Then
                If CaseNo > 0 Then
                    '描画オブジェクトの引き渡し（DXFoutを複数回実行すると、排除されるため関数化）
                    Call Cmd_measu_VBA()

                    'キャンセルした場合は、いったん、処理を終了
                    If Extract_VBA.cancel1 = 1 Then
                        GoTo line9
                    End If
                ElseIf CaseNo = 0 Then
                    Call Beep()
                    MsgBox("長さの抽出項目が選択されてません、項目を選択してください", MsgBoxStyle.Question, "項目選択確認")
                    GoTo line9
                End If
            ElseIf Opt_Ext_length.Checked And Chk_Ext_inside.CheckState = CheckState.Checked Then
                Call Beep()
                MsgBox("現在は選択頂いた機能は使用できません。", MsgBoxStyle.Question, "機能制限確認")
                GoTo line9
            End If

            '3．座標の測定
            '抽出項目が選択されていれば、定義を実行
            Call XYZ_cond()

            If Opt_Ext_XYZ.Checked And CaseNo > 0 Then
                Call Cmd_XYZ_VBA() 'XYZデータの抽出開始
                'キャンセルした場合は、いったん、処理を終了
                If Extract_VBA.cancel1 = 1 Then
                    GoTo line9
                End If
            ElseIf Opt_Ext_XYZ.Checked And CaseNo = 0 Then
                Call Beep()
                MsgBox("座標の抽出項目が選択されてません、項目を選択してください", MsgBoxStyle.Question, "項目選択確認")
                GoTo line9
            End If

            '4．面積の測定
            '抽出項目が選択されていれば、定義を実行
            Call AREA_cond()
            If Opt_Ext_Aria.Checked And CaseNo > 0 Then
                Call Cmd_AREA_VBA() 'AREAデータの抽出開始
                'キャンセルした場合は、いったん、処理を終了
                If Extract_VBA.cancel1 = 1 Then
                    GoTo line9
                End If
            ElseIf Opt_Ext_Aria.Checked And CaseNo = 0 Then
                Call Beep()
                MsgBox("面積の抽出項目が選択されてません、項目を選択してください", MsgBoxStyle.Question, "項目選択確認")
                GoTo line9
            End If

            '5．寸法線処理の開始
            'レイヤ名(start)を設定（200番台は寸法を意味する）
            Extract_VBA.SleepMilliseconds = 200
            Call Dim_cond()

            ' Unlike the other stages, the dimension stage does not test CaseNo; it writes a DXF
            ' first and ends the run if GetDXFVBA reports 0.
            If Opt_Ext_Dim.Checked Then
                '寸法線の選択前にDXFoutと選択対象文字列の印字する。
                Call Acad_Vba_Tool.DXFout_S_VBA("2000", "True", sekisu)
                If Acad_Vba_Tool.GetDXFVBA = 0 Then Exit Sub

                '次の処理：選択ごとの属性を取得 
                Call Extract_VBA.Obj_Listup()
                Call Cmd_Dim()
            End If

            '6．図心の測定
            Call Zushin_cond()

            If Opt_Ext_Zu.Checked And CaseNo > 0 Then
                ' Polyline centroids are refused only when the connected process is "gcad" and
                ' GRADE is "STD"; other centroid options still run there.
                If (Chk_Zusin_Poly.Checked AndAlso GetAutoVBA.ProcName = "gcad") And GetAutoVBA.GRADE = "STD" Then
                    Call Beep()
                    MsgBox("IJCAD STDでは、ポリラインの図心取得はご利用頂けません。", MsgBoxStyle.Question, "IJCAD STD警告")
                    GoTo line9
                End If

                Call Cmd_Zushin_VBA() '図心処理の呼び出し
                'キャンセルした場合は、いったん、処理を終了
                If Extract_VBA.cancel1 = 1 Then
                    GoTo line9
                End If
            ElseIf Opt_Ext_Zu.Checked And CaseNo = 0 Then
                Call Beep()
                MsgBox("図心の抽出項目が選択されてません、項目を選択してください", MsgBoxStyle.Question, "項目選択確認")
                GoTo line9
            End If

            Me.TopMost = True '最前面表示に戻す
            AppActivate(My.Application.Info.Title & " Ver" & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision) 'このフォームを最前面（接続の有無/図面の開閉時）

' Cancel and no-item paths jump here and exit with TopMost still False; only a run that finishes
' every stage restores it.
line9:
            Exit Sub

        Catch ex As Exception
            ' Any exception from any stage, including the CInt conversion, ends in this single
            ' dialog, and the exception detail is not shown.
            MessageBox.Show("図形取得時にエラーが発生しました。", "図形取得エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Runs on every exit path, including the early Exit Sub guards and the jump to line9.
            GetAutoVBA.ACAD_Kaiho(False)
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Moves focus to the grid before calling FormSet.Cel_SUM with Nothing.
    ''' </summary>
    Private Sub Cmd_Ext_Calc_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_Ext_Calc.Click
        Me.ActiveControl = DataGridView1
        Call FormSet.Cel_SUM(Nothing)
    End Sub

#Region "グリッドの編集関連"
    ''' <summary>
    ''' Replaces header text with 1-based numbers: row headers are right-aligned and column headers
    ''' are centred, while the top-left corner cell (both indexes -1) keeps default painting.
    ''' </summary>
    Private Sub DataGridView1_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles DataGridView1.CellPainting
        '行番を表示
        If e.ColumnIndex < 0 And e.RowIndex >= 0 Then
            '描画内容を通常の処理で実行させる
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            '表示領域を計算する
            Dim rct As Rectangle = e.CellBounds
            ' Shrinks the text box by 2 pixels on every side so the number does not touch the
            ' header border.
            rct.Inflate(-2, -2)
            '行番号を描画する
            TextRenderer.DrawText(e.Graphics,
                                  (e.RowIndex + 1).ToString(),
                                  e.CellStyle.Font, rct, e.CellStyle.ForeColor,
                                  TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
            '描画が完了したことを知らせる
            e.Handled = True
        End If

        '列番を表示
        If e.RowIndex < 0 And e.ColumnIndex >= 0 Then
            '描画内容を通常の処理で実行させる
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All)
            '表示領域を計算する
            Dim rct As Rectangle = e.CellBounds
            rct.Inflate(-2, -2)
            '列番号を描画する
            TextRenderer.DrawText(e.Graphics,
                                  (e.ColumnIndex + 1).ToString(),
                                  e.CellStyle.Font, rct, e.CellStyle.ForeColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            '描画が完了したことを知らせる
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Highlights the cell being edited, located through CurrentCellAddress rather than the event
    ''' arguments; CellEndEdit below undoes it.
    ''' </summary>
    Private Sub DataGridView_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        Dim col, row As Integer
        col = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y

        With DataGridView1.Item(col, row)
            .Style.BackColor = Color.Aquamarine
            .Style.ForeColor = Color.Red
        End With
    End Sub

    Private Sub DataGridView_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        Dim col, row As Integer
        col = DataGridView1.CurrentCellAddress.X
        row = DataGridView1.CurrentCellAddress.Y

        With DataGridView1.Item(col, row)
            ' Color.Empty removes the cell-level colour, so the cell falls back to the inherited
            ' row, column or grid style.
            .Style.BackColor = Color.Empty
            .Style.ForeColor = Color.Empty
        End With
    End Sub


    ''' <summary>
    ''' Copies the selected cells without headers, then puts back only the plain-text form, so a
    ''' paste elsewhere receives tab-separated text and none of the other formats the grid offered.
    ''' </summary>
    Public Sub GridCpy(ByVal Grid As DataGridView)

        Grid.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableWithoutHeaderText 'ヘッダー行を貼り付けられなくする
        Clipboard.SetDataObject(Grid.GetClipboardContent) 'コピー処理

        Dim a As Object

        a = Clipboard.GetData(DataFormats.Text) ' CSVだとここでわかる
        Clipboard.SetDataObject(a)

    End Sub

    ''' <summary>
    ''' Pastes clipboard text from the current cell, adding rows as needed but never columns. For
    ''' example, "1{tab}2{CRLF}3{tab}4" at column 2, row 5 fills (2,5), (3,5), (2,6) and (3,6), and
    ''' it needs at least 4 columns.
    ''' </summary>
    Public Sub GridPast(ByVal Grid As DataGridView)

        Dim Pubuffer1 As String

        Pubuffer1 = Clipboard.GetDataObject().GetData(DataFormats.UnicodeText) '貼付け準備
        Dim row_Enable, col_Enable, row_ok, col_ok As Integer
        ''貼り付け先の取得
        With Grid
            row_Enable = .RowCount
            col_Enable = .ColumnCount
            ' The indexer below is Grid(column, row), so Grid(col_ok + ii, row_ok + i) walks right
            ' across columns and down across rows from the current cell.
            row_ok = .CurrentCell.RowIndex
            col_ok = .CurrentCell.ColumnIndex
        End With

        ' Split on CRLF keeps a trailing empty element, so text ending in a newline counts as one
        ' extra line: the grid grows by that row and an empty string is written at the start
        ' column.
        Dim iRows() As String = Split(Pubuffer1, vbNewLine)
        Dim iCols() As String
        Dim Pb_row, Pb_col As Integer '貼り付け側行と列
        Pb_row = iRows.Length

        ' Sizes the grid once from the line count before any cell is written, so the indexer below
        ' never reaches past the last row.
        If row_Enable < row_ok + Pb_row Then
            Grid.RowCount = row_ok + Pb_row
        End If

        Dim i, ii As Integer
        For i = 0 To UBound(iRows)
            iCols = Split(iRows(i), vbTab)

            Pb_col = iCols.Length
            ' The check is made line by line, so rows already pasted stay written when a later,
            ' wider line stops the paste.
            If col_Enable < col_ok + Pb_col Then
                MsgBox("列数が少なすぎます。")
                Exit Sub
            End If
            For ii = 0 To UBound(iCols)
                ' Checkbox cells take only these four exact spellings; anything else, including an
                ' empty field, ends the whole paste, and the earlier cells stay written.
                If TypeOf (Grid(col_ok + ii, row_ok + i)) Is DataGridViewCheckBoxCell Then
                    If Not (iCols(ii) = "FALSE" Or iCols(ii) = "TRUE" Or iCols(ii) = "False" Or iCols(ii) = "True") Then
                        MsgBox("チェックボックスに基準外の値を貼り付けようとしています。")

                        Exit Sub
                    End If
                End If
                Grid(col_ok + ii, row_ok + i).Value = iCols(ii)
            Next

        Next
    End Sub

    ''' <summary>
    ''' Same paste as GridPast, except that a line too wide for the grid widens the grid instead of
    ''' ending the paste.
    ''' </summary>
    Public Sub GridPast2(ByVal Grid As DataGridView)

        Dim Pubuffer1 As String

        Pubuffer1 = Clipboard.GetDataObject().GetData(DataFormats.UnicodeText) '貼付け準備
        Dim row_Enable, col_Enable, row_ok, col_ok As Integer
        ''貼り付け先の取得
        With Grid
            row_Enable = .RowCount
            col_Enable = .ColumnCount
            row_ok = .CurrentCell.RowIndex
            col_ok = .CurrentCell.ColumnIndex
        End With

        Dim iRows() As String = Split(Pubuffer1, vbNewLine)
        Dim iCols() As String
        Dim Pb_row, Pb_col As Integer '貼り付け側行と列
        Pb_row = iRows.Length

        If row_Enable < row_ok + Pb_row Then
            Grid.RowCount = row_ok + Pb_row
        End If

        Dim i, ii As Integer
        For i = 0 To UBound(iRows)
            iCols = Split(iRows(i), vbTab)

            Pb_col = iCols.Length
            If col_Enable < col_ok + Pb_col Then
                ' The comparison uses the column count read before the loop, and the count is set
                ' from the current line's width.
                Grid.ColumnCount = col_ok + Pb_col
            End If

            For ii = 0 To UBound(iCols)
                If TypeOf Grid(col_ok + ii, row_ok + i) Is DataGridViewCheckBoxCell Then
                    If Not (iCols(ii) = "FALSE" Or iCols(ii) = "TRUE" Or iCols(ii) = "False" Or iCols(ii) = "True") Then
                        MsgBox("チェックボックスに基準外の値を貼り付けようとしています。")

                        Exit Sub
                    End If
                End If

                Grid(col_ok + ii, row_ok + i).Value = iCols(ii)
            Next

        Next
    End Sub
    ''' <summary>
    ''' Pastes like GridPast2 but also splits each tab field on commas into separate trimmed
    ''' columns. For example, "1, 2, 3{tab}A" at column 0 writes "1", "2", "3" and "A" into columns
    ''' 0 to 3.
    ''' </summary>
    Public Sub GridPastXYZ(ByVal Grid As DataGridView)

        Dim Pubuffer1 As String

        Pubuffer1 = Clipboard.GetDataObject().GetData(DataFormats.UnicodeText) '貼付け準備
        Dim row_Enable, col_Enable, row_ok, col_ok As Integer
        ''貼り付け先の取得
        With Grid
            row_Enable = .RowCount
            col_Enable = .ColumnCount
            row_ok = .CurrentCell.RowIndex
            col_ok = .CurrentCell.ColumnIndex
        End With

        Dim iRows() As String = Split(Pubuffer1, vbNewLine)
        Dim iCols() As String
        Dim jCols() As String
        Dim Pb_row, Pb_col, PB_Col2 As Integer '貼り付け側行と列
        Pb_row = iRows.Length

        If row_Enable < row_ok + Pb_row Then
            Grid.RowCount = row_ok + Pb_row
        End If

        Dim i, ii, iiii As Integer

        For i = 0 To UBound(iRows)
            iCols = Split(iRows(i), vbTab)
            ' Pb_col is the running target column within the line; PB_Col2 counts every comma
            ' piece seen so far in the line and is used to widen the grid.
            Pb_col = 0
            PB_Col2 = 0

            For ii = 0 To UBound(iCols)
                jCols = Split(iCols(ii), ",")
                Dim Pb_col_Each As Integer

                Pb_col_Each = jCols.Length
                PB_Col2 = PB_Col2 + Pb_col_Each

                ' col_Enable is refreshed after widening so the next field compares against the
                ' new width.
                If col_Enable < col_ok + PB_Col2 Then
                    Grid.ColumnCount = col_ok + PB_Col2
                    col_Enable = Grid.ColumnCount
                End If
                For iiii = 0 To UBound(jCols)
                    jCols(iiii) = Trim(jCols(iiii))
                    ' The checkbox test is made on the exact target cell of each comma piece, with
                    ' the same four accepted spellings as the other paste routines.
                    If TypeOf Grid(col_ok + Pb_col, row_ok + i) Is DataGridViewCheckBoxCell Then
                        If Not (jCols(iiii) = "FALSE" Or jCols(iiii) = "TRUE" Or jCols(iiii) = "False" Or jCols(iiii) = "True") Then
                            MsgBox("チェックボックスに基準外の値を貼り付けようとしています。")

                            Exit Sub
                        End If
                    End If

                    Grid(col_ok + Pb_col, row_ok + i).Value = jCols(iiii)
                    Pb_col = Pb_col + 1
                Next iiii
            Next ii
        Next i
    End Sub
    '表のデータを削除処理
    '１．表全体のデータを選択した時の処理
    '２．表内にて　「Ctrl+A」をしてグリッド内を全体を選択して削除
    ' 注意)Selectedで行選択のプロパティにしてしまうと動かない。初期設定は「セルごとの選択」としておくこと
    Public Sub GridDelete(ByVal Grid As DataGridView)
        ' Only a cell-by-cell selection is cleared; a full-grid selection or a whole-row selection
        ' falls into the empty branches and changes nothing.
        If Grid.AreAllCellsSelected(True) Then

        ElseIf Grid.SelectedRows.Count > 0 Then

        Else
            Dim Position As Integer
            Position = Grid.CurrentCell.ColumnIndex
            Dim i As Integer
            For i = 0 To Grid.SelectedCells.Count - 1
                ' Checkbox cells are skipped because an empty string is not a valid checkbox
                ' value.
                If Not TypeOf Grid.SelectedCells(i) Is DataGridViewCheckBoxCell Then
                    Grid.SelectedCells(i).Value = String.Empty
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' After a Yes answer, empties the grid by removing all rows, then restores the same row count
    ''' as blank rows.
    ''' </summary>
    Public Sub GridAllDelete(ByVal Grid As DataGridView)
        Dim Tx1 As Integer
        Tx1 = MsgBox("すべてのデータを削除してよろしいですか？。", MsgBoxStyle.YesNo, "すべて削除確認")
        If Tx1 = MsgBoxResult.No Then Exit Sub
        With Grid
            Dim RWcnt As Integer = .RowCount
            ' Clear drops the values along with the rows; resetting RowCount afterwards rebuilds
            ' the rows without their old contents.
            .Rows.Clear() '訂正
            .RowCount = RWcnt
        End With
    End Sub
    ''' <summary>
    ''' After a Yes answer, writes an empty string into every cell while keeping rows and columns;
    ''' unlike GridDelete, checkbox cells are included.
    ''' </summary>
    Public Sub GridAllClear(ByVal Grid As DataGridView)
        Dim Tx1 As Integer
        Tx1 = MsgBox("すべてのデータを削除してよろしいですか？。", MsgBoxStyle.YesNo, "すべて削除確認")
        If Tx1 = MsgBoxResult.No Then Exit Sub
        Dim I, II As Integer
        With Grid
            Dim RWcnt As Integer = .RowCount
            Dim CLcnt As Integer = .ColumnCount

            For I = 0 To RWcnt - 1

                For II = 0 To CLcnt - 1
                    Grid(II, I).Value = String.Empty
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Inserts as many new rows as there are selected rows, ending at the current row; it needs
    ''' whole rows selected through the row headers.
    ''' </summary>
    Public Sub GridInsrt(ByVal Grid As DataGridView)
        With Grid
            Dim VVcurrnt As Integer = Grid.CurrentCell.RowIndex
            Dim VVSele As Integer = Grid.SelectedRows.Count
            Dim VVSet As Integer
            If VVcurrnt < 0 Then
                MsgBox("行が正しく選択されていません")
                Exit Sub
            ElseIf VVSele <= 0 Then
                MsgBox("左の行ヘッダーをクリックして、行全体を選択してください")
            Else
                ' Assumes the selection is a block ending at the current row; with the current row
                ' 5 and 3 rows selected, new rows go in at indexes 3, 4 and 5.
                VVSet = VVcurrnt - VVSele + 1
                Dim i As Integer
                For i = VVSet To VVcurrnt
                    ' InsertCopy(0, i) inserts at i a new row based on row 0, not on the selected
                    ' rows.
                    Grid.Rows.InsertCopy(0, i)
                Next
            End If
        End With
    End Sub

    ''' <summary>
    ''' Removes every selected row; a cell selection without whole rows only gets the hint message.
    ''' </summary>
    Public Sub GridGyoDel(ByVal Grid As DataGridView)

        With Grid
            Dim VVcurrnt As Integer = Grid.CurrentCell.RowIndex
            Dim VVSele As Integer = Grid.SelectedRows.Count
            If VVcurrnt < 0 Then
                MsgBox("行が正しく選択されていません")
                Exit Sub
            ElseIf VVSele <= 0 Then
                MsgBox("左の行ヘッダーをクリックして、行全体を選択してください")
            Else
                Dim row As DataGridViewRow
                For Each row In Grid.SelectedRows
                    ' The uncommitted new-row placeholder cannot be removed, so it is skipped.
                    If Not row.IsNewRow Then  '新規行は除く
                        Grid.Rows.Remove(row) '任意の行にカーソルがある状態で削除
                    End If
                Next
            End If

        End With

    End Sub

#End Region
#Region "手動設定関連"

    ''' <summary>
    ''' Marks a checked radio button in magenta and an unchecked one in black; chkON applies the
    ''' same rule to check boxes.
    ''' </summary>
    Public Sub RadON(ByVal But As RadioButton)
        If But.Checked Then
            But.ForeColor = Color.Magenta
        Else
            But.ForeColor = Color.Black
        End If
    End Sub

    Public Sub chkON(ByVal But As CheckBox)

        If But.Checked Then
            But.ForeColor = Color.Magenta
        Else
            But.ForeColor = Color.Black
        End If
    End Sub
    ''' <summary>
    ''' Syncs the option panel with the extraction-type radio buttons: it colours the chosen type,
    ''' shows its option frame under the grid and enables or disables the dependent controls.
    ''' </summary>
    Public Sub Ext_cond_set()
        ' 項目選択処理
        If Opt_Ext_Text.Checked Then
            ' OLE colours are BGR, so &HFF& is pure red and &H0& is black.
            Opt_Ext_Text.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Fra_Ext_chk.Visible = True
            ' Each option frame is placed 10 pixels under the grid and aligned to its left edge,
            ' so only the visible frame occupies that spot.
            Fra_Ext_chk.Top = DataGridView1.Top + DataGridView1.Height + 10
            Fra_Ext_chk.Left = DataGridView1.Left
            ' Each checked type overwrites Lbl_help, so the last checked type in this sequence
            ' decides the help text shown.
            Lbl_help.Text = "※【文字】を抽出します。下の項目欄より抽出する項目を選択してください。"
        Else
            Opt_Ext_Text.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
            Fra_Ext_chk.Visible = False
        End If
        If Opt_Ext_length.Checked Then
            Fra_length_Option.Visible = True
            Fra_length_Option.Top = DataGridView1.Top + DataGridView1.Height + 10
            Fra_length_Option.Left = DataGridView1.Left
            Opt_Ext_length.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Chk_Ext_inside.Enabled = True
            Chk_PolyKL.Enabled = True
            Lbl_help.Text = "※【長さ】を抽出します。下の項目欄より抽出する項目を選択してください。"
        Else
            Fra_length_Option.Visible = False
            Opt_Ext_length.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
            Chk_PolyKL.Enabled = False
            Chk_Ext_inside.Enabled = False
        End If
        If Opt_Ext_XYZ.Checked Then
            Fra_XYZ_Option.Visible = True
            Fra_XYZ_Option.Top = DataGridView1.Top + DataGridView1.Height + 10
            Fra_XYZ_Option.Left = DataGridView1.Left
            Opt_Ext_XYZ.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Chk_Ext_UCS.Enabled = True
            Chk_Ext_ketu.Enabled = True
            ' Sorting is disabled while Chk_Ext_ketu is ticked, and it is disabled again whenever
            ' coordinates are not chosen.
            If Chk_Ext_ketu.CheckState = CheckState.Checked Then
                Chk_PSort.Enabled = False
            Else
                Chk_PSort.Enabled = True
            End If

            Lbl_help.Text = "※【座標】を抽出します。下の項目欄より抽出する項目を選択してください。"
        Else
            Fra_XYZ_Option.Visible = False
            Opt_Ext_XYZ.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
            Chk_Ext_UCS.Enabled = False
            Chk_Ext_ketu.Enabled = False
            Chk_PSort.Enabled = False
        End If
        If Opt_Ext_Aria.Checked Then
            Fra_AREA_Option.Visible = True
            Fra_AREA_Option.Top = DataGridView1.Top + DataGridView1.Height + 10
            Fra_AREA_Option.Left = DataGridView1.Left
            Opt_Ext_Aria.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Lbl_help.Text = "※【面積】を抽出します。下の項目欄より抽出する項目を選択してください。"
        Else
            Fra_AREA_Option.Visible = False
            Opt_Ext_Aria.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
        End If
        If Opt_Ext_Dim.Checked Then
            Opt_Ext_Dim.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Lbl_help.Text = "※【寸法値】を抽出します。"
            Chk_Dim_Mea.Enabled = True
        Else
            Opt_Ext_Dim.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
            Chk_Dim_Mea.Enabled = False
        End If

        If Opt_Ext_Zu.Checked Then
            Fra_Zu_Option.Visible = True
            Fra_Zu_Option.Top = DataGridView1.Top + DataGridView1.Height + 10
            Fra_Zu_Option.Left = DataGridView1.Left
            Opt_Ext_Zu.ForeColor = System.Drawing.ColorTranslator.FromOle(&HFF&)
            Lbl_help.Text = "※【図心】を抽出します。下の項目欄より抽出する項目を選択してください。"
            Chk_Ext_Zuketu.Enabled = True
            Chk_Zu_Draw.Enabled = True
            Chk_Ext_ZuUcs.Enabled = True
            ' The two combo boxes follow Chk_Zu_Draw only while the centroid type is chosen; the
            ' Else branch below leaves them as they were.
            If Chk_Zu_Draw.Checked Then
                Cmb_MCD.Enabled = True
                Cmb_Scale.Enabled = True
            Else
                Cmb_MCD.Enabled = False
                Cmb_Scale.Enabled = False
            End If

        Else
            Fra_Zu_Option.Visible = False
            Opt_Ext_Zu.ForeColor = System.Drawing.ColorTranslator.FromOle(&H0&)
            Chk_Ext_Zuketu.Enabled = False
            Chk_Zu_Draw.Enabled = False
            Chk_Ext_ZuUcs.Enabled = False
        End If


        ' Chk_mixtext is enabled only for the text and coordinate types.
        If Opt_Ext_Text.Checked Or Opt_Ext_XYZ.Checked Then
            Chk_mixtext.Enabled = True
        Else
            Chk_mixtext.Enabled = False
        End If
        ' These four layout options use the same magenta/black rule as RadON, but are set directly
        ' here.
        If Opt_Ext_Col.Checked Then
            Opt_Ext_Col.ForeColor = Color.Magenta
        Else
            Opt_Ext_Col.ForeColor = Color.Black
        End If
        If Opt_Ext_Row.Checked Then
            Opt_Ext_Row.ForeColor = Color.Magenta
        Else
            Opt_Ext_Row.ForeColor = Color.Black
        End If
        If Opt_Ext_Obj.Checked Then
            Opt_Ext_Obj.ForeColor = Color.Magenta
        Else
            Opt_Ext_Obj.ForeColor = Color.Black
        End If
        If Opt_Ext_Sele.Checked Then
            Opt_Ext_Sele.ForeColor = Color.Magenta
        Else
            Opt_Ext_Sele.ForeColor = Color.Black
        End If

    End Sub
#End Region

End Class
