Partial Class Form_main
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナー生成のコード "
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォームデザイナーを使用して変更できます。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_main))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Chk_mixtext = New System.Windows.Forms.CheckBox()
        Me.Chk_Dim_Mea = New System.Windows.Forms.CheckBox()
        Me.MainMenu1 = New System.Windows.Forms.MenuStrip()
        Me.mnuData = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuData_select = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuData_Calc = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuData_Close = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Copy_Cal = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Copy_Maru = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Paste_xyz = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_scope = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_Col = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Insert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_Dele = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_SUM = New System.Windows.Forms.ToolStripMenuItem()
        Me.Separator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEdit_comb = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit_XYZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Cond = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCond_Text = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCond_length = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCond_XYZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCond_Aria = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCond_Dim = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCond_Zushin = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_set = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_set_copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_set_mixtext = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnu_Set_Ti = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuText = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuText_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuText__kaijyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLengh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLengh_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLengh_kaijyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXYZ = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXYZ_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXYZ_kaijyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAria = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAria_All = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAria_kaijyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhelp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhelp_help = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuhelp_URL = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSep7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuhelp_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fra_set = New System.Windows.Forms.GroupBox()
        Me.Chk_copy_ON = New System.Windows.Forms.CheckBox()
        Me.Fra_XYZ_Option = New System.Windows.Forms.GroupBox()
        Me.Chk_XYZ_circle = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Mtext = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Block = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Text = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_3DPoly = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Point = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Poly = New System.Windows.Forms.CheckBox()
        Me.Chk_XYZ_Line = New System.Windows.Forms.CheckBox()
        Me.Fra_AREA_Option = New System.Windows.Forms.GroupBox()
        Me.Fra_AREA_circle = New System.Windows.Forms.CheckBox()
        Me.Fra_AREA_REGION = New System.Windows.Forms.CheckBox()
        Me.Fra_AREA_3DPoly = New System.Windows.Forms.CheckBox()
        Me.Fra_AREA_Poly = New System.Windows.Forms.CheckBox()
        Me.Fra_AREA_ELLIPSE = New System.Windows.Forms.CheckBox()
        Me.Fra_length_Option = New System.Windows.Forms.GroupBox()
        Me.Chk_leng_circle = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_3Dpoly = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_REGION = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_SPLINE = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_ELLIPSE = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_arc = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_line = New System.Windows.Forms.CheckBox()
        Me.Chk_leng_Poly = New System.Windows.Forms.CheckBox()
        Me.Fra_Ext_chk = New System.Windows.Forms.GroupBox()
        Me.Chk_Form_MLeader = New System.Windows.Forms.CheckBox()
        Me.Chk_Form_cood = New System.Windows.Forms.CheckBox()
        Me.Chk_Ext_hyou = New System.Windows.Forms.CheckBox()
        Me.Chk_Form_name = New System.Windows.Forms.CheckBox()
        Me.Chk_Form_atai = New System.Windows.Forms.CheckBox()
        Me.Chk_Form_MText = New System.Windows.Forms.CheckBox()
        Me.Chk_Form_Text = New System.Windows.Forms.CheckBox()
        Me.Cmd_test2 = New System.Windows.Forms.Button()
        Me.Cmd_test = New System.Windows.Forms.Button()
        Me.Txt_clip = New System.Windows.Forms.TextBox()
        Me.Fra_condition = New System.Windows.Forms.GroupBox()
        Me.Chk_PolyKL = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Fra_Opt_retu = New System.Windows.Forms.Panel()
        Me.Opt_Ext_Col = New System.Windows.Forms.RadioButton()
        Me.Opt_Ext_Row = New System.Windows.Forms.RadioButton()
        Me.Chk_PSort = New System.Windows.Forms.CheckBox()
        Me.Chk_Ext_ZuUcs = New System.Windows.Forms.CheckBox()
        Me.Cbo_Ext_seido = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Opt_Ext_Sele = New System.Windows.Forms.RadioButton()
        Me.Opt_Ext_Obj = New System.Windows.Forms.RadioButton()
        Me.Chk_Zu_Draw = New System.Windows.Forms.CheckBox()
        Me.Opt_Ext_Zu = New System.Windows.Forms.RadioButton()
        Me.Chk_Ext_inside = New System.Windows.Forms.CheckBox()
        Me.Opt_Ext_XYZ = New System.Windows.Forms.RadioButton()
        Me.Chk_Ext_UCS = New System.Windows.Forms.CheckBox()
        Me.Chk_Ext_Zuketu = New System.Windows.Forms.CheckBox()
        Me.Chk_Ext_ketu = New System.Windows.Forms.CheckBox()
        Me.Cmd_Ext_Acad = New System.Windows.Forms.Button()
        Me.Cmd_Ext_Calc = New System.Windows.Forms.Button()
        Me.Opt_Ext_Dim = New System.Windows.Forms.RadioButton()
        Me.Opt_Ext_Aria = New System.Windows.Forms.RadioButton()
        Me.Opt_Ext_length = New System.Windows.Forms.RadioButton()
        Me.Opt_Ext_Text = New System.Windows.Forms.RadioButton()
        Me.Lbl_Ext_seido = New System.Windows.Forms.Label()
        Me.Lbl_BRABETRA = New System.Windows.Forms.Label()
        Me.Lbl_help = New System.Windows.Forms.Label()
        Me.Lbl_clip = New System.Windows.Forms.Label()
        Me.Cmd_Part = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.コピーToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.貼り付けPToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.計算してコピーQToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.丸めてコピーRToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.座標を貼り付けXToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.選択範囲を消去SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全データ消去DToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.列幅LToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.行を挿入IToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.行を削除BToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.範囲を合計ΣGToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.文字の結合KToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.座標として結合ZToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.全て選択ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.全て解除SToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Fra_Zu_Option = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Cmb_MCD = New System.Windows.Forms.ComboBox()
        Me.Chk_Zusin_Region = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Cmb_Scale = New System.Windows.Forms.ComboBox()
        Me.Chk_Zusin_Poly = New System.Windows.Forms.CheckBox()
        Me.Fra_Cal = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Cmb_Maru = New System.Windows.Forms.ComboBox()
        Me.Cmb_Kake = New System.Windows.Forms.ComboBox()
        Me.MainMenu1.SuspendLayout()
        Me.Fra_set.SuspendLayout()
        Me.Fra_XYZ_Option.SuspendLayout()
        Me.Fra_AREA_Option.SuspendLayout()
        Me.Fra_length_Option.SuspendLayout()
        Me.Fra_Ext_chk.SuspendLayout()
        Me.Fra_condition.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Fra_Opt_retu.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.Fra_Zu_Option.SuspendLayout()
        Me.Fra_Cal.SuspendLayout()
        Me.SuspendLayout()
        '
        'Chk_mixtext
        '
        Me.Chk_mixtext.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_mixtext.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_mixtext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_mixtext.Location = New System.Drawing.Point(63, 14)
        Me.Chk_mixtext.Name = "Chk_mixtext"
        Me.Chk_mixtext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_mixtext.Size = New System.Drawing.Size(59, 21)
        Me.Chk_mixtext.TabIndex = 7
        Me.Chk_mixtext.Text = "混在"
        Me.ToolTip1.SetToolTip(Me.Chk_mixtext, "テキストとマルチテキストが混在する場合、種類毎に分けるか混在して抽出するかを選択します")
        Me.Chk_mixtext.UseVisualStyleBackColor = False
        '
        'Chk_Dim_Mea
        '
        Me.Chk_Dim_Mea.AutoSize = True
        Me.Chk_Dim_Mea.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Dim_Mea.Location = New System.Drawing.Point(63, 144)
        Me.Chk_Dim_Mea.Name = "Chk_Dim_Mea"
        Me.Chk_Dim_Mea.Size = New System.Drawing.Size(60, 16)
        Me.Chk_Dim_Mea.TabIndex = 13
        Me.Chk_Dim_Mea.Text = "計測値"
        Me.ToolTip1.SetToolTip(Me.Chk_Dim_Mea, "チェックすると計測値と上書き寸法値を抽出します。")
        Me.Chk_Dim_Mea.UseVisualStyleBackColor = True
        '
        'MainMenu1
        '
        Me.MainMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuData, Me.mnuEdit, Me.mnu_Cond, Me.mnu_set, Me.mnuText, Me.mnuLengh, Me.mnuXYZ, Me.mnuAria, Me.mnuhelp})
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(953, 24)
        Me.MainMenu1.TabIndex = 64
        '
        'mnuData
        '
        Me.mnuData.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuData_select, Me.mnuData_Calc, Me.mnuSep8, Me.mnuData_Close})
        Me.mnuData.Name = "mnuData"
        Me.mnuData.Size = New System.Drawing.Size(67, 20)
        Me.mnuData.Text = "ファイル(&F)"
        '
        'mnuData_select
        '
        Me.mnuData_select.Name = "mnuData_select"
        Me.mnuData_select.Size = New System.Drawing.Size(170, 22)
        Me.mnuData_select.Text = "図形を選択(&S)"
        '
        'mnuData_Calc
        '
        Me.mnuData_Calc.Name = "mnuData_Calc"
        Me.mnuData_Calc.Size = New System.Drawing.Size(170, 22)
        Me.mnuData_Calc.Text = "選択範囲を集計(&C)"
        '
        'mnuSep8
        '
        Me.mnuSep8.Name = "mnuSep8"
        Me.mnuSep8.Size = New System.Drawing.Size(167, 6)
        '
        'mnuData_Close
        '
        Me.mnuData_Close.Name = "mnuData_Close"
        Me.mnuData_Close.Size = New System.Drawing.Size(170, 22)
        Me.mnuData_Close.Text = "Extractを終了(&Q)"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEdit_copy, Me.mnuEdit_Paste, Me.mnuSep6, Me.mnuEdit_Copy_Cal, Me.mnuEdit_Copy_Maru, Me.ToolStripSeparator7, Me.mnuEdit_Paste_xyz, Me.mnuSep1, Me.mnuEdit_scope, Me.mnuEdit_All, Me.mnuSep2, Me.mnuEdit_Col, Me.mnuEdit_Insert, Me.mnuEdit_Dele, Me.mnuSep5, Me.mnuEdit_SUM, Me.Separator10, Me.mnuEdit_comb, Me.mnuEdit_XYZ})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(57, 20)
        Me.mnuEdit.Text = "編集(&E)"
        '
        'mnuEdit_copy
        '
        Me.mnuEdit_copy.BackColor = System.Drawing.SystemColors.Control
        Me.mnuEdit_copy.Name = "mnuEdit_copy"
        Me.mnuEdit_copy.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_copy.Text = "コピー(&C)"
        '
        'mnuEdit_Paste
        '
        Me.mnuEdit_Paste.Name = "mnuEdit_Paste"
        Me.mnuEdit_Paste.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Paste.Text = "貼り付け(&P)"
        '
        'mnuSep6
        '
        Me.mnuSep6.Name = "mnuSep6"
        Me.mnuSep6.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_Copy_Cal
        '
        Me.mnuEdit_Copy_Cal.Name = "mnuEdit_Copy_Cal"
        Me.mnuEdit_Copy_Cal.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Copy_Cal.Text = "計算してコピー(&Q)"
        '
        'mnuEdit_Copy_Maru
        '
        Me.mnuEdit_Copy_Maru.Name = "mnuEdit_Copy_Maru"
        Me.mnuEdit_Copy_Maru.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Copy_Maru.Text = "丸めてコピー(R)"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_Paste_xyz
        '
        Me.mnuEdit_Paste_xyz.Name = "mnuEdit_Paste_xyz"
        Me.mnuEdit_Paste_xyz.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Paste_xyz.Text = "座標を貼り付け(&X)"
        '
        'mnuSep1
        '
        Me.mnuSep1.Name = "mnuSep1"
        Me.mnuSep1.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_scope
        '
        Me.mnuEdit_scope.Name = "mnuEdit_scope"
        Me.mnuEdit_scope.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_scope.Text = "選択範囲を消去(&S)"
        '
        'mnuEdit_All
        '
        Me.mnuEdit_All.Name = "mnuEdit_All"
        Me.mnuEdit_All.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_All.Text = "全データ消去((&D)"
        '
        'mnuSep2
        '
        Me.mnuSep2.Name = "mnuSep2"
        Me.mnuSep2.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_Col
        '
        Me.mnuEdit_Col.Name = "mnuEdit_Col"
        Me.mnuEdit_Col.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Col.Text = "列幅(&L)"
        '
        'mnuEdit_Insert
        '
        Me.mnuEdit_Insert.Name = "mnuEdit_Insert"
        Me.mnuEdit_Insert.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Insert.Text = "行を挿入(&I)"
        '
        'mnuEdit_Dele
        '
        Me.mnuEdit_Dele.Name = "mnuEdit_Dele"
        Me.mnuEdit_Dele.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_Dele.Text = "行を削除(&B)"
        '
        'mnuSep5
        '
        Me.mnuSep5.Name = "mnuSep5"
        Me.mnuSep5.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_SUM
        '
        Me.mnuEdit_SUM.Name = "mnuEdit_SUM"
        Me.mnuEdit_SUM.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_SUM.Text = "範囲を合計Σ(&G)"
        '
        'Separator10
        '
        Me.Separator10.Name = "Separator10"
        Me.Separator10.Size = New System.Drawing.Size(166, 6)
        '
        'mnuEdit_comb
        '
        Me.mnuEdit_comb.Name = "mnuEdit_comb"
        Me.mnuEdit_comb.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_comb.Text = "文字の結合(&K)"
        '
        'mnuEdit_XYZ
        '
        Me.mnuEdit_XYZ.Name = "mnuEdit_XYZ"
        Me.mnuEdit_XYZ.Size = New System.Drawing.Size(169, 22)
        Me.mnuEdit_XYZ.Text = "座標として結合(&Z)"
        '
        'mnu_Cond
        '
        Me.mnu_Cond.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCond_Text, Me.mnuSep3, Me.mnuCond_length, Me.mnuCond_XYZ, Me.mnuCond_Aria, Me.mnuCond_Dim, Me.mnuCond_Zushin})
        Me.mnu_Cond.Name = "mnu_Cond"
        Me.mnu_Cond.Size = New System.Drawing.Size(82, 20)
        Me.mnu_Cond.Text = "抽出条件(&C)"
        '
        'mnuCond_Text
        '
        Me.mnuCond_Text.Name = "mnuCond_Text"
        Me.mnuCond_Text.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_Text.Text = "文字抽出(&T)"
        '
        'mnuSep3
        '
        Me.mnuSep3.Name = "mnuSep3"
        Me.mnuSep3.Size = New System.Drawing.Size(147, 6)
        '
        'mnuCond_length
        '
        Me.mnuCond_length.Name = "mnuCond_length"
        Me.mnuCond_length.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_length.Text = "長さ抽出(&L)"
        '
        'mnuCond_XYZ
        '
        Me.mnuCond_XYZ.Name = "mnuCond_XYZ"
        Me.mnuCond_XYZ.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_XYZ.Text = "座標抽出(&Z)"
        '
        'mnuCond_Aria
        '
        Me.mnuCond_Aria.Name = "mnuCond_Aria"
        Me.mnuCond_Aria.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_Aria.Text = "面積抽出(&M)"
        '
        'mnuCond_Dim
        '
        Me.mnuCond_Dim.Name = "mnuCond_Dim"
        Me.mnuCond_Dim.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_Dim.Text = "寸法値抽出(&D)"
        '
        'mnuCond_Zushin
        '
        Me.mnuCond_Zushin.Name = "mnuCond_Zushin"
        Me.mnuCond_Zushin.Size = New System.Drawing.Size(150, 22)
        Me.mnuCond_Zushin.Text = "図心抽出(&U)"
        '
        'mnu_set
        '
        Me.mnu_set.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnu_set_copy, Me.mnu_set_mixtext, Me.mnu_Set_Ti})
        Me.mnu_set.Name = "mnu_set"
        Me.mnu_set.Size = New System.Drawing.Size(57, 20)
        Me.mnu_set.Text = "設定(&S)"
        '
        'mnu_set_copy
        '
        Me.mnu_set_copy.Name = "mnu_set_copy"
        Me.mnu_set_copy.Size = New System.Drawing.Size(257, 22)
        Me.mnu_set_copy.Text = "コピー時に確認メッセージを表示する"
        '
        'mnu_set_mixtext
        '
        Me.mnu_set_mixtext.Name = "mnu_set_mixtext"
        Me.mnu_set_mixtext.Size = New System.Drawing.Size(257, 22)
        Me.mnu_set_mixtext.Text = "テキスト、マルチテキスト混在で抽出する"
        '
        'mnu_Set_Ti
        '
        Me.mnu_Set_Ti.Name = "mnu_Set_Ti"
        Me.mnu_Set_Ti.Size = New System.Drawing.Size(257, 22)
        Me.mnu_Set_Ti.Text = "作図待機時間(&T)"
        '
        'mnuText
        '
        Me.mnuText.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuText_All, Me.mnuText__kaijyo})
        Me.mnuText.Name = "mnuText"
        Me.mnuText.Size = New System.Drawing.Size(81, 20)
        Me.mnuText.Text = "文字抽出(&T)"
        Me.mnuText.Visible = False
        '
        'mnuText_All
        '
        Me.mnuText_All.Name = "mnuText_All"
        Me.mnuText_All.Size = New System.Drawing.Size(135, 22)
        Me.mnuText_All.Text = "全て選択(&A)"
        '
        'mnuText__kaijyo
        '
        Me.mnuText__kaijyo.Name = "mnuText__kaijyo"
        Me.mnuText__kaijyo.Size = New System.Drawing.Size(135, 22)
        Me.mnuText__kaijyo.Text = "全て解除(&S)"
        '
        'mnuLengh
        '
        Me.mnuLengh.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLengh_All, Me.mnuLengh_kaijyo})
        Me.mnuLengh.Name = "mnuLengh"
        Me.mnuLengh.Size = New System.Drawing.Size(77, 20)
        Me.mnuLengh.Text = "長さ抽出(&L)"
        Me.mnuLengh.Visible = False
        '
        'mnuLengh_All
        '
        Me.mnuLengh_All.Name = "mnuLengh_All"
        Me.mnuLengh_All.Size = New System.Drawing.Size(135, 22)
        Me.mnuLengh_All.Text = "全て選択(&A)"
        '
        'mnuLengh_kaijyo
        '
        Me.mnuLengh_kaijyo.Name = "mnuLengh_kaijyo"
        Me.mnuLengh_kaijyo.Size = New System.Drawing.Size(135, 22)
        Me.mnuLengh_kaijyo.Text = "全て解除(&S)"
        '
        'mnuXYZ
        '
        Me.mnuXYZ.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXYZ_All, Me.mnuXYZ_kaijyo})
        Me.mnuXYZ.Name = "mnuXYZ"
        Me.mnuXYZ.Size = New System.Drawing.Size(82, 20)
        Me.mnuXYZ.Text = "座標抽出(&X)"
        Me.mnuXYZ.Visible = False
        '
        'mnuXYZ_All
        '
        Me.mnuXYZ_All.Name = "mnuXYZ_All"
        Me.mnuXYZ_All.Size = New System.Drawing.Size(135, 22)
        Me.mnuXYZ_All.Text = "全て選択(&A)"
        '
        'mnuXYZ_kaijyo
        '
        Me.mnuXYZ_kaijyo.Name = "mnuXYZ_kaijyo"
        Me.mnuXYZ_kaijyo.Size = New System.Drawing.Size(135, 22)
        Me.mnuXYZ_kaijyo.Text = "全て解除(&S)"
        '
        'mnuAria
        '
        Me.mnuAria.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuAria_All, Me.mnuAria_kaijyo})
        Me.mnuAria.Name = "mnuAria"
        Me.mnuAria.Size = New System.Drawing.Size(83, 20)
        Me.mnuAria.Text = "面積抽出(&A)"
        Me.mnuAria.Visible = False
        '
        'mnuAria_All
        '
        Me.mnuAria_All.Name = "mnuAria_All"
        Me.mnuAria_All.Size = New System.Drawing.Size(135, 22)
        Me.mnuAria_All.Text = "全て選択(&A)"
        '
        'mnuAria_kaijyo
        '
        Me.mnuAria_kaijyo.Name = "mnuAria_kaijyo"
        Me.mnuAria_kaijyo.Size = New System.Drawing.Size(135, 22)
        Me.mnuAria_kaijyo.Text = "全て解除(&S)"
        '
        'mnuhelp
        '
        Me.mnuhelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuhelp_help, Me.mnuhelp_URL, Me.mnuSep7, Me.mnuhelp_About})
        Me.mnuhelp.Name = "mnuhelp"
        Me.mnuhelp.Size = New System.Drawing.Size(65, 20)
        Me.mnuhelp.Text = "ヘルプ(&H)"
        '
        'mnuhelp_help
        '
        Me.mnuhelp_help.Name = "mnuhelp_help"
        Me.mnuhelp_help.Size = New System.Drawing.Size(196, 22)
        Me.mnuhelp_help.Text = "Extractのヘルプ(&H)"
        '
        'mnuhelp_URL
        '
        Me.mnuhelp_URL.Name = "mnuhelp_URL"
        Me.mnuhelp_URL.Size = New System.Drawing.Size(196, 22)
        Me.mnuhelp_URL.Text = "BRABETRA ホームページ(&U)"
        '
        'mnuSep7
        '
        Me.mnuSep7.Name = "mnuSep7"
        Me.mnuSep7.Size = New System.Drawing.Size(193, 6)
        '
        'mnuhelp_About
        '
        Me.mnuhelp_About.Name = "mnuhelp_About"
        Me.mnuhelp_About.Size = New System.Drawing.Size(196, 22)
        Me.mnuhelp_About.Text = "バージョン情報(&A)"
        '
        'Fra_set
        '
        Me.Fra_set.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_set.Controls.Add(Me.Chk_copy_ON)
        Me.Fra_set.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_set.Location = New System.Drawing.Point(400, 715)
        Me.Fra_set.Name = "Fra_set"
        Me.Fra_set.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_set.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_set.Size = New System.Drawing.Size(282, 121)
        Me.Fra_set.TabIndex = 63
        Me.Fra_set.TabStop = False
        Me.Fra_set.Text = "環境設定"
        Me.Fra_set.Visible = False
        '
        'Chk_copy_ON
        '
        Me.Chk_copy_ON.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_copy_ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_copy_ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_copy_ON.Location = New System.Drawing.Point(20, 30)
        Me.Chk_copy_ON.Name = "Chk_copy_ON"
        Me.Chk_copy_ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_copy_ON.Size = New System.Drawing.Size(242, 32)
        Me.Chk_copy_ON.TabIndex = 64
        Me.Chk_copy_ON.Text = "コピー時メッセージを表示する"
        Me.Chk_copy_ON.UseVisualStyleBackColor = False
        '
        'Fra_XYZ_Option
        '
        Me.Fra_XYZ_Option.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_circle)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Mtext)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Block)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Text)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_3DPoly)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Point)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Poly)
        Me.Fra_XYZ_Option.Controls.Add(Me.Chk_XYZ_Line)
        Me.Fra_XYZ_Option.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_XYZ_Option.Location = New System.Drawing.Point(390, 481)
        Me.Fra_XYZ_Option.Name = "Fra_XYZ_Option"
        Me.Fra_XYZ_Option.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_XYZ_Option.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_XYZ_Option.Size = New System.Drawing.Size(309, 62)
        Me.Fra_XYZ_Option.TabIndex = 25
        Me.Fra_XYZ_Option.TabStop = False
        '
        'Chk_XYZ_circle
        '
        Me.Chk_XYZ_circle.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_circle.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_circle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_circle.Location = New System.Drawing.Point(233, 35)
        Me.Chk_XYZ_circle.Name = "Chk_XYZ_circle"
        Me.Chk_XYZ_circle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_circle.Size = New System.Drawing.Size(62, 22)
        Me.Chk_XYZ_circle.TabIndex = 31
        Me.Chk_XYZ_circle.Text = "円"
        Me.Chk_XYZ_circle.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Mtext
        '
        Me.Chk_XYZ_Mtext.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Mtext.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Mtext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Mtext.Location = New System.Drawing.Point(155, 35)
        Me.Chk_XYZ_Mtext.Name = "Chk_XYZ_Mtext"
        Me.Chk_XYZ_Mtext.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Mtext.Size = New System.Drawing.Size(92, 22)
        Me.Chk_XYZ_Mtext.TabIndex = 32
        Me.Chk_XYZ_Mtext.Text = "ﾏﾙﾁﾃｷｽﾄ"
        Me.Chk_XYZ_Mtext.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Block
        '
        Me.Chk_XYZ_Block.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Block.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Block.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Block.Location = New System.Drawing.Point(233, 10)
        Me.Chk_XYZ_Block.Name = "Chk_XYZ_Block"
        Me.Chk_XYZ_Block.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Block.Size = New System.Drawing.Size(72, 22)
        Me.Chk_XYZ_Block.TabIndex = 30
        Me.Chk_XYZ_Block.Text = "ﾌﾞﾛｯｸ"
        Me.Chk_XYZ_Block.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Text
        '
        Me.Chk_XYZ_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Text.Location = New System.Drawing.Point(155, 10)
        Me.Chk_XYZ_Text.Name = "Chk_XYZ_Text"
        Me.Chk_XYZ_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Text.Size = New System.Drawing.Size(72, 22)
        Me.Chk_XYZ_Text.TabIndex = 29
        Me.Chk_XYZ_Text.Text = "ﾃｷｽﾄ"
        Me.Chk_XYZ_Text.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_3DPoly
        '
        Me.Chk_XYZ_3DPoly.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_3DPoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_3DPoly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_3DPoly.Location = New System.Drawing.Point(77, 10)
        Me.Chk_XYZ_3DPoly.Name = "Chk_XYZ_3DPoly"
        Me.Chk_XYZ_3DPoly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_3DPoly.Size = New System.Drawing.Size(92, 25)
        Me.Chk_XYZ_3DPoly.TabIndex = 34
        Me.Chk_XYZ_3DPoly.Text = "3Dﾎﾟﾘﾗｲﾝ"
        Me.Chk_XYZ_3DPoly.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Point
        '
        Me.Chk_XYZ_Point.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Point.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Point.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Point.Location = New System.Drawing.Point(77, 35)
        Me.Chk_XYZ_Point.Name = "Chk_XYZ_Point"
        Me.Chk_XYZ_Point.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Point.Size = New System.Drawing.Size(62, 22)
        Me.Chk_XYZ_Point.TabIndex = 28
        Me.Chk_XYZ_Point.Text = "点"
        Me.Chk_XYZ_Point.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Poly
        '
        Me.Chk_XYZ_Poly.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Poly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Poly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Poly.Location = New System.Drawing.Point(10, 35)
        Me.Chk_XYZ_Poly.Name = "Chk_XYZ_Poly"
        Me.Chk_XYZ_Poly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Poly.Size = New System.Drawing.Size(82, 22)
        Me.Chk_XYZ_Poly.TabIndex = 27
        Me.Chk_XYZ_Poly.Text = "ﾎﾟﾘﾗｲﾝ"
        Me.Chk_XYZ_Poly.UseVisualStyleBackColor = False
        '
        'Chk_XYZ_Line
        '
        Me.Chk_XYZ_Line.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_XYZ_Line.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_XYZ_Line.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_XYZ_Line.Location = New System.Drawing.Point(10, 10)
        Me.Chk_XYZ_Line.Name = "Chk_XYZ_Line"
        Me.Chk_XYZ_Line.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_XYZ_Line.Size = New System.Drawing.Size(82, 25)
        Me.Chk_XYZ_Line.TabIndex = 26
        Me.Chk_XYZ_Line.Text = "線分"
        Me.Chk_XYZ_Line.UseVisualStyleBackColor = False
        '
        'Fra_AREA_Option
        '
        Me.Fra_AREA_Option.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_Option.Controls.Add(Me.Fra_AREA_circle)
        Me.Fra_AREA_Option.Controls.Add(Me.Fra_AREA_REGION)
        Me.Fra_AREA_Option.Controls.Add(Me.Fra_AREA_3DPoly)
        Me.Fra_AREA_Option.Controls.Add(Me.Fra_AREA_Poly)
        Me.Fra_AREA_Option.Controls.Add(Me.Fra_AREA_ELLIPSE)
        Me.Fra_AREA_Option.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_Option.Location = New System.Drawing.Point(390, 539)
        Me.Fra_AREA_Option.Name = "Fra_AREA_Option"
        Me.Fra_AREA_Option.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_AREA_Option.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_Option.Size = New System.Drawing.Size(309, 62)
        Me.Fra_AREA_Option.TabIndex = 51
        Me.Fra_AREA_Option.TabStop = False
        '
        'Fra_AREA_circle
        '
        Me.Fra_AREA_circle.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_circle.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_AREA_circle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_circle.Location = New System.Drawing.Point(10, 35)
        Me.Fra_AREA_circle.Name = "Fra_AREA_circle"
        Me.Fra_AREA_circle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_circle.Size = New System.Drawing.Size(82, 22)
        Me.Fra_AREA_circle.TabIndex = 54
        Me.Fra_AREA_circle.Text = "円"
        Me.Fra_AREA_circle.UseVisualStyleBackColor = False
        '
        'Fra_AREA_REGION
        '
        Me.Fra_AREA_REGION.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_REGION.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_AREA_REGION.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_REGION.Location = New System.Drawing.Point(99, 10)
        Me.Fra_AREA_REGION.Name = "Fra_AREA_REGION"
        Me.Fra_AREA_REGION.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_REGION.Size = New System.Drawing.Size(82, 25)
        Me.Fra_AREA_REGION.TabIndex = 52
        Me.Fra_AREA_REGION.Text = "ﾘｰｼﾞｮﾝ"
        Me.Fra_AREA_REGION.UseVisualStyleBackColor = False
        '
        'Fra_AREA_3DPoly
        '
        Me.Fra_AREA_3DPoly.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_3DPoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_AREA_3DPoly.Enabled = False
        Me.Fra_AREA_3DPoly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_3DPoly.Location = New System.Drawing.Point(99, 35)
        Me.Fra_AREA_3DPoly.Name = "Fra_AREA_3DPoly"
        Me.Fra_AREA_3DPoly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_3DPoly.Size = New System.Drawing.Size(92, 22)
        Me.Fra_AREA_3DPoly.TabIndex = 56
        Me.Fra_AREA_3DPoly.Text = "3Dﾎﾟﾘﾗｲﾝ"
        Me.Fra_AREA_3DPoly.UseVisualStyleBackColor = False
        '
        'Fra_AREA_Poly
        '
        Me.Fra_AREA_Poly.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_Poly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_AREA_Poly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_Poly.Location = New System.Drawing.Point(10, 10)
        Me.Fra_AREA_Poly.Name = "Fra_AREA_Poly"
        Me.Fra_AREA_Poly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_Poly.Size = New System.Drawing.Size(102, 25)
        Me.Fra_AREA_Poly.TabIndex = 55
        Me.Fra_AREA_Poly.Text = "ﾎﾟﾘﾗｲﾝ"
        Me.Fra_AREA_Poly.UseVisualStyleBackColor = False
        '
        'Fra_AREA_ELLIPSE
        '
        Me.Fra_AREA_ELLIPSE.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_AREA_ELLIPSE.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_AREA_ELLIPSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_AREA_ELLIPSE.Location = New System.Drawing.Point(185, 10)
        Me.Fra_AREA_ELLIPSE.Name = "Fra_AREA_ELLIPSE"
        Me.Fra_AREA_ELLIPSE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_AREA_ELLIPSE.Size = New System.Drawing.Size(62, 25)
        Me.Fra_AREA_ELLIPSE.TabIndex = 53
        Me.Fra_AREA_ELLIPSE.Text = "楕円"
        Me.Fra_AREA_ELLIPSE.UseVisualStyleBackColor = False
        '
        'Fra_length_Option
        '
        Me.Fra_length_Option.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_circle)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_3Dpoly)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_REGION)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_SPLINE)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_ELLIPSE)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_arc)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_line)
        Me.Fra_length_Option.Controls.Add(Me.Chk_leng_Poly)
        Me.Fra_length_Option.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_length_Option.Location = New System.Drawing.Point(10, 539)
        Me.Fra_length_Option.Name = "Fra_length_Option"
        Me.Fra_length_Option.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_length_Option.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_length_Option.Size = New System.Drawing.Size(311, 62)
        Me.Fra_length_Option.TabIndex = 42
        Me.Fra_length_Option.TabStop = False
        '
        'Chk_leng_circle
        '
        Me.Chk_leng_circle.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_circle.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_circle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_circle.Location = New System.Drawing.Point(77, 35)
        Me.Chk_leng_circle.Name = "Chk_leng_circle"
        Me.Chk_leng_circle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_circle.Size = New System.Drawing.Size(81, 22)
        Me.Chk_leng_circle.TabIndex = 46
        Me.Chk_leng_circle.Text = "円"
        Me.Chk_leng_circle.UseVisualStyleBackColor = False
        '
        'Chk_leng_3Dpoly
        '
        Me.Chk_leng_3Dpoly.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_3Dpoly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_3Dpoly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_3Dpoly.Location = New System.Drawing.Point(77, 10)
        Me.Chk_leng_3Dpoly.Name = "Chk_leng_3Dpoly"
        Me.Chk_leng_3Dpoly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_3Dpoly.Size = New System.Drawing.Size(81, 25)
        Me.Chk_leng_3Dpoly.TabIndex = 43
        Me.Chk_leng_3Dpoly.Text = "3Dﾎﾟﾘﾗｲﾝ"
        Me.Chk_leng_3Dpoly.UseVisualStyleBackColor = False
        '
        'Chk_leng_REGION
        '
        Me.Chk_leng_REGION.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_REGION.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_REGION.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_REGION.Location = New System.Drawing.Point(226, 35)
        Me.Chk_leng_REGION.Name = "Chk_leng_REGION"
        Me.Chk_leng_REGION.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_REGION.Size = New System.Drawing.Size(82, 22)
        Me.Chk_leng_REGION.TabIndex = 50
        Me.Chk_leng_REGION.Text = "ﾘｰｼﾞｮﾝ"
        Me.Chk_leng_REGION.UseVisualStyleBackColor = False
        '
        'Chk_leng_SPLINE
        '
        Me.Chk_leng_SPLINE.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_SPLINE.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_SPLINE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_SPLINE.Location = New System.Drawing.Point(226, 10)
        Me.Chk_leng_SPLINE.Name = "Chk_leng_SPLINE"
        Me.Chk_leng_SPLINE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_SPLINE.Size = New System.Drawing.Size(82, 25)
        Me.Chk_leng_SPLINE.TabIndex = 49
        Me.Chk_leng_SPLINE.Text = "ｽﾌﾟﾗｲﾝ"
        Me.Chk_leng_SPLINE.UseVisualStyleBackColor = False
        '
        'Chk_leng_ELLIPSE
        '
        Me.Chk_leng_ELLIPSE.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_ELLIPSE.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_ELLIPSE.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_ELLIPSE.Location = New System.Drawing.Point(164, 35)
        Me.Chk_leng_ELLIPSE.Name = "Chk_leng_ELLIPSE"
        Me.Chk_leng_ELLIPSE.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_ELLIPSE.Size = New System.Drawing.Size(62, 22)
        Me.Chk_leng_ELLIPSE.TabIndex = 48
        Me.Chk_leng_ELLIPSE.Text = "楕円"
        Me.Chk_leng_ELLIPSE.UseVisualStyleBackColor = False
        '
        'Chk_leng_arc
        '
        Me.Chk_leng_arc.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_arc.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_arc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_arc.Location = New System.Drawing.Point(164, 10)
        Me.Chk_leng_arc.Name = "Chk_leng_arc"
        Me.Chk_leng_arc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_arc.Size = New System.Drawing.Size(62, 25)
        Me.Chk_leng_arc.TabIndex = 47
        Me.Chk_leng_arc.Text = "円弧"
        Me.Chk_leng_arc.UseVisualStyleBackColor = False
        '
        'Chk_leng_line
        '
        Me.Chk_leng_line.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_line.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_line.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_line.Location = New System.Drawing.Point(10, 10)
        Me.Chk_leng_line.Name = "Chk_leng_line"
        Me.Chk_leng_line.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_line.Size = New System.Drawing.Size(82, 25)
        Me.Chk_leng_line.TabIndex = 45
        Me.Chk_leng_line.Text = "線分"
        Me.Chk_leng_line.UseVisualStyleBackColor = False
        '
        'Chk_leng_Poly
        '
        Me.Chk_leng_Poly.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_leng_Poly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_leng_Poly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_leng_Poly.Location = New System.Drawing.Point(10, 35)
        Me.Chk_leng_Poly.Name = "Chk_leng_Poly"
        Me.Chk_leng_Poly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_leng_Poly.Size = New System.Drawing.Size(92, 22)
        Me.Chk_leng_Poly.TabIndex = 44
        Me.Chk_leng_Poly.Text = "ﾎﾟﾘﾗｲﾝ"
        Me.Chk_leng_Poly.UseVisualStyleBackColor = False
        '
        'Fra_Ext_chk
        '
        Me.Fra_Ext_chk.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_MLeader)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_cood)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Ext_hyou)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_name)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_atai)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_MText)
        Me.Fra_Ext_chk.Controls.Add(Me.Chk_Form_Text)
        Me.Fra_Ext_chk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_Ext_chk.Location = New System.Drawing.Point(10, 481)
        Me.Fra_Ext_chk.Name = "Fra_Ext_chk"
        Me.Fra_Ext_chk.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_Ext_chk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_Ext_chk.Size = New System.Drawing.Size(311, 60)
        Me.Fra_Ext_chk.TabIndex = 35
        Me.Fra_Ext_chk.TabStop = False
        '
        'Chk_Form_MLeader
        '
        Me.Chk_Form_MLeader.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_MLeader.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_MLeader.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_MLeader.Location = New System.Drawing.Point(151, 35)
        Me.Chk_Form_MLeader.Name = "Chk_Form_MLeader"
        Me.Chk_Form_MLeader.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_MLeader.Size = New System.Drawing.Size(89, 22)
        Me.Chk_Form_MLeader.TabIndex = 41
        Me.Chk_Form_MLeader.Text = "ﾏﾙﾁ引出線"
        Me.Chk_Form_MLeader.UseVisualStyleBackColor = False
        '
        'Chk_Form_cood
        '
        Me.Chk_Form_cood.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_cood.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_cood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_cood.Location = New System.Drawing.Point(219, 10)
        Me.Chk_Form_cood.Name = "Chk_Form_cood"
        Me.Chk_Form_cood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_cood.Size = New System.Drawing.Size(88, 22)
        Me.Chk_Form_cood.TabIndex = 39
        Me.Chk_Form_cood.Text = "書式コード"
        Me.Chk_Form_cood.UseVisualStyleBackColor = False
        '
        'Chk_Ext_hyou
        '
        Me.Chk_Ext_hyou.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Ext_hyou.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Ext_hyou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_hyou.Location = New System.Drawing.Point(151, 11)
        Me.Chk_Ext_hyou.Name = "Chk_Ext_hyou"
        Me.Chk_Ext_hyou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Ext_hyou.Size = New System.Drawing.Size(72, 22)
        Me.Chk_Ext_hyou.TabIndex = 36
        Me.Chk_Ext_hyou.Text = "表形式"
        Me.Chk_Ext_hyou.UseVisualStyleBackColor = False
        '
        'Chk_Form_name
        '
        Me.Chk_Form_name.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_name.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_name.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_name.Location = New System.Drawing.Point(88, 11)
        Me.Chk_Form_name.Name = "Chk_Form_name"
        Me.Chk_Form_name.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_name.Size = New System.Drawing.Size(70, 22)
        Me.Chk_Form_name.TabIndex = 38
        Me.Chk_Form_name.Text = "ブロック"
        Me.Chk_Form_name.UseVisualStyleBackColor = False
        '
        'Chk_Form_atai
        '
        Me.Chk_Form_atai.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_atai.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_atai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_atai.Location = New System.Drawing.Point(88, 35)
        Me.Chk_Form_atai.Name = "Chk_Form_atai"
        Me.Chk_Form_atai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_atai.Size = New System.Drawing.Size(70, 22)
        Me.Chk_Form_atai.TabIndex = 37
        Me.Chk_Form_atai.Text = "属性値"
        Me.Chk_Form_atai.UseVisualStyleBackColor = False
        '
        'Chk_Form_MText
        '
        Me.Chk_Form_MText.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_MText.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_MText.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_MText.Location = New System.Drawing.Point(10, 35)
        Me.Chk_Form_MText.Name = "Chk_Form_MText"
        Me.Chk_Form_MText.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_MText.Size = New System.Drawing.Size(92, 22)
        Me.Chk_Form_MText.TabIndex = 41
        Me.Chk_Form_MText.Text = "ﾏﾙﾁﾃｷｽﾄ"
        Me.Chk_Form_MText.UseVisualStyleBackColor = False
        '
        'Chk_Form_Text
        '
        Me.Chk_Form_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Form_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Form_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Form_Text.Location = New System.Drawing.Point(10, 10)
        Me.Chk_Form_Text.Name = "Chk_Form_Text"
        Me.Chk_Form_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Form_Text.Size = New System.Drawing.Size(92, 22)
        Me.Chk_Form_Text.TabIndex = 40
        Me.Chk_Form_Text.Text = "ﾃｷｽﾄ"
        Me.Chk_Form_Text.UseVisualStyleBackColor = False
        '
        'Cmd_test2
        '
        Me.Cmd_test2.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_test2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_test2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_test2.Location = New System.Drawing.Point(510, 609)
        Me.Cmd_test2.Name = "Cmd_test2"
        Me.Cmd_test2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_test2.Size = New System.Drawing.Size(102, 42)
        Me.Cmd_test2.TabIndex = 24
        Me.Cmd_test2.Text = "Command1"
        Me.Cmd_test2.UseVisualStyleBackColor = False
        '
        'Cmd_test
        '
        Me.Cmd_test.BackColor = System.Drawing.SystemColors.Control
        Me.Cmd_test.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_test.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_test.Location = New System.Drawing.Point(400, 609)
        Me.Cmd_test.Name = "Cmd_test"
        Me.Cmd_test.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_test.Size = New System.Drawing.Size(102, 42)
        Me.Cmd_test.TabIndex = 16
        Me.Cmd_test.Text = "Command1"
        Me.Cmd_test.UseVisualStyleBackColor = False
        '
        'Txt_clip
        '
        Me.Txt_clip.AcceptsReturn = True
        Me.Txt_clip.BackColor = System.Drawing.SystemColors.Window
        Me.Txt_clip.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.Txt_clip.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Txt_clip.Location = New System.Drawing.Point(10, 703)
        Me.Txt_clip.MaxLength = 0
        Me.Txt_clip.Multiline = True
        Me.Txt_clip.Name = "Txt_clip"
        Me.Txt_clip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Txt_clip.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.Txt_clip.Size = New System.Drawing.Size(112, 92)
        Me.Txt_clip.TabIndex = 14
        Me.Txt_clip.Text = "Text1"
        Me.Txt_clip.WordWrap = False
        '
        'Fra_condition
        '
        Me.Fra_condition.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_condition.Controls.Add(Me.Chk_PolyKL)
        Me.Fra_condition.Controls.Add(Me.GroupBox2)
        Me.Fra_condition.Controls.Add(Me.Chk_PSort)
        Me.Fra_condition.Controls.Add(Me.Chk_Ext_ZuUcs)
        Me.Fra_condition.Controls.Add(Me.Cbo_Ext_seido)
        Me.Fra_condition.Controls.Add(Me.GroupBox1)
        Me.Fra_condition.Controls.Add(Me.Chk_Dim_Mea)
        Me.Fra_condition.Controls.Add(Me.Chk_Zu_Draw)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_Zu)
        Me.Fra_condition.Controls.Add(Me.Chk_Ext_inside)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_XYZ)
        Me.Fra_condition.Controls.Add(Me.Chk_Ext_UCS)
        Me.Fra_condition.Controls.Add(Me.Chk_mixtext)
        Me.Fra_condition.Controls.Add(Me.Chk_Ext_Zuketu)
        Me.Fra_condition.Controls.Add(Me.Chk_Ext_ketu)
        Me.Fra_condition.Controls.Add(Me.Cmd_Ext_Acad)
        Me.Fra_condition.Controls.Add(Me.Cmd_Ext_Calc)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_Dim)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_Aria)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_length)
        Me.Fra_condition.Controls.Add(Me.Opt_Ext_Text)
        Me.Fra_condition.Controls.Add(Me.Lbl_Ext_seido)
        Me.Fra_condition.ForeColor = System.Drawing.Color.Blue
        Me.Fra_condition.Location = New System.Drawing.Point(327, 59)
        Me.Fra_condition.Name = "Fra_condition"
        Me.Fra_condition.Padding = New System.Windows.Forms.Padding(0)
        Me.Fra_condition.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_condition.Size = New System.Drawing.Size(146, 357)
        Me.Fra_condition.TabIndex = 4
        Me.Fra_condition.TabStop = False
        Me.Fra_condition.Text = "抽出条件"
        '
        'Chk_PolyKL
        '
        Me.Chk_PolyKL.AutoSize = True
        Me.Chk_PolyKL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_PolyKL.Location = New System.Drawing.Point(63, 54)
        Me.Chk_PolyKL.Name = "Chk_PolyKL"
        Me.Chk_PolyKL.Size = New System.Drawing.Size(60, 16)
        Me.Chk_PolyKL.TabIndex = 9
        Me.Chk_PolyKL.Text = "区間長"
        Me.Chk_PolyKL.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Fra_Opt_retu)
        Me.GroupBox2.Location = New System.Drawing.Point(17, 268)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(124, 35)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        '
        'Fra_Opt_retu
        '
        Me.Fra_Opt_retu.BackColor = System.Drawing.SystemColors.Control
        Me.Fra_Opt_retu.Controls.Add(Me.Opt_Ext_Col)
        Me.Fra_Opt_retu.Controls.Add(Me.Opt_Ext_Row)
        Me.Fra_Opt_retu.Cursor = System.Windows.Forms.Cursors.Default
        Me.Fra_Opt_retu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Fra_Opt_retu.Location = New System.Drawing.Point(6, 8)
        Me.Fra_Opt_retu.Name = "Fra_Opt_retu"
        Me.Fra_Opt_retu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Fra_Opt_retu.Size = New System.Drawing.Size(114, 23)
        Me.Fra_Opt_retu.TabIndex = 57
        '
        'Opt_Ext_Col
        '
        Me.Opt_Ext_Col.Appearance = System.Windows.Forms.Appearance.Button
        Me.Opt_Ext_Col.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Col.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Col.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Col.Location = New System.Drawing.Point(59, 1)
        Me.Opt_Ext_Col.Name = "Opt_Ext_Col"
        Me.Opt_Ext_Col.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Col.Size = New System.Drawing.Size(51, 20)
        Me.Opt_Ext_Col.TabIndex = 1
        Me.Opt_Ext_Col.TabStop = True
        Me.Opt_Ext_Col.Text = "横へ"
        Me.Opt_Ext_Col.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Opt_Ext_Col.UseVisualStyleBackColor = False
        '
        'Opt_Ext_Row
        '
        Me.Opt_Ext_Row.Appearance = System.Windows.Forms.Appearance.Button
        Me.Opt_Ext_Row.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Row.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Row.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Row.Location = New System.Drawing.Point(3, 1)
        Me.Opt_Ext_Row.Name = "Opt_Ext_Row"
        Me.Opt_Ext_Row.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Row.Size = New System.Drawing.Size(50, 20)
        Me.Opt_Ext_Row.TabIndex = 0
        Me.Opt_Ext_Row.TabStop = True
        Me.Opt_Ext_Row.Text = "縦へ"
        Me.Opt_Ext_Row.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Opt_Ext_Row.UseVisualStyleBackColor = False
        '
        'Chk_PSort
        '
        Me.Chk_PSort.AutoSize = True
        Me.Chk_PSort.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_PSort.Location = New System.Drawing.Point(63, 109)
        Me.Chk_PSort.Name = "Chk_PSort"
        Me.Chk_PSort.Size = New System.Drawing.Size(81, 16)
        Me.Chk_PSort.TabIndex = 12
        Me.Chk_PSort.Text = "頂点を整列"
        Me.Chk_PSort.UseVisualStyleBackColor = True
        '
        'Chk_Ext_ZuUcs
        '
        Me.Chk_Ext_ZuUcs.AutoSize = True
        Me.Chk_Ext_ZuUcs.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_ZuUcs.Location = New System.Drawing.Point(63, 164)
        Me.Chk_Ext_ZuUcs.Name = "Chk_Ext_ZuUcs"
        Me.Chk_Ext_ZuUcs.Size = New System.Drawing.Size(81, 16)
        Me.Chk_Ext_ZuUcs.TabIndex = 14
        Me.Chk_Ext_ZuUcs.Text = "現在のUCS"
        Me.Chk_Ext_ZuUcs.UseVisualStyleBackColor = True
        '
        'Cbo_Ext_seido
        '
        Me.Cbo_Ext_seido.BackColor = System.Drawing.SystemColors.Window
        Me.Cbo_Ext_seido.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cbo_Ext_seido.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbo_Ext_seido.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Cbo_Ext_seido.Location = New System.Drawing.Point(67, 218)
        Me.Cbo_Ext_seido.Name = "Cbo_Ext_seido"
        Me.Cbo_Ext_seido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cbo_Ext_seido.Size = New System.Drawing.Size(62, 20)
        Me.Cbo_Ext_seido.TabIndex = 17
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Opt_Ext_Sele)
        Me.GroupBox1.Controls.Add(Me.Opt_Ext_Obj)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(17, 235)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(124, 34)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        '
        'Opt_Ext_Sele
        '
        Me.Opt_Ext_Sele.Appearance = System.Windows.Forms.Appearance.Button
        Me.Opt_Ext_Sele.AutoSize = True
        Me.Opt_Ext_Sele.Location = New System.Drawing.Point(60, 9)
        Me.Opt_Ext_Sele.Name = "Opt_Ext_Sele"
        Me.Opt_Ext_Sele.Size = New System.Drawing.Size(51, 22)
        Me.Opt_Ext_Sele.TabIndex = 1
        Me.Opt_Ext_Sele.TabStop = True
        Me.Opt_Ext_Sele.Text = "選択順"
        Me.Opt_Ext_Sele.UseVisualStyleBackColor = True
        '
        'Opt_Ext_Obj
        '
        Me.Opt_Ext_Obj.Appearance = System.Windows.Forms.Appearance.Button
        Me.Opt_Ext_Obj.AutoSize = True
        Me.Opt_Ext_Obj.Location = New System.Drawing.Point(3, 9)
        Me.Opt_Ext_Obj.Name = "Opt_Ext_Obj"
        Me.Opt_Ext_Obj.Size = New System.Drawing.Size(51, 22)
        Me.Opt_Ext_Obj.TabIndex = 0
        Me.Opt_Ext_Obj.TabStop = True
        Me.Opt_Ext_Obj.Text = "図形順"
        Me.Opt_Ext_Obj.UseVisualStyleBackColor = True
        '
        'Chk_Zu_Draw
        '
        Me.Chk_Zu_Draw.AutoSize = True
        Me.Chk_Zu_Draw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Zu_Draw.Location = New System.Drawing.Point(63, 199)
        Me.Chk_Zu_Draw.Name = "Chk_Zu_Draw"
        Me.Chk_Zu_Draw.Size = New System.Drawing.Size(48, 16)
        Me.Chk_Zu_Draw.TabIndex = 16
        Me.Chk_Zu_Draw.Text = "作図"
        Me.Chk_Zu_Draw.UseVisualStyleBackColor = True
        '
        'Opt_Ext_Zu
        '
        Me.Opt_Ext_Zu.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Zu.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Zu.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_Zu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Zu.Location = New System.Drawing.Point(6, 160)
        Me.Opt_Ext_Zu.Name = "Opt_Ext_Zu"
        Me.Opt_Ext_Zu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Zu.Size = New System.Drawing.Size(60, 22)
        Me.Opt_Ext_Zu.TabIndex = 5
        Me.Opt_Ext_Zu.TabStop = True
        Me.Opt_Ext_Zu.Text = "図心"
        Me.Opt_Ext_Zu.UseVisualStyleBackColor = False
        '
        'Chk_Ext_inside
        '
        Me.Chk_Ext_inside.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Ext_inside.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Ext_inside.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Ext_inside.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_inside.Location = New System.Drawing.Point(63, 34)
        Me.Chk_Ext_inside.Name = "Chk_Ext_inside"
        Me.Chk_Ext_inside.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Ext_inside.Size = New System.Drawing.Size(76, 21)
        Me.Chk_Ext_inside.TabIndex = 8
        Me.Chk_Ext_inside.Text = "内部計算"
        Me.Chk_Ext_inside.UseVisualStyleBackColor = False
        '
        'Opt_Ext_XYZ
        '
        Me.Opt_Ext_XYZ.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_XYZ.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_XYZ.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_XYZ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_XYZ.Location = New System.Drawing.Point(6, 69)
        Me.Opt_Ext_XYZ.Name = "Opt_Ext_XYZ"
        Me.Opt_Ext_XYZ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_XYZ.Size = New System.Drawing.Size(51, 20)
        Me.Opt_Ext_XYZ.TabIndex = 2
        Me.Opt_Ext_XYZ.TabStop = True
        Me.Opt_Ext_XYZ.Text = "座標"
        Me.Opt_Ext_XYZ.UseVisualStyleBackColor = False
        '
        'Chk_Ext_UCS
        '
        Me.Chk_Ext_UCS.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Ext_UCS.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Ext_UCS.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Chk_Ext_UCS.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_UCS.Location = New System.Drawing.Point(63, 69)
        Me.Chk_Ext_UCS.Name = "Chk_Ext_UCS"
        Me.Chk_Ext_UCS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Ext_UCS.Size = New System.Drawing.Size(80, 22)
        Me.Chk_Ext_UCS.TabIndex = 10
        Me.Chk_Ext_UCS.Text = "現在のUCS"
        Me.Chk_Ext_UCS.UseVisualStyleBackColor = False
        '
        'Chk_Ext_Zuketu
        '
        Me.Chk_Ext_Zuketu.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Ext_Zuketu.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Ext_Zuketu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_Zuketu.Location = New System.Drawing.Point(63, 179)
        Me.Chk_Ext_Zuketu.Name = "Chk_Ext_Zuketu"
        Me.Chk_Ext_Zuketu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Ext_Zuketu.Size = New System.Drawing.Size(72, 21)
        Me.Chk_Ext_Zuketu.TabIndex = 15
        Me.Chk_Ext_Zuketu.Text = "値を結合"
        Me.Chk_Ext_Zuketu.UseVisualStyleBackColor = False
        '
        'Chk_Ext_ketu
        '
        Me.Chk_Ext_ketu.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Ext_ketu.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Ext_ketu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Ext_ketu.Location = New System.Drawing.Point(63, 88)
        Me.Chk_Ext_ketu.Name = "Chk_Ext_ketu"
        Me.Chk_Ext_ketu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Ext_ketu.Size = New System.Drawing.Size(77, 21)
        Me.Chk_Ext_ketu.TabIndex = 11
        Me.Chk_Ext_ketu.Text = "値を結合"
        Me.Chk_Ext_ketu.UseVisualStyleBackColor = False
        '
        'Cmd_Ext_Acad
        '
        Me.Cmd_Ext_Acad.BackColor = System.Drawing.Color.Green
        Me.Cmd_Ext_Acad.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ext_Acad.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ext_Acad.Location = New System.Drawing.Point(18, 304)
        Me.Cmd_Ext_Acad.Name = "Cmd_Ext_Acad"
        Me.Cmd_Ext_Acad.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ext_Acad.Size = New System.Drawing.Size(112, 25)
        Me.Cmd_Ext_Acad.TabIndex = 20
        Me.Cmd_Ext_Acad.Text = "図形を選択"
        Me.Cmd_Ext_Acad.UseVisualStyleBackColor = False
        '
        'Cmd_Ext_Calc
        '
        Me.Cmd_Ext_Calc.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Cmd_Ext_Calc.Cursor = System.Windows.Forms.Cursors.Default
        Me.Cmd_Ext_Calc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Cmd_Ext_Calc.Location = New System.Drawing.Point(18, 329)
        Me.Cmd_Ext_Calc.Name = "Cmd_Ext_Calc"
        Me.Cmd_Ext_Calc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Cmd_Ext_Calc.Size = New System.Drawing.Size(112, 25)
        Me.Cmd_Ext_Calc.TabIndex = 21
        Me.Cmd_Ext_Calc.Text = "範囲を集計"
        Me.Cmd_Ext_Calc.UseVisualStyleBackColor = False
        '
        'Opt_Ext_Dim
        '
        Me.Opt_Ext_Dim.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Dim.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Dim.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_Dim.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Dim.Location = New System.Drawing.Point(6, 140)
        Me.Opt_Ext_Dim.Name = "Opt_Ext_Dim"
        Me.Opt_Ext_Dim.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Dim.Size = New System.Drawing.Size(82, 22)
        Me.Opt_Ext_Dim.TabIndex = 4
        Me.Opt_Ext_Dim.TabStop = True
        Me.Opt_Ext_Dim.Text = "寸法値"
        Me.Opt_Ext_Dim.UseVisualStyleBackColor = False
        '
        'Opt_Ext_Aria
        '
        Me.Opt_Ext_Aria.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Aria.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Aria.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_Aria.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Aria.Location = New System.Drawing.Point(6, 121)
        Me.Opt_Ext_Aria.Name = "Opt_Ext_Aria"
        Me.Opt_Ext_Aria.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Aria.Size = New System.Drawing.Size(61, 22)
        Me.Opt_Ext_Aria.TabIndex = 3
        Me.Opt_Ext_Aria.TabStop = True
        Me.Opt_Ext_Aria.Text = "面積"
        Me.Opt_Ext_Aria.UseVisualStyleBackColor = False
        '
        'Opt_Ext_length
        '
        Me.Opt_Ext_length.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_length.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_length.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_length.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_length.Location = New System.Drawing.Point(6, 33)
        Me.Opt_Ext_length.Name = "Opt_Ext_length"
        Me.Opt_Ext_length.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_length.Size = New System.Drawing.Size(61, 22)
        Me.Opt_Ext_length.TabIndex = 1
        Me.Opt_Ext_length.TabStop = True
        Me.Opt_Ext_length.Text = "長さ"
        Me.Opt_Ext_length.UseVisualStyleBackColor = False
        '
        'Opt_Ext_Text
        '
        Me.Opt_Ext_Text.BackColor = System.Drawing.SystemColors.Control
        Me.Opt_Ext_Text.Cursor = System.Windows.Forms.Cursors.Default
        Me.Opt_Ext_Text.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Opt_Ext_Text.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Opt_Ext_Text.Location = New System.Drawing.Point(6, 13)
        Me.Opt_Ext_Text.Name = "Opt_Ext_Text"
        Me.Opt_Ext_Text.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Opt_Ext_Text.Size = New System.Drawing.Size(61, 22)
        Me.Opt_Ext_Text.TabIndex = 0
        Me.Opt_Ext_Text.TabStop = True
        Me.Opt_Ext_Text.Text = "文字"
        Me.Opt_Ext_Text.UseVisualStyleBackColor = False
        '
        'Lbl_Ext_seido
        '
        Me.Lbl_Ext_seido.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_Ext_seido.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_Ext_seido.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_Ext_seido.Location = New System.Drawing.Point(18, 218)
        Me.Lbl_Ext_seido.Name = "Lbl_Ext_seido"
        Me.Lbl_Ext_seido.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_Ext_seido.Size = New System.Drawing.Size(42, 19)
        Me.Lbl_Ext_seido.TabIndex = 6
        Me.Lbl_Ext_seido.Text = "精度"
        Me.Lbl_Ext_seido.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Lbl_BRABETRA
        '
        Me.Lbl_BRABETRA.BackColor = System.Drawing.SystemColors.MenuBar
        Me.Lbl_BRABETRA.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_BRABETRA.Font = New System.Drawing.Font("Times New Roman", 11.4!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lbl_BRABETRA.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_BRABETRA.Location = New System.Drawing.Point(379, 4)
        Me.Lbl_BRABETRA.Name = "Lbl_BRABETRA"
        Me.Lbl_BRABETRA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_BRABETRA.Size = New System.Drawing.Size(78, 20)
        Me.Lbl_BRABETRA.TabIndex = 62
        Me.Lbl_BRABETRA.Text = "BRABETRA"
        Me.Lbl_BRABETRA.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Lbl_help
        '
        Me.Lbl_help.BackColor = System.Drawing.Color.Transparent
        Me.Lbl_help.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_help.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Lbl_help.Location = New System.Drawing.Point(9, 40)
        Me.Lbl_help.Name = "Lbl_help"
        Me.Lbl_help.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_help.Size = New System.Drawing.Size(439, 22)
        Me.Lbl_help.TabIndex = 61
        Me.Lbl_help.Text = "Lbl_help"
        '
        'Lbl_clip
        '
        Me.Lbl_clip.BackColor = System.Drawing.SystemColors.Control
        Me.Lbl_clip.Cursor = System.Windows.Forms.Cursors.Default
        Me.Lbl_clip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Lbl_clip.Location = New System.Drawing.Point(137, 715)
        Me.Lbl_clip.Name = "Lbl_clip"
        Me.Lbl_clip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Lbl_clip.Size = New System.Drawing.Size(112, 22)
        Me.Lbl_clip.TabIndex = 15
        Me.Lbl_clip.Text = "クリップボード："
        Me.Lbl_clip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cmd_Part
        '
        Me.Cmd_Part.Location = New System.Drawing.Point(374, 31)
        Me.Cmd_Part.Name = "Cmd_Part"
        Me.Cmd_Part.Size = New System.Drawing.Size(85, 25)
        Me.Cmd_Part.TabIndex = 65
        Me.Cmd_Part.Text = "Button1"
        Me.Cmd_Part.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(10, 65)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.Height = 21
        Me.DataGridView1.Size = New System.Drawing.Size(290, 242)
        Me.DataGridView1.TabIndex = 66
        '
        'Panel1
        '
        Me.Panel1.Location = New System.Drawing.Point(639, 634)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(290, 17)
        Me.Panel1.TabIndex = 67
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.コピーToolStripMenuItem, Me.貼り付けPToolStripMenuItem, Me.ToolStripSeparator1, Me.計算してコピーQToolStripMenuItem, Me.丸めてコピーRToolStripMenuItem, Me.ToolStripSeparator6, Me.座標を貼り付けXToolStripMenuItem, Me.ToolStripSeparator2, Me.選択範囲を消去SToolStripMenuItem, Me.全データ消去DToolStripMenuItem, Me.ToolStripSeparator3, Me.列幅LToolStripMenuItem, Me.行を挿入IToolStripMenuItem, Me.行を削除BToolStripMenuItem, Me.ToolStripSeparator4, Me.範囲を合計ΣGToolStripMenuItem, Me.ToolStripSeparator5, Me.文字の結合KToolStripMenuItem, Me.座標として結合ZToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(170, 326)
        '
        'コピーToolStripMenuItem
        '
        Me.コピーToolStripMenuItem.Name = "コピーToolStripMenuItem"
        Me.コピーToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.コピーToolStripMenuItem.Text = "コピー(C)"
        '
        '貼り付けPToolStripMenuItem
        '
        Me.貼り付けPToolStripMenuItem.Name = "貼り付けPToolStripMenuItem"
        Me.貼り付けPToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.貼り付けPToolStripMenuItem.Text = "貼り付け(P)"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(166, 6)
        '
        '計算してコピーQToolStripMenuItem
        '
        Me.計算してコピーQToolStripMenuItem.Name = "計算してコピーQToolStripMenuItem"
        Me.計算してコピーQToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.計算してコピーQToolStripMenuItem.Text = "計算してコピー(Q)"
        '
        '丸めてコピーRToolStripMenuItem
        '
        Me.丸めてコピーRToolStripMenuItem.Name = "丸めてコピーRToolStripMenuItem"
        Me.丸めてコピーRToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.丸めてコピーRToolStripMenuItem.Text = "丸めてコピー(R)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(166, 6)
        '
        '座標を貼り付けXToolStripMenuItem
        '
        Me.座標を貼り付けXToolStripMenuItem.Name = "座標を貼り付けXToolStripMenuItem"
        Me.座標を貼り付けXToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.座標を貼り付けXToolStripMenuItem.Text = "座標を貼り付け(X)"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(166, 6)
        '
        '選択範囲を消去SToolStripMenuItem
        '
        Me.選択範囲を消去SToolStripMenuItem.Name = "選択範囲を消去SToolStripMenuItem"
        Me.選択範囲を消去SToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.選択範囲を消去SToolStripMenuItem.Text = "選択範囲を消去(S)"
        '
        '全データ消去DToolStripMenuItem
        '
        Me.全データ消去DToolStripMenuItem.Name = "全データ消去DToolStripMenuItem"
        Me.全データ消去DToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.全データ消去DToolStripMenuItem.Text = "全データ消去(D)"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(166, 6)
        '
        '列幅LToolStripMenuItem
        '
        Me.列幅LToolStripMenuItem.Name = "列幅LToolStripMenuItem"
        Me.列幅LToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.列幅LToolStripMenuItem.Text = "列幅(L)"
        '
        '行を挿入IToolStripMenuItem
        '
        Me.行を挿入IToolStripMenuItem.Name = "行を挿入IToolStripMenuItem"
        Me.行を挿入IToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.行を挿入IToolStripMenuItem.Text = "行を挿入(I)"
        '
        '行を削除BToolStripMenuItem
        '
        Me.行を削除BToolStripMenuItem.Name = "行を削除BToolStripMenuItem"
        Me.行を削除BToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.行を削除BToolStripMenuItem.Text = "行を削除(B)"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(166, 6)
        '
        '範囲を合計ΣGToolStripMenuItem
        '
        Me.範囲を合計ΣGToolStripMenuItem.Name = "範囲を合計ΣGToolStripMenuItem"
        Me.範囲を合計ΣGToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.範囲を合計ΣGToolStripMenuItem.Text = "範囲を合計Σ(G)"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(166, 6)
        '
        '文字の結合KToolStripMenuItem
        '
        Me.文字の結合KToolStripMenuItem.Name = "文字の結合KToolStripMenuItem"
        Me.文字の結合KToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.文字の結合KToolStripMenuItem.Text = "文字の結合(K)"
        '
        '座標として結合ZToolStripMenuItem
        '
        Me.座標として結合ZToolStripMenuItem.Name = "座標として結合ZToolStripMenuItem"
        Me.座標として結合ZToolStripMenuItem.Size = New System.Drawing.Size(169, 22)
        Me.座標として結合ZToolStripMenuItem.Text = "座標として結合(Z)"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.全て選択ToolStripMenuItem, Me.全て解除SToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(136, 48)
        '
        '全て選択ToolStripMenuItem
        '
        Me.全て選択ToolStripMenuItem.Name = "全て選択ToolStripMenuItem"
        Me.全て選択ToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.全て選択ToolStripMenuItem.Text = "全て選択(A)"
        '
        '全て解除SToolStripMenuItem
        '
        Me.全て解除SToolStripMenuItem.Name = "全て解除SToolStripMenuItem"
        Me.全て解除SToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.全て解除SToolStripMenuItem.Text = "全て解除(S)"
        '
        'Fra_Zu_Option
        '
        Me.Fra_Zu_Option.Controls.Add(Me.Label2)
        Me.Fra_Zu_Option.Controls.Add(Me.Cmb_MCD)
        Me.Fra_Zu_Option.Controls.Add(Me.Chk_Zusin_Region)
        Me.Fra_Zu_Option.Controls.Add(Me.Label1)
        Me.Fra_Zu_Option.Controls.Add(Me.Cmb_Scale)
        Me.Fra_Zu_Option.Controls.Add(Me.Chk_Zusin_Poly)
        Me.Fra_Zu_Option.Location = New System.Drawing.Point(12, 609)
        Me.Fra_Zu_Option.Name = "Fra_Zu_Option"
        Me.Fra_Zu_Option.Size = New System.Drawing.Size(309, 62)
        Me.Fra_Zu_Option.TabIndex = 68
        Me.Fra_Zu_Option.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(158, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 71
        Me.Label2.Text = "図心直径："
        '
        'Cmb_MCD
        '
        Me.Cmb_MCD.FormattingEnabled = True
        Me.Cmb_MCD.Location = New System.Drawing.Point(223, 11)
        Me.Cmb_MCD.Name = "Cmb_MCD"
        Me.Cmb_MCD.Size = New System.Drawing.Size(76, 20)
        Me.Cmb_MCD.TabIndex = 70
        '
        'Chk_Zusin_Region
        '
        Me.Chk_Zusin_Region.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Zusin_Region.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Zusin_Region.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Zusin_Region.Location = New System.Drawing.Point(8, 11)
        Me.Chk_Zusin_Region.Name = "Chk_Zusin_Region"
        Me.Chk_Zusin_Region.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Zusin_Region.Size = New System.Drawing.Size(82, 22)
        Me.Chk_Zusin_Region.TabIndex = 50
        Me.Chk_Zusin_Region.Text = "ﾘｰｼﾞｮﾝ"
        Me.Chk_Zusin_Region.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(158, 39)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 12)
        Me.Label1.TabIndex = 71
        Me.Label1.Text = "作図尺度："
        '
        'Cmb_Scale
        '
        Me.Cmb_Scale.FormattingEnabled = True
        Me.Cmb_Scale.Location = New System.Drawing.Point(223, 36)
        Me.Cmb_Scale.Name = "Cmb_Scale"
        Me.Cmb_Scale.Size = New System.Drawing.Size(76, 20)
        Me.Cmb_Scale.TabIndex = 70
        '
        'Chk_Zusin_Poly
        '
        Me.Chk_Zusin_Poly.BackColor = System.Drawing.SystemColors.Control
        Me.Chk_Zusin_Poly.Cursor = System.Windows.Forms.Cursors.Default
        Me.Chk_Zusin_Poly.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Chk_Zusin_Poly.Location = New System.Drawing.Point(8, 34)
        Me.Chk_Zusin_Poly.Name = "Chk_Zusin_Poly"
        Me.Chk_Zusin_Poly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Chk_Zusin_Poly.Size = New System.Drawing.Size(92, 22)
        Me.Chk_Zusin_Poly.TabIndex = 44
        Me.Chk_Zusin_Poly.Text = "ﾎﾟﾘﾗｲﾝ"
        Me.Chk_Zusin_Poly.UseVisualStyleBackColor = False
        '
        'Fra_Cal
        '
        Me.Fra_Cal.Controls.Add(Me.Label4)
        Me.Fra_Cal.Controls.Add(Me.Label3)
        Me.Fra_Cal.Controls.Add(Me.Cmb_Maru)
        Me.Fra_Cal.Controls.Add(Me.Cmb_Kake)
        Me.Fra_Cal.ForeColor = System.Drawing.Color.Blue
        Me.Fra_Cal.Location = New System.Drawing.Point(327, 419)
        Me.Fra_Cal.Name = "Fra_Cal"
        Me.Fra_Cal.Size = New System.Drawing.Size(146, 60)
        Me.Fra_Cal.TabIndex = 69
        Me.Fra_Cal.TabStop = False
        Me.Fra_Cal.Text = "計算・丸めコピー条件"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(9, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(27, 12)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "丸め"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(9, 19)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(45, 12)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "掛け算："
        '
        'Cmb_Maru
        '
        Me.Cmb_Maru.FormattingEnabled = True
        Me.Cmb_Maru.Location = New System.Drawing.Point(61, 34)
        Me.Cmb_Maru.Name = "Cmb_Maru"
        Me.Cmb_Maru.Size = New System.Drawing.Size(76, 20)
        Me.Cmb_Maru.TabIndex = 0
        '
        'Cmb_Kake
        '
        Me.Cmb_Kake.FormattingEnabled = True
        Me.Cmb_Kake.Location = New System.Drawing.Point(61, 13)
        Me.Cmb_Kake.Name = "Cmb_Kake"
        Me.Cmb_Kake.Size = New System.Drawing.Size(76, 20)
        Me.Cmb_Kake.TabIndex = 0
        '
        'Form_main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(953, 843)
        Me.Controls.Add(Me.Fra_Cal)
        Me.Controls.Add(Me.MainMenu1)
        Me.Controls.Add(Me.Fra_Zu_Option)
        Me.Controls.Add(Me.Cmd_Part)
        Me.Controls.Add(Me.Fra_set)
        Me.Controls.Add(Me.Fra_XYZ_Option)
        Me.Controls.Add(Me.Fra_AREA_Option)
        Me.Controls.Add(Me.Fra_length_Option)
        Me.Controls.Add(Me.Fra_Ext_chk)
        Me.Controls.Add(Me.Cmd_test2)
        Me.Controls.Add(Me.Cmd_test)
        Me.Controls.Add(Me.Txt_clip)
        Me.Controls.Add(Me.Fra_condition)
        Me.Controls.Add(Me.Lbl_help)
        Me.Controls.Add(Me.Lbl_BRABETRA)
        Me.Controls.Add(Me.Lbl_clip)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.DataGridView1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(240, 219)
        Me.Name = "Form_main"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Extract"
        Me.MainMenu1.ResumeLayout(False)
        Me.MainMenu1.PerformLayout()
        Me.Fra_set.ResumeLayout(False)
        Me.Fra_XYZ_Option.ResumeLayout(False)
        Me.Fra_AREA_Option.ResumeLayout(False)
        Me.Fra_length_Option.ResumeLayout(False)
        Me.Fra_Ext_chk.ResumeLayout(False)
        Me.Fra_condition.ResumeLayout(False)
        Me.Fra_condition.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.Fra_Opt_retu.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.Fra_Zu_Option.ResumeLayout(False)
        Me.Fra_Zu_Option.PerformLayout()
        Me.Fra_Cal.ResumeLayout(False)
        Me.Fra_Cal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
