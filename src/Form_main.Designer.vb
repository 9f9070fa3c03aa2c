<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form_main
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    Friend WithEvents MainMenu1 As System.Windows.Forms.MenuStrip

    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    Friend WithEvents mnuData As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuData_Close As System.Windows.Forms.ToolStripMenuItem

    '編集
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_scope As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Col As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Insert As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_Dele As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Separator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEdit_comb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_XYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEdit_SUM As System.Windows.Forms.ToolStripMenuItem

    '条件
    Friend WithEvents mnu_Cond As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCond_Dim As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuData_select As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuData_Calc As System.Windows.Forms.ToolStripMenuItem


    Friend WithEvents mnuCond_Text As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuText As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuText_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuText__kaijyo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuCond_length As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLengh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLengh_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLengh_kaijyo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuCond_XYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXYZ As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXYZ_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXYZ_kaijyo As System.Windows.Forms.ToolStripMenuItem


    Friend WithEvents mnuCond_Aria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAria As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAria_All As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuAria_kaijyo As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnuhelp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp_help As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents mnu_set As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_set_mixtext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnu_set_copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuhelp_URL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chk_copy_ON As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_set As System.Windows.Forms.GroupBox
    Friend WithEvents mnuEdit_Paste_xyz As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Chk_XYZ_3DPoly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Mtext As System.Windows.Forms.CheckBox

    Friend WithEvents Chk_XYZ_circle As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Block As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Text As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Point As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Poly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_XYZ_Line As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_XYZ_Option As System.Windows.Forms.GroupBox
    Friend WithEvents Fra_AREA_3DPoly As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_AREA_Poly As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_AREA_circle As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_AREA_ELLIPSE As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_AREA_REGION As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_AREA_Option As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_leng_REGION As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_SPLINE As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_ELLIPSE As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_arc As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_circle As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_line As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_Poly As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_leng_3Dpoly As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_length_Option As System.Windows.Forms.GroupBox
    Friend WithEvents Chk_Form_MText As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Form_Text As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Form_cood As System.Windows.Forms.CheckBox

    Friend WithEvents Chk_Form_name As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Form_atai As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Ext_hyou As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_Ext_chk As System.Windows.Forms.GroupBox


    Friend WithEvents Cmd_test2 As System.Windows.Forms.Button
    Friend WithEvents Cmd_test As System.Windows.Forms.Button
    Friend WithEvents Txt_clip As System.Windows.Forms.TextBox

    Friend WithEvents Chk_mixtext As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_Ext_ketu As System.Windows.Forms.CheckBox
    Friend WithEvents Fra_Opt_retu As System.Windows.Forms.Panel


    Friend WithEvents Cmd_Ext_Acad As System.Windows.Forms.Button
    Friend WithEvents Cmd_Ext_Calc As System.Windows.Forms.Button
    Friend WithEvents Cbo_Ext_seido As System.Windows.Forms.ComboBox

    Friend WithEvents Chk_Ext_UCS As System.Windows.Forms.CheckBox
    Friend WithEvents Opt_Ext_XYZ As System.Windows.Forms.RadioButton
    Friend WithEvents Chk_Ext_inside As System.Windows.Forms.CheckBox
    Friend WithEvents Opt_Ext_Dim As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Ext_Aria As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Ext_length As System.Windows.Forms.RadioButton
    Friend WithEvents Opt_Ext_Text As System.Windows.Forms.RadioButton
    Friend WithEvents Lbl_BRABETRA As System.Windows.Forms.Label
    Friend WithEvents Lbl_Ext_seido As System.Windows.Forms.Label
    Friend WithEvents Fra_condition As System.Windows.Forms.GroupBox
    Friend WithEvents Lbl_help As System.Windows.Forms.Label
    Friend WithEvents Lbl_clip As System.Windows.Forms.Label
    Friend WithEvents Cmd_Part As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents コピーToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 貼り付けPToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents 座標を貼り付けXToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents 選択範囲を消去SToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全データ消去DToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As ToolStripSeparator
    Friend WithEvents 列幅LToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 行を挿入IToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 行を削除BToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As ToolStripSeparator
    Friend WithEvents 範囲を合計ΣGToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As ToolStripSeparator
    Friend WithEvents 文字の結合KToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 座標として結合ZToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As ContextMenuStrip
    Friend WithEvents 全て選択ToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents 全て解除SToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents Opt_Ext_Zu As RadioButton
    Friend WithEvents Fra_Zu_Option As GroupBox
    Friend WithEvents Chk_Zu_Draw As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Cmb_MCD As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Cmb_Scale As ComboBox
    Friend WithEvents Chk_Ext_Zuketu As CheckBox
    Friend WithEvents mnuCond_Zushin As ToolStripMenuItem
    Friend WithEvents Chk_Dim_Mea As CheckBox
    Friend WithEvents 計算してコピーQToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuEdit_Copy_Cal As ToolStripMenuItem
    Friend WithEvents Fra_Cal As GroupBox
    Friend WithEvents Cmb_Maru As ComboBox
    Friend WithEvents Cmb_Kake As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents 丸めてコピーRToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents mnuEdit_Copy_Maru As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As ToolStripSeparator
    Friend WithEvents Chk_Form_MLeader As CheckBox
    Friend WithEvents Opt_Ext_Sele As RadioButton
    Friend WithEvents Opt_Ext_Obj As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Chk_Zusin_Region As CheckBox
    Friend WithEvents Chk_Zusin_Poly As CheckBox
    Friend WithEvents Chk_Ext_ZuUcs As CheckBox
    Friend WithEvents Chk_PSort As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents mnu_Set_Ti As ToolStripMenuItem
    Friend WithEvents Chk_PolyKL As CheckBox

    Private NextCell As Integer
    Private Rowi As Integer
    Private Coli As Integer
    Private Rown As Integer
    Private Coln As Integer
    Private EndRow As Long
    Private EndCol As Long
    Private CaseNo As Integer
End Class
