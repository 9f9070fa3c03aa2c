' Part of the main form: clears all of the per-entity lists in one call, builds the comma-joined
' FilterName, and turns checkboxes on or off to follow other checkboxes. The wait-time menu drops
' the form's TopMost before showing Form_Ti, and Form_Ti sets it back to True when it closes
' through either of its buttons.
Partial Friend Class Form_main
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only the list contents are emptied, so the list objects stay in place and can be refilled on
    ''' the next extraction.
    ''' </summary>
    Public Sub List_Clear()

        Lst_DataList.Clear()       '登録リストのクリア
        Lst_Line.Clear()             'ラインリストのクリア
        Lst_LwPoly.Clear()           'ポリラインリストのクリア
        Lst_Poly3D.Clear()           '3次元リストのクリア
        Lst_Circle.Clear()           '円リストのクリア
        Lst_Arc.Clear()              '円弧リストのクリア
        Lst_Ellipse.Clear()          '楕円リストのクリア
        Lst_Spline.Clear()           'スプラインリストのクリア
        Lst_Region.Clear()           'リージョンリストのクリア
        Lst_Point.Clear()            'ポイントリストのクリア
        Lst_Text.Clear()             'テキストリストのクリア
        Lst_Mtext.Clear()            'マルチテキストリストのクリア
        Lst_Mixtext.Clear()          'マルチラインテキストリストのクリア
        Lst_BlockRef.Clear()         'ブロック参照リストのクリア
        Lst_BlockRef_Text.Clear()    'ブロック参照内テキストリストのクリア
        Lst_BlockRef_MText.Clear()   'ブロック参照内マルチテキストリストのクリア
        Lst_Att.Clear()              '属性(ATTRIB)リストのクリア
        Lst_Table.Clear()            '表テーブルリストのクリア
        Lst_Mleader.Clear()          '詳細線テキストリストのクリア

    End Sub
    'フィルター用にテキストを追加。
    Public Sub Filter_Add_Text(Txt)
        ' The first entry is stored alone, so there is no leading comma. Adding "A" and then "B"
        ' to an empty FilterName gives "A,B".
        If FilterName = "" Then
            FilterName = Txt
        Else
            FilterName = FilterName + "," & Txt
        End If
    End Sub

    '抽出結果をチェックしたら、抽出付近レベルのソートのチェックを外す。
    Private Sub Chk_Ext_ketu_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_Ext_ketu.CheckedChanged
        ' While extraction results are checked, the nearby-level sort option cannot be changed.
        ' Its checked state is left as it was.
        If sender.checked = True Then
            Chk_PSort.Enabled = False
        Else
            Chk_PSort.Enabled = True
        End If
    End Sub

    Private Sub mnu_Set_Ti_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnu_Set_Ti.Click
        ' TopMost is dropped first so that Form_Ti is not hidden behind this form. Form_Ti
        ' restores TopMost on close.
        Me.TopMost = False
        Form_Ti.Show()
    End Sub

    Private Sub Chk_PolyKL_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chk_PolyKL.CheckedChanged
        ' While Chk_PolyKL is checked, the length options for 3D polylines, splines and regions
        ' are greyed out.
        If sender.checked = True Then
            Chk_leng_3Dpoly.Enabled = False
            Chk_leng_SPLINE.Enabled = False
            Chk_leng_REGION.Enabled = False
        Else
            Chk_leng_3Dpoly.Enabled = True
            Chk_leng_SPLINE.Enabled = True
            Chk_leng_REGION.Enabled = True
        End If
    End Sub

End Class
