' Sets up and runs the main window. On load it refuses to start a second copy, sizes the
' coordinate grid for the screen DPI and fills the option combo boxes with their choices and
' defaults. It then calls set_ini and copies the resulting checkbox states into the menu check
' marks. Resize keeps the grid and the right-hand and bottom frames tied to the form edges. The
' grid's context-menu handlers pass the clicked item to the shared grid routines, while their
' main-menu twins pass Nothing; the extraction-condition radio buttons all lead to Ext_cond_set,
' and closing the form by any path calls ACAD_Kaiho(True).
Partial Class Form_main
    Inherits System.Windows.Forms.Form

    Private Sub Form_main_Load(eventSender As Object, eventArgs As EventArgs) Handles MyBase.Load
        Dim Prog_K As Integer

        pass_Siyo()         '使用者情報

        ' GetProcessesByName includes this process, so one running copy gives an array of length 1
        ' and UBound 0; a second copy sees two entries, gets 1, shows the message and ends at
        ' once.
        Prog_K = UBound(Process.GetProcessesByName(Process.GetCurrentProcess.ProcessName))   '実行中の同プロセス数から自分を引く
        If Prog_K > 0 Then
            MsgBox("すでに起動しています")
            End
        End If

        ' Setting the size here raises Resize, which sizes the grid and moves the frames before
        ' the lines below set their own values.
        Me.Width = 490      'フォーム幅 ４9０
        Me.Height = 520     'フォーム高さ ５2０

        Me.Text = My.Application.Info.Title & " Ver" & My.Application.Info.Version.Major & "." _
                  & My.Application.Info.Version.Minor & "." & My.Application.Info.Version.Revision

        '===================================================================
        'DataGridView

        Dim DPIHRate As Single      'ピクセル　ＰｘＨＲｔｅ
        Dim K As Long
        Dim i As Integer

        Using g = Me.Panel1.CreateGraphics()
            ' Scale relative to 120 DPI: a 96 DPI screen gives 0.8 and a 144 DPI screen gives 1.2,
            ' and every pixel size below is multiplied by it.
            DPIHRate = g.DpiX / 120
        End Using

        With DataGridView1      'ポリライン座標データグリッド

            ' DataGridViewの行・列の設定
            ' ユーザーによる行の高さの変更を許可しない
            .AllowUserToResizeRows = False
            ' 行の高さの自動調節はしない（初期では「する」になっている）
            .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            .ColumnHeadersHeightSizeMode =
        DataGridViewColumnHeadersHeightSizeMode.DisableResizing

            ' At 144 DPI this is 35 × 1.2 = 42 pixels; the Single result is converted to the
            ' Integer property on assignment.
            .RowHeadersWidth = 35 * DPIHRate

            ' ColWid is filled here and then applied to all ten columns in the loop below.
            ColWid = 100 * DPIHRate    '列幅
            .ColumnHeadersHeight = 25 * DPIHRate   '行幅
            .ColumnCount = 10   '列
            .Rows(0).Height = 25 * DPIHRate  '0行　行幅
            ' The template height is set before RowCount so the 50 rows created next take the
            ' scaled height.
            .RowTemplate.Height = 25 * DPIHRate  '0行　行幅
            .RowCount = 50      '行

            '行の高さの自動調節しない
            .AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None

            'ヘッダーカラム
            For i = 0 To .ColumnCount - 1
                .Columns(i).HeaderCell.Style.Alignment =
        DataGridViewContentAlignment.MiddleCenter

                .Columns(i).DefaultCellStyle.Alignment =
        DataGridViewContentAlignment.MiddleRight
                .Columns(i).DefaultCellStyle.WrapMode =
            DataGridViewTriState.False      '改行しない
                .Columns(i).Width = ColWid
            Next i
            ' With the 490 width set above this gives 290. The height of 344 holds only until the
            ' next Resize, which uses Height - 190 (330 for a 520 height).
            .Width = Me.Width - 200 'STATICフレームのサイズ分
            .Height = 344
        End With

        '-------------------------------------------------------------------------------------------------
        'ポップアップメニューの定義

        DataGridView1.ContextMenuStrip = ContextMenuStrip1 'データグリッドポップアップメニュー

        ' The five frames share ContextMenuStrip2, and the Opening handler below records which one
        ' it was opened on.
        Fra_Ext_chk.ContextMenuStrip = ContextMenuStrip2
        Fra_length_Option.ContextMenuStrip = ContextMenuStrip2 'ラジオグループ　長さオプション選択時ポップアップメニュー
        Fra_XYZ_Option.ContextMenuStrip = ContextMenuStrip2 'ラジオグループ　座標オプション選択時ポップアップメニュー
        Fra_AREA_Option.ContextMenuStrip = ContextMenuStrip2 'ラジオグループ　面積オプション選択時ポップアップメニュー
        Fra_Zu_Option.ContextMenuStrip = ContextMenuStrip2 'ラジオグループ　作図オプション選択時ポップアップメニュー

        With Fra_condition      '条件設定枠　位置調整
            ' 490 - 165 = 325, the same rule Resize applies later.
            .Left = Me.Width - 165
        End With

        ''------------------------------------------------------------------------------------------
        ''有効小数点数　インタフェース
        With Cbo_Ext_seido          '有効小数点数
            ' Nine entries, "0" through "8". The Text assignment repeats on each pass and leaves
            ' "4" shown.
            For K = 0 To 8
                .Items.Add(CStr(K))
                .Text = 4 'デフォルトを初期値に設定 
            Next K
        End With

        '' MCD　設定 ''
        ''---------------------------------------------
        With Cmb_Scale
            .Items.Clear()
            .Items.Add("1")
            .Items.Add("2")
            .Items.Add("3")
            .Items.Add("4")
            .Items.Add("5")
            .Items.Add("10")
            .Items.Add("20")
            .Items.Add("30")
            .Items.Add("40")
            .Items.Add("50")
            .Items.Add("60")
            .Items.Add("70")
            .Items.Add("80")
            .Items.Add("90")
            .Items.Add("100")
            .Items.Add("200")
            .Items.Add("300")
            .Items.Add("400")
            .Items.Add("500")
            .Items.Add("600")
            .Items.Add("700")
            .Items.Add("800")
            .Items.Add("900")
            .Items.Add("1000")
            .Items.Add("2000")
            .Items.Add("3000")
            .Items.Add("4000")
            .Items.Add("5000")
            ' The integer 1 is converted to the text "1", the first entry in the list.
            .Text = 1
        End With

        With Cmb_MCD
            .Items.Clear()
            .Items.Add("1.0")
            .Items.Add("1.5")
            .Items.Add("2.0")
            .Items.Add("2.5")
            .Items.Add("3.0")
            .Items.Add("4.0")
            .Items.Add("5.0")
            .Text = "2.0"
            .ImeMode = ImeMode.Off
        End With
        ToolTip1.SetToolTip(Cmb_MCD, "図面上（紙上）の値で入力してください")

        Fra_Cal.Left = Me.Width - 165

        With Cmb_Kake
            .Items.Clear()
            .Items.Add("1000")
            .Items.Add("100")
            .Items.Add("10")
            .Items.Add("1")
            .Items.Add("0.1")
            .Items.Add("0.01")
            .Items.Add("0.001")
            .Text = "0.001"
            .ImeMode = ImeMode.Off
        End With
        ToolTip1.SetToolTip(Cmb_Kake, "計算貼り付け実行時の掛ける数値を入力してください")

        With Cmb_Maru
            .Items.Clear()
            .Items.Add("0")
            .Items.Add("1")
            .Items.Add("2")
            .Items.Add("3")
            .Items.Add("4")
            .Items.Add("5")
            .Items.Add("6")
            .Items.Add("7")
            .Items.Add("8")
            .Text = "3"
            .ImeMode = ImeMode.Off
        End With
        ToolTip1.SetToolTip(Cmb_Maru, "計算貼り付け実行時の丸める数値を入力してください")

        ' Defaults for the extraction options. If a radio button below was not already checked,
        ' setting it raises its CheckedChanged handler, so Ext_cond_set can already run during
        ' load.
        Chk_Ext_ketu.CheckState = CheckState.Checked


        Opt_Ext_Text.Checked = True         'TEXT選択
        Chk_PSort.Checked = False
        ' Chk_PSort starts unchecked and disabled; nothing in this file enables it.
        Chk_PSort.Enabled = False
        ToolTip1.SetToolTip(Chk_PSort, "ポリライン頂点座標を縦へ時は縦へ、横へ時は横に整列します。")
        Opt_Ext_Row.Checked = True         '行選択
        Opt_Ext_Obj.Checked = True         'オブジェクト選択
        Chk_Ext_Zuketu.CheckState = CheckState.Checked
        Chk_Dim_Mea.CheckState = CheckState.Unchecked

        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '入力待機時間
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        With My.Forms.Form_Ti.Combo_Ti
            .Items.Clear()
            ' Form_Ti_List is cleared together with the combo so both hold the same ten values,
            ' "100" to "1000" in steps of 100.
            Form_Ti_List.Clear()

            Dim Ti_det As Integer
            For Ti_det = 1 To 10
                .Items.Add((Ti_det * 100).ToString)
                Form_Ti_List.Add((Ti_det * 100).ToString)

            Next Ti_det
            .Text = "200"
            ' The wait time starts equal to the default text: Val("200") gives 200 milliseconds.
            SleepMilliseconds = Val(.Text)
        End With

        ToolTip1.SetToolTip(My.Forms.Form_Ti.Combo_Ti, "作図から次の作図に移行する待機時間を設定します。")

        Chk_PolyKL.Checked = False
        ToolTip1.SetToolTip(Chk_PolyKL, "ポリラインの区間距離を計算します。")

        ' Runs after the defaults above, so anything it loads replaces them, and the menu and
        ' enable states below are read from the controls only after it returns.
        set_ini()           'アプリ領域ロード


        '---------------------------------------------------------------------------
        'オプション　状態読込
        With mnu_set_copy       'メニューコピー
            ' The menu check mark is copied from the checkbox, which holds the option's state; the
            ' click handlers below keep the two in step afterwards.
            If Chk_copy_ON.CheckState = CheckState.Checked Then
                .Checked = True
            Else
                .Checked = False
            End If

        End With

        With mnu_set_mixtext    'メニュー文字結合
            If Chk_mixtext.CheckState = CheckState.Checked Then
                .Checked = True
            Else
                .Checked = False
            End If

        End With

        '---------------------------------------------------------------------------
        '作図条件チックボックス
        If Chk_Zu_Draw.Checked = True Then
            Cmb_MCD.Enabled = True
            Cmb_Scale.Enabled = True
        Else
            Cmb_MCD.Enabled = False
            Cmb_Scale.Enabled = False
        End If

        Call Obj_cond()             '面積・3Dポリライン用条件フレーム　非表示

        Fra_AREA_3DPoly.Visible = False


        ' DataGridView1のDoubleBufferedプロパティを取得
        Dim DBprop As System.Reflection.PropertyInfo =
                GetType(DataGridView).GetProperty("DoubleBuffered",
                                     System.Reflection.BindingFlags.Instance Or
                                     System.Reflection.BindingFlags.NonPublic)

        ' DoubleBufferedプロパティをTrueにする
        DBprop.SetValue(DataGridView1, True, Nothing)

    End Sub

    Private Sub Form_main_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        With DataGridView1      'データグリッド　ポリライン座標格納

            ' The grid is hidden while both of its sizes change and shown again at the end.
            .Visible = False
            ' For example, a form width of 490 gives a grid width of 290. Below 490 the grid width
            ' stays at 290, which equals 490 - 200.
            If Me.Width >= 490 Then   '幅490以上ならフォーム幅－200
                .Width = Me.Width - 200   'STATICフレームのサイズ分
            Else        'では
                .Width = 290            '290でグリッド幅を保持
            End If
            ' For example, a 520 height gives 330. Below 440 the grid keeps 250, which equals 440
            ' - 190, so the height never jumps at the threshold.
            If Me.Height >= 440 Then   '高さ４40以上ならフォーム高さ－190
                .Height = Me.Height - 190 'ラベル幅
            Else            '以下では
                .Height = 250           '250でグリッド高さ保持
            End If
            .Visible = True
        End With

        With Fra_condition      '条件設定枠　位置調整
            ' Both right-hand frames sit 165 pixels in from the form's right edge: 325 at a width
            ' of 490.
            .Left = Me.Width - 165     '水平位置 = 幅
        End With

        With Fra_Cal            '計算式設定枠　位置調整
            .Left = Me.Width - 165     '水平位置 = 幅
        End With

        With Cmd_Part           '部分貼付ボタン
            ' The part-paste button sits 110 pixels in from the right edge, 55 pixels right of the
            ' frames' left edge.
            .Left = Me.Width - 110     '水平位置 = 幅
        End With

        With Fra_Ext_chk      ' 作図項目チェックボックス
            ' All four checkbox frames keep the same top, 110 pixels above the form's bottom edge;
            ' Fra_Zu_Option is not moved here.
            .Top = Me.Height - 110            '垂直位置 = 高さ

        End With

        With Fra_length_Option      ' 作図項目チェックボックス（長さ用）
            .Top = Me.Height - 110            '垂直位置 = 高さ

        End With

        With Fra_XYZ_Option        ' 作図項目チェックボックス（座標用）
            .Top = Me.Height - 110            '垂直位置 = 高さ

        End With

        With Fra_AREA_Option        ' 作図項目チェックボックス（面積用）
            .Top = Me.Height - 110            '垂直位置 = 高さ

        End With

    End Sub

    Private Sub Form_main_FormClosed(eventSender As Object, eventArgs As FormClosedEventArgs) Handles Me.FormClosed

        ' Runs however the form closes, including the menu exit below, because Me.Close raises
        ' FormClosed before End is reached.
        ACAD_Kaiho(True)

    End Sub

    Private Sub コピーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles コピーToolStripMenuItem.Click
        ' Context-menu handlers pass the clicked menu item as sender; the main-menu handler for
        ' the same action passes Nothing.
        copy_menu2(sender)
        '選択セル範囲を　データグリッドへコピー請求
    End Sub

    Private Sub 貼り付けPToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 貼り付けPToolStripMenuItem.Click
        '選択セル範囲へ　データグリッドからコピー請求
        Paste_menu2(sender)
    End Sub

    Private Sub 計算してコピーQToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 計算してコピーQToolStripMenuItem.Click
        '選択セル範囲を　計算して　データグリッドへコピー請求
        Cel_Copy_Cal(sender)
    End Sub

    Private Sub 丸めてコピーRToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 丸めてコピーRToolStripMenuItem.Click
        '選択セル範囲を　計算式を小数点で丸めて　データグリッドへコピー請求
        Cel_Copy_Maru(sender)
    End Sub

    Private Sub 座標を貼り付けXToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 座標を貼り付けXToolStripMenuItem.Click
        '選択セル範囲へ　データグリッドからコピー請求
        Paste_menuXYZ(sender)
    End Sub

    Private Sub 選択範囲を消去SToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 選択範囲を消去SToolStripMenuItem.Click
        '選択セル範囲を　削除請求
        SetDele_menu(sender)
    End Sub

    Private Sub 全データ消去DToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全データ消去DToolStripMenuItem.Click
        '全データ　削除請求
        Dele_menu(sender)
    End Sub

    Private Sub 列幅LToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 列幅LToolStripMenuItem.Click
        Colsel_Width(sender)
    End Sub

    Private Sub 行を挿入IToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 行を挿入IToolStripMenuItem.Click
        Gyoin_menu(sender)
    End Sub

    Private Sub 行を削除BToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 行を削除BToolStripMenuItem.Click
        GyoDele_menu(sender)
    End Sub

    Private Sub 範囲を合計ΣGToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 範囲を合計ΣGToolStripMenuItem.Click
        Cel_SUM(sender)
    End Sub

    Private Sub 文字の結合KToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 文字の結合KToolStripMenuItem.Click
        Cel_Comb(sender)
    End Sub

    Private Sub 座標として結合ZToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 座標として結合ZToolStripMenuItem.Click
        Cel_Comb_XYZ(sender)
    End Sub

    Sub mnuData_select_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuData_select.Click

        ' Runs the extract button's click handler directly, with the button itself as sender, so
        ' the menu and the button share one path.
        Call Cmd_Ext_Acad_Click(Cmd_Ext_Acad, New System.EventArgs())
    End Sub

    Sub mnuData_Calc_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuData_Calc.Click

        ' Same call as the edit-menu sum, with no sender.
        Cel_SUM(Nothing)

    End Sub

    Sub mnuData_Close_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuData_Close.Click
        Dim dialog As MsgBoxResult
        Dim Ex_Ch As String = "「Extract」を終了します、よろしいですか？"

        Beep()
        ' Only OK goes on; Cancel or closing the box leaves the application running.
        dialog = MsgBox(Ex_Ch, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, "Extract")
        If dialog = vbOK Then
            ' Settings are written before Close, and End then ends the process at once, so nothing
            ' after it runs.
            outset_ini()
            Me.Close()
            End      'アプリケーション終了コマンド
        End If

    End Sub

    Sub mnuEdit_copy_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_copy.Click
        ' Each edit-menu handler from here on forwards to the same routine as its context-menu
        ' twin above, with Nothing in place of the menu item.
        copy_menu2(Nothing)         '選択セル範囲を　データグリッドへコピー請求

    End Sub

    Sub mnuEdit_Paste_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_Paste.Click

        Paste_menu2(Nothing)        '選択セル範囲へ　データグリッドからコピー請求

    End Sub

    Private Sub MnuEdit_Copy_Cal_Click(sender As Object, e As EventArgs) Handles mnuEdit_Copy_Cal.Click
        Cel_Copy_Cal(Nothing)

    End Sub

    Private Sub MnuEdit_Copy_Maru_Click(sender As Object, e As EventArgs) Handles mnuEdit_Copy_Maru.Click
        Cel_Copy_Maru(Nothing)
    End Sub

    Sub mnuEdit_Paste_xyz_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_Paste_xyz.Click
        Paste_menuXYZ(Nothing)        '選択セル範囲へ　データグリッドからコピー請求

    End Sub

    Sub mnuEdit_scope_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_scope.Click

        SetDele_menu(Nothing)           '選択セル範囲を　削除請求

    End Sub

    Sub mnuEdit_All_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_All.Click

        Dele_menu(Nothing)        '全データ　削除請求

    End Sub

    Sub mnuEdit_Col_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_Col.Click
        Colsel_Width(Nothing)

    End Sub

    Sub mnuEdit_Dele_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_Dele.Click
        GyoDele_menu(Nothing)

    End Sub

    Sub mnuEdit_Insert_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_Insert.Click
        Gyoin_menu(Nothing)

    End Sub
    Sub mnuEdit_SUM_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_SUM.Click
        Cel_SUM(Nothing)

    End Sub

    Sub mnuEdit_comb_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_comb.Click
        Cel_Comb(Nothing)

    End Sub

    Sub mnuEdit_XYZ_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuEdit_XYZ.Click
        Cel_Comb_XYZ(Nothing)

    End Sub

    Sub mnuCond_Text_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCond_Text.Click

        ' Checking the radio button raises its CheckedChanged handler, which calls Ext_cond_set,
        ' so each condition menu item only needs this one assignment.
        Opt_Ext_Text.Checked = True     'TEXT抽出条件
    End Sub

    Sub mnuCond_length_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCond_length.Click

        Opt_Ext_length.Checked = True     '長さ抽出条件
    End Sub

    Sub mnuCond_XYZ_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCond_XYZ.Click

        Opt_Ext_XYZ.Checked = True     '座標抽出条件
    End Sub

    Sub mnuCond_Aria_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCond_Aria.Click

        Opt_Ext_Aria.Checked = True     '面積抽出条件
    End Sub

    Sub mnuCond_Dim_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuCond_Dim.Click

        Opt_Ext_Dim.Checked = True     '寸法抽出条件
    End Sub

    Private Sub mnuCond_Zushin_Click(sender As Object, e As EventArgs) Handles mnuCond_Zushin.Click
        Opt_Ext_Zu.Checked = True

    End Sub

    Sub mnuText_All_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuText_All.Click
        ' The text, length, coordinate and area menus each come as a check-all and clear-all pair
        ' that calls one routine apiece.
        Chk_Text_All()

    End Sub

    Sub mnuText__kaijyo_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuText__kaijyo.Click
        Un_Chk_Text_All()

    End Sub

    Sub mnuLengh_All_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuLengh_All.Click
        Chk_Leng_All()

    End Sub

    Sub mnuLengh_kaijyo_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuLengh_kaijyo.Click
        Un_Chk_Leng_All()

    End Sub

    Sub mnuXYZ_All_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuXYZ_All.Click
        Chk_XYZ_All()

    End Sub

    Sub mnuXYZ_kaijyo_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuXYZ_kaijyo.Click
        Un_Chk_XYZ_All()

    End Sub

    Sub mnuAria_All_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuAria_All.Click
        Chk_Aria_All()

    End Sub

    Sub mnuAria_kaijyo_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuAria_kaijyo.Click
        Un_Chk_Aria_All()

    End Sub

    Sub mnu_set_copy_Click(eventSender As Object, eventArgs As EventArgs) Handles mnu_set_copy.Click

        ' Flips the menu check mark and writes the same state to Chk_copy_ON, keeping both equal
        ' to what the load code read.
        With mnu_set_copy       '貼付オプション

            If .Checked = True Then
                .Checked = False
                Chk_copy_ON.CheckState = CheckState.Unchecked
            Else
                .Checked = True
                Chk_copy_ON.CheckState = CheckState.Checked
            End If

        End With


    End Sub

    Sub mnu_set_mixtext_Click(eventSender As Object, eventArgs As EventArgs) Handles mnu_set_mixtext.Click

        ' Same toggle as the copy option, mirrored into Chk_mixtext.
        With mnu_set_mixtext    '文字結合オプション

            If .Checked = True Then
                .Checked = False
                Chk_mixtext.CheckState = CheckState.Unchecked
            Else
                .Checked = True
                Chk_mixtext.CheckState = CheckState.Checked
            End If

        End With

    End Sub

    Sub mnuhelp_help_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuhelp_help.Click

        ' Opens the help file beside the executable through Process.Start, so the system's handler
        ' for .chm files shows it.
        System.Diagnostics.Process.Start(
            System.Windows.Forms.Application.StartupPath & "\Extractのヘルプ.chm")


    End Sub

    Sub mnuhelp_URL_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuhelp_URL.Click

        System.Diagnostics.Process.Start("http://www.maker.example/")

    End Sub

    Sub mnuhelp_About_Click(eventSender As Object, eventArgs As EventArgs) Handles mnuhelp_About.Click
        ' TopMost is turned off so the main form cannot stay above the non-modal About box shown
        ' next.
        TopMost = False
        AboutBox1.Show()
    End Sub

    Private Sub 全て選択ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全て選択ToolStripMenuItem.Click
        ' Acts on whichever frame opened ContextMenuStrip2, as recorded in FramName.
        Chk_Fra_All()

    End Sub

    Private Sub 全て解除SToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全て解除SToolStripMenuItem.Click
        Un_Chk_Fra_All()


    End Sub

    Private Sub ContextMenuStrip2_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' The sender is assigned to a ContextMenuStrip variable through implicit conversion.
        Dim cm As ContextMenuStrip = sender
        ' クリックした位置にあるコントロールを取得
        Dim srcControl As Control = cm.SourceControl
        ' SourceControl can be Nothing; FramName then keeps the name recorded on the previous
        ' opening.
        If Not srcControl Is Nothing Then
            FramName = srcControl.Name
        End If
    End Sub

    Private Sub Opt_Ext_Text_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_Text.CheckedChanged

        ' CheckedChanged fires for the button being cleared as well as the one being set, so
        ' testing Checked makes Ext_cond_set run once per switch. eventSender.Checked is read
        ' late-bound from an Object.
        If eventSender.Checked Then
            Ext_cond_set()
        End If
    End Sub

    Private Sub Opt_Ext_length_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_length.CheckedChanged

        If eventSender.Checked Then
            Ext_cond_set()
        End If
    End Sub

    Private Sub Opt_Ext_XYZ_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_XYZ.CheckedChanged

        If eventSender.Checked Then
            Ext_cond_set()
        End If


    End Sub

    Private Sub Opt_Ext_Aria_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_Aria.CheckedChanged

        If eventSender.Checked Then
            Ext_cond_set()
        End If
    End Sub

    Private Sub Opt_Ext_Dim_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_Dim.CheckedChanged

        If eventSender.Checked Then
            Ext_cond_set()
        End If


    End Sub

    Private Sub Opt_Ext_Col_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_Col.CheckedChanged

        ' The column and row choice also lead to Ext_cond_set, the same as the condition-type
        ' buttons.
        If eventSender.Checked Then
            Ext_cond_set()
        End If
    End Sub

    Private Sub Opt_Ext_Row_CheckedChanged(eventSender As Object, eventArgs As EventArgs) Handles Opt_Ext_Row.CheckedChanged

        If eventSender.Checked Then
            Ext_cond_set()
        End If
    End Sub

    Private Sub Opt_Ext_Zu_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_Ext_Zu.CheckedChanged
        If sender.Checked Then
            Ext_cond_set()
        End If

    End Sub

    Private Sub Opt_Ext_Sele_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_Ext_Sele.CheckedChanged

        ' The Sele and Obj buttons follow the same pattern, so Ext_cond_set runs for the one that
        ' becomes checked.
        If sender.Checked Then
            Ext_cond_set()
        End If

    End Sub

    Private Sub Opt_Ext_Obj_CheckedChanged(sender As Object, e As EventArgs) Handles Opt_Ext_Obj.CheckedChanged
        If sender.Checked Then
            Ext_cond_set()
        End If

    End Sub
End Class
