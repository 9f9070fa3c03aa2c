''' <summary>
''' Holds the shared helpers behind the main form's menus and option panels. Each grid command takes
''' the form's active control, or the grid a context menu was opened on when a menu item is passed
''' in. It then checks that the control's name is "DataGridView" plus one character and hands the
''' control to the matching Form_main grid routine; anything else gets a message box instead. The
''' check-all and uncheck-all pair reads FramName to pick one group of checkboxes, so a caller must
''' set FramName first. SiyoName stays Nothing until pass_Siyo runs.
''' </summary>
Module FormSet
    Public Ver As Double
    ''' <summary>
    ''' Selects the checkbox group that Chk_Fra_All and Un_Chk_Fra_All act on; it is compared as an
    ''' exact string, and Nothing or any unlisted value makes both subs do nothing.
    ''' </summary>
    Public FramName As String
    ''' <summary>
    ''' Filled only by pass_Siyo; it stays Nothing until that sub has run once.
    ''' </summary>
    Public SiyoName As String

    '使用者情報（サインインしているユーザー名）
    Public Sub pass_Siyo()
        ' Environment.UserName is the account the process runs under; each call overwrites the
        ' previous value.
        SiyoName = Environment.UserName
    End Sub

    ''' <summary>
    ''' With no sender, for example when called from a shortcut, the form's focused control is the
    ''' target; with a context-menu item as sender, the grid that menu was opened on replaces it.
    ''' </summary>
    Public Sub copy_menu(Optional ByVal sender As Object = Nothing)

        ' ActiveControl is Nothing when nothing on the form has focus; the whole sub then ends
        ' silently without a message.
        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            ' The message treats an unnamed focused control as no selection or an edit in
            ' progress. This check runs before Get_Parent_DGV, so a context-menu call is also
            ' refused while the focused control has no name.
            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                ' cControl is passed ByRef, so it is replaced only when the menu's source control
                ' is a DataGridView; otherwise the focused control stays the target.
                Get_Parent_DGV(sender, cControl)

            End If

            ' Drops the last character of the name, e.g. "DataGridView1" becomes "DataGridView"
            ' and passes. "DataGridView10" becomes "DataGridView1" and falls to the message
            ' branch. The name is at least one character long here, so the length given to Left is
            ' never negative.
            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                ' All copy work, including what reaches the clipboard, is done by
                ' Form_main.GridCpy on the resolved grid.
                Form_main.GridCpy(cControl)

            Else

                MsgBox("コピー元のセル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same target resolution as copy_menu; the only difference is a confirmation step when the
    ''' mnu_set_copy menu item is checked.
    ''' </summary>
    Public Sub copy_menu2(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                ' Checked means the user asked to confirm copies meant for pasting outside the
                ' program; a beep and an OK/Cancel prompt come first.
                If Form_main.mnu_set_copy.Checked = True Then   '外部貼り付けチェック
                    Beep()
                    ' Cancel or closing the box skips the copy entirely.
                    If MsgBox("選択範囲をクリップボードへコピーします、よろしいですか？", MsgBoxStyle.OkCancel + MsgBoxStyle.Question, "クリップボードへコピーの確認") = MsgBoxResult.Ok Then
                        Form_main.GridCpy(cControl)
                    End If
                Else
                    ' Unchecked copies at once, exactly as copy_menu does.
                    Form_main.GridCpy(cControl)
                End If
            Else

                MsgBox("コピー元のセル範囲がアクティブでないか選択されていません。")

            End If

        End If
    End Sub

    ''' <summary>
    ''' Same checks as copy_menu, then Form_main.GridPast writes into the resolved grid.
    ''' </summary>
    Public Sub Paste_menu(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridPast(cControl)

            Else

                MsgBox("貼り付け先のセルがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Identical to Paste_menu except that the paste is done by Form_main.GridPast2.
    ''' </summary>
    Public Sub Paste_menu2(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridPast2(cControl)

            Else

                MsgBox("貼り付け先のセルがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Identical to Paste_menu except that Form_main.GridPastXYZ does the paste.
    ''' </summary>
    Public Sub Paste_menuXYZ(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridPastXYZ(cControl)

            Else

                MsgBox("貼り付け先のセルがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Clears the selected range through Form_main.GridDelete, after the same active-control and
    ''' name checks.
    ''' </summary>
    Public Sub SetDele_menu(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridDelete(cControl)

            Else

                MsgBox("消去範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Works on the whole sheet through Form_main.GridAllDelete; an unnamed focused control is
    ''' reported only as a cell being edited.
    ''' </summary>
    Public Sub Dele_menu(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridAllDelete(cControl)

            Else

                MsgBox("シートがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Row insertion is done by Form_main.GridInsrt once the target has been resolved to a grid.
    ''' </summary>
    Public Sub Gyoin_menu(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then

                MsgBox("セルが編集中です。")
                Exit Sub

            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridInsrt(cControl)

            Else

                MsgBox("シートがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Row deletion is done by Form_main.GridGyoDel after the same resolution and name check.
    ''' </summary>
    Public Sub GyoDele_menu(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridGyoDel(cControl)

            Else

                MsgBox("シートがアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Sends the grid to Form_main.GridAllClear; the same early exit applies when the focused
    ''' control has no name.
    ''' </summary>
    Public Sub clear_menu(Optional ByVal sender As Object = Nothing)
        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.GridAllClear(cControl)

            Else

                MsgBox("シートがアクティブでないか選択されていません。")

            End If

        End If
    End Sub

    ''' <summary>
    ''' Form_main.Grid_SUM works out the total for the resolved grid; this sub only picks the grid
    ''' and checks it.
    ''' </summary>
    Public Sub Cel_SUM(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_SUM(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Column-width changes for the selection are done by Form_main.Grid_Colsel_Width.
    ''' </summary>
    Public Sub Colsel_Width(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_Colsel_Width(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Cell combining is done by Form_main.Grid_Cel_Comb; Cel_Comb_XYZ below differs only in the
    ''' routine it calls.
    ''' </summary>
    Public Sub Cel_Comb(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_Cel_Comb(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Same flow as Cel_Comb, but the work goes to Form_main.Grid_Cel_Comb_XYZ.
    ''' </summary>
    Public Sub Cel_Comb_XYZ(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_Cel_Comb_XYZ(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' Form_main.Grid_Cel_Cal does the calculation on the resolved grid.
    ''' </summary>
    Public Sub Cel_Copy_Cal(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_Cel_Cal(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    ''' <summary>
    ''' The last of the grid commands; the same checks run, then Form_main.Grid_Cel_Maru is called.
    ''' </summary>
    Public Sub Cel_Copy_Maru(Optional ByVal sender As Object = Nothing)

        Dim cControl As Control = Form_main.ActiveControl

        If cControl IsNot Nothing Then

            If cControl.Name = "" Then
                MsgBox("セルが選択されていないか編集中です。")
                Exit Sub
            End If

            If sender IsNot Nothing Then

                Get_Parent_DGV(sender, cControl)

            End If

            Dim [type] As String = Left(cControl.Name, Len(cControl.Name) - 1)

            If [type] = "DataGridView" Then

                Form_main.Grid_Cel_Maru(cControl)

            Else

                MsgBox("セル範囲がアクティブでないか選択されていません。")

            End If

        End If

    End Sub

    'Contrachc　メニュー オーナー取得
    Public Sub Get_Parent_DGV(ByVal sender As Object, ByRef cControl As Object)

        Dim dgv As DataGridView

        ' Walks from the clicked item to its owning strip, then to the control that strip was
        ' opened on. The sender must be a ToolStripMenuItem placed directly on a ContextMenuStrip.
        ' If either cast gives Nothing, the next member access raises a NullReferenceException,
        ' for example for a button sender or an item in a submenu.
        dgv = TryCast(TryCast(TryCast(sender, ToolStripMenuItem) _
                    .GetCurrentParent(), ContextMenuStrip).SourceControl, DataGridView)

        ' A context menu opened on a non-grid control gives Nothing here; cControl is then left
        ' unchanged.
        If dgv IsNot Nothing Then
            cControl = dgv
        End If

    End Sub

    '全選択CHECKED
    Public Sub Chk_Fra_All()

        ' Each listed panel name maps to one checking sub below; values outside these five fall
        ' through with no effect.
        Select Case FramName
            Case "Fra_Ext_chk"
                Chk_Text_All()
            Case "Fra_length_Option"
                Chk_Leng_All()
            Case "Fra_XYZ_Option"
                Chk_XYZ_All()
            Case "Fra_AREA_Option"
                Chk_Aria_All()
            Case "Fra_Zu_Option"
                Chk_Zusin_All()
        End Select

    End Sub

    ''' <summary>
    ''' Mirrors Chk_Fra_All with the same five names, but calls the unchecking subs.
    ''' </summary>
    Public Sub Un_Chk_Fra_All()
        Select Case FramName
            Case "Fra_Ext_chk"
                Un_Chk_Text_All()
            Case "Fra_length_Option"
                Un_Chk_Leng_All()
            Case "Fra_XYZ_Option"
                Un_Chk_XYZ_All()
            Case "Fra_AREA_Option"
                Un_Chk_Aria_All()
            Case "Fra_Zu_Option"
                Un_Chk_Zusin_All()
        End Select

    End Sub

    '文字
    Public Sub Chk_Text_All()

        ' Sets all seven text-extraction options. Assigning CheckState runs any change handlers
        ' attached to these boxes when the state actually changes.
        With Form_main
            .Chk_Form_Text.CheckState = CheckState.Checked
            .Chk_Form_MText.CheckState = CheckState.Checked
            .Chk_Form_cood.CheckState = CheckState.Checked
            .Chk_Form_name.CheckState = CheckState.Checked
            .Chk_Form_atai.CheckState = CheckState.Checked
            .Chk_Ext_hyou.CheckState = CheckState.Checked
            .Chk_Form_MLeader.CheckState = CheckState.Checked
        End With


    End Sub

    Public Sub Un_Chk_Text_All()

        ' Clears the same seven boxes that Chk_Text_All sets, so the two subs must be kept in step
        ' when a box is added.
        With Form_main
            .Chk_Form_Text.CheckState = CheckState.Unchecked
            .Chk_Form_MText.CheckState = CheckState.Unchecked
            .Chk_Form_cood.CheckState = CheckState.Unchecked
            .Chk_Form_name.CheckState = CheckState.Unchecked
            .Chk_Form_atai.CheckState = CheckState.Unchecked
            .Chk_Ext_hyou.CheckState = CheckState.Unchecked
            .Chk_Form_MLeader.CheckState = CheckState.Unchecked
        End With


    End Sub
    '長さ
    Public Sub Chk_Leng_All()

        ' Sets the eight length-measurement options.
        With Form_main
            .Chk_leng_line.CheckState = CheckState.Checked
            .Chk_leng_Poly.CheckState = CheckState.Checked
            .Chk_leng_3Dpoly.CheckState = CheckState.Checked
            .Chk_leng_circle.CheckState = CheckState.Checked
            .Chk_leng_arc.CheckState = CheckState.Checked
            .Chk_leng_ELLIPSE.CheckState = CheckState.Checked
            .Chk_leng_SPLINE.CheckState = CheckState.Checked
            .Chk_leng_REGION.CheckState = CheckState.Checked
        End With


    End Sub

    Public Sub Un_Chk_Leng_All()

        ' Clears the same eight boxes that Chk_Leng_All sets.
        With Form_main
            .Chk_leng_line.CheckState = CheckState.Unchecked
            .Chk_leng_Poly.CheckState = CheckState.Unchecked
            .Chk_leng_3Dpoly.CheckState = CheckState.Unchecked
            .Chk_leng_circle.CheckState = CheckState.Unchecked
            .Chk_leng_arc.CheckState = CheckState.Unchecked
            .Chk_leng_ELLIPSE.CheckState = CheckState.Unchecked
            .Chk_leng_SPLINE.CheckState = CheckState.Unchecked
            .Chk_leng_REGION.CheckState = CheckState.Unchecked
        End With


    End Sub

    '座標
    Public Sub Chk_XYZ_All()

        ' Sets the eight coordinate options.
        With Form_main
            .Chk_XYZ_Line.CheckState = CheckState.Checked
            .Chk_XYZ_Poly.CheckState = CheckState.Checked
            .Chk_XYZ_3DPoly.CheckState = CheckState.Checked
            .Chk_XYZ_Point.CheckState = CheckState.Checked
            .Chk_XYZ_Text.CheckState = CheckState.Checked
            .Chk_XYZ_Mtext.CheckState = CheckState.Checked
            .Chk_XYZ_Block.CheckState = CheckState.Checked
            .Chk_XYZ_circle.CheckState = CheckState.Checked
        End With


    End Sub

    Public Sub Un_Chk_XYZ_All()

        ' Clears the same eight boxes that Chk_XYZ_All sets.
        With Form_main
            .Chk_XYZ_Line.CheckState = CheckState.Unchecked
            .Chk_XYZ_Poly.CheckState = CheckState.Unchecked
            .Chk_XYZ_3DPoly.CheckState = CheckState.Unchecked
            .Chk_XYZ_Point.CheckState = CheckState.Unchecked
            .Chk_XYZ_Text.CheckState = CheckState.Unchecked
            .Chk_XYZ_Mtext.CheckState = CheckState.Unchecked
            .Chk_XYZ_Block.CheckState = CheckState.Unchecked
            .Chk_XYZ_circle.CheckState = CheckState.Unchecked
        End With

    End Sub

    '面積
    Public Sub Chk_Aria_All()

        ' Sets the five area options.
        With Form_main
            .Fra_AREA_Poly.CheckState = CheckState.Checked
            .Fra_AREA_3DPoly.CheckState = CheckState.Checked
            .Fra_AREA_REGION.CheckState = CheckState.Checked
            .Fra_AREA_circle.CheckState = CheckState.Checked
            .Fra_AREA_ELLIPSE.CheckState = CheckState.Checked
        End With

    End Sub

    Public Sub Un_Chk_Aria_All()

        ' Clears the same five boxes that Chk_Aria_All sets.
        With Form_main
            .Fra_AREA_Poly.CheckState = CheckState.Unchecked
            .Fra_AREA_3DPoly.CheckState = CheckState.Unchecked
            .Fra_AREA_REGION.CheckState = CheckState.Unchecked
            .Fra_AREA_circle.CheckState = CheckState.Unchecked
            .Fra_AREA_ELLIPSE.CheckState = CheckState.Unchecked
        End With

    End Sub
    '重心座標
    Public Sub Chk_Zusin_All()

        ' Sets both centroid options.
        With Form_main
            .Chk_Zusin_Region.CheckState = CheckState.Checked
            .Chk_Zusin_Poly.CheckState = CheckState.Checked
        End With

    End Sub

    Public Sub Un_Chk_Zusin_All()

        ' Clears the two boxes that Chk_Zusin_All sets.
        With Form_main
            .Chk_Zusin_Region.CheckState = CheckState.Unchecked
            .Chk_Zusin_Poly.CheckState = CheckState.Unchecked
        End With

    End Sub


End Module
