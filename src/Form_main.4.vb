' Collects extracted drawing values into one list and writes it to the spreadsheet, with one
' routine for each extraction mode: text, lengths, coordinates, areas, dimensions and centroids.
' Matching *_cond routines count the checked entity categories into CaseNo and pass each
' category's entity type name to Filter_Add_Text. Most Cmd_ routines follow the same order: reset
' SSS.ErrNo, run Extract_Data, rebuild SSS.Lst_DataList from the per-type lists when Opt_Ext_Obj
' is selected, then call Col_TEXT_Cel or Row_TEXT_Cel. The routines share state through members of
' Extract_VBA, aliased as SSS, and the selection step reads the per-type lists right after
' Extract_Data returns.
Imports SSS = Extract_4_REG.Extract_VBA
Partial Class Form_main
    Inherits System.Windows.Forms.Form

    '２）☆オブジェクトから
    Private Sub Cmd_Text_VBA()
        ' Text mode appends, in a fixed order, the per-type lists that match the checked
        ' categories: plain text and MText, then block references, attributes, tables and
        ' multileaders. It then writes the result. When Chk_mixtext is checked, the single
        ' Lst_Mixtext list replaces the separate TEXT and MTEXT lists.
        Try
            ' ErrNo is cleared first so that a nonzero value after this routine marks a failure in
            ' this run; the Catch block sets it from the message box result.
            SSS.ErrNo = 0
            ' Extract_Data runs before any selection, because the selection steps below read the
            ' per-type lists as they stand when it returns.
            Call Extract_Data()
            '2.オブジェクトの指定(ラジオボタン所有)
            If Opt_Ext_Obj.Checked = True Then
                ' Cleared before appending so entries from an earlier run are not carried into
                ' this output. When Opt_Ext_Obj is not selected this clear is skipped, and the
                ' output step writes whatever Lst_DataList already holds.
                SSS.Lst_DataList.Clear()
                '３画層の指定のないもの：文字抽出(ラジオボタン所有)
                If Opt_Ext_Text.Checked = True Then
                    'if else文でやっているが、ラジオボタンをフィルタ解除にすることで
                    '同じようなコードで可能ではある、しかし、しなかった理由は以下

                    '・LispのVBA用Extractでは、文字以外は２重抽出がされておらず、
                    '　１つ解除でも解除されてしまう点。
                    If Chk_Form_Text.CheckState = CheckState.Checked And
                        Chk_Form_MText.CheckState = CheckState.Unchecked Then
                        ' The three Text/MText blocks test exclusive combinations of the two
                        ' boxes, so at most one of them runs. With both boxes clear, none runs and
                        ' no plain or multiline text is added.
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            ' The Count > 0 guards here and below only skip lists with no entries;
                            ' they never change the order of the entries that are appended.
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Text.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Text)
                            End If
                        End If
                    End If
                    '「MＴＥＸＴのみ」
                    If Chk_Form_MText.CheckState = CheckState.Checked And
                        Chk_Form_Text.CheckState = CheckState.Unchecked Then
                        ' In the MText-only case with Chk_mixtext checked, the same Lst_Mixtext is
                        ' used as in the text-only case, so the mixed output does not depend on
                        ' which of the two boxes is ticked.
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Mtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mtext)
                            End If
                        End If
                    End If
                    '文字とＭＴＥＸＴ
                    If Chk_Form_Text.CheckState = CheckState.Checked And
                        Chk_Form_MText.CheckState = CheckState.Checked Then
                        ' With both boxes ticked and no mixing, Lst_Text is appended before
                        ' Lst_Mtext. For example, 3 text items and 2 MText items give entries 1–3
                        ' from TEXT and entries 4–5 from MTEXT.
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Text.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Text)
                            End If
                            If SSS.Lst_Mtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mtext)
                            End If
                        End If
                    End If
                    ' Block names follow the same mixing switch: Lst_BlockRef when Chk_mixtext is
                    ' checked, otherwise the text and MText block-reference lists in that order.
                    If Chk_Form_name.CheckState = CheckState.Checked Then
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_BlockRef.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_BlockRef)
                            End If
                        Else
                            If SSS.Lst_BlockRef_Text.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_BlockRef_Text)
                            End If
                            If SSS.Lst_BlockRef_MText.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_BlockRef_MText)
                            End If
                        End If
                    End If
                    ' Attributes, tables and multileaders have no mixing variant and are appended
                    ' as they are. AndAlso skips reading Count when the box is clear.
                    If Chk_Form_atai.CheckState = CheckState.Checked AndAlso
                        SSS.Lst_Att.Count > 0 Then
                        SSS.Lst_DataList.AddRange(SSS.Lst_Att)
                    End If
                    If Chk_Ext_hyou.CheckState = CheckState.Checked AndAlso
                        SSS.Lst_Table.Count > 0 Then
                        SSS.Lst_DataList.AddRange(SSS.Lst_Table)
                    End If
                    If Chk_Form_MLeader.CheckState = CheckState.Checked AndAlso
                        SSS.Lst_Mleader.Count > 0 Then
                        SSS.Lst_DataList.AddRange(SSS.Lst_Mleader)
                    End If
                End If

            End If

            '3.EXCELに配列を出力（配列数の確認も含めて）3と5は出力の対象にする
            'Lst_DataList配列数が0の場合は空行を出力

            If Opt_Ext_Text.Checked = True Then
                '出力形式(ラジオボタン所有)
                If Opt_Ext_Row.Checked = True Then
                    ' Opt_Ext_Row selects Col_TEXT_Cel, and the other layout choice selects
                    ' Row_TEXT_Cel. Every Cmd_ routine here uses this same pairing. Output runs
                    ' whenever Opt_Ext_Text is selected, whether or not Opt_Ext_Obj is.
                    SSS.Col_TEXT_Cel()
                Else
                    SSS.Row_TEXT_Cel()
                End If
            End If
        Catch ex As Exception
            ' Any exception from extraction, selection or output ends the run here with a beep and
            ' a message carrying code 101.
            Beep()
            ' The dialog shows only an OK button, so ErrNo becomes the OK result (1). That nonzero
            ' value separates this failed run from the 0 set at the start.
            SSS.ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr + "ご迷惑をおかけして申し訳ございません。エラー「101」",
                               vbQuestion, "エラーが発生しました")
            ' Setting cancel1 to 1 records the abort in Extract_VBA; Cmd_Zushin_VBA is the routine
            ' here that reads it after extraction.
            SSS.cancel1 = 1
            Exit Sub
        End Try
    End Sub

    '２）☆寸法値取得
    Private Sub Cmd_measu_VBA()
        ' Length mode appends the line, polyline, 3D polyline, circle, arc, ellipse, spline and
        ' region lists whose boxes are checked, in that order, and writes them. On failure it
        ' behaves like the text routine, reporting code 102 and setting cancel1.
        Try
            SSS.ErrNo = 0
            Call Extract_Data()
            '2.オブジェクトの指定(ラジオボタン所有)
            If Opt_Ext_Obj.Checked = True Then
                SSS.Lst_DataList.Clear()
                ' Selection and output both require Opt_Ext_length with Chk_Ext_inside clear. With
                ' Chk_Ext_inside checked, the list stays empty after the clear and this routine
                ' writes nothing.
                If Opt_Ext_length.Checked = True And Chk_Ext_inside.CheckState = CheckState.Unchecked Then
                    'LINE
                    If Chk_leng_line.CheckState = CheckState.Checked Then
                        ' Entries keep the order of these checkbox blocks. For example, 2 lines
                        ' and 1 circle give the two line entries first and the circle entry third.
                        If SSS.Lst_Line.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Line)
                        End If
                    End If
                    'POLYLINE
                    If Chk_leng_Poly.CheckState = CheckState.Checked Then
                        If SSS.Lst_LwPoly.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_LwPoly)
                        End If
                    End If
                    '３DPOLYLINE
                    If Chk_leng_3Dpoly.CheckState = CheckState.Checked Then
                        If SSS.Lst_Poly3D.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Poly3D)
                        End If
                    End If
                    'CIRCLE
                    If Chk_leng_circle.CheckState = CheckState.Checked Then
                        If SSS.Lst_Circle.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Circle)
                        End If
                    End If
                    'ARC
                    If Chk_leng_arc.CheckState = CheckState.Checked Then
                        If SSS.Lst_Arc.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Arc)
                        End If
                    End If
                    'ELIPS
                    If Chk_leng_ELLIPSE.CheckState = CheckState.Checked Then
                        If SSS.Lst_Ellipse.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Ellipse)
                        End If
                    End If
                    'SPLINE
                    If Chk_leng_SPLINE.CheckState = CheckState.Checked Then
                        If SSS.Lst_Spline.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Spline)
                        End If
                    End If
                    'REGION
                    If Chk_leng_REGION.CheckState = CheckState.Checked Then
                        If SSS.Lst_Region.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Region)
                        End If
                    End If
                End If
            End If

            '3.EXCELに配列を出力（配列数の確認も含めて）
            'Lst_DataList配列数が0の場合は空行を出力

            If Opt_Ext_length.Checked = True And Chk_Ext_inside.CheckState = CheckState.Unchecked Then
                '出力形式(ラジオボタン所有)
                If Opt_Ext_Row.Checked = True Then
                    SSS.Col_TEXT_Cel()
                Else
                    SSS.Row_TEXT_Cel()
                End If
            End If
        Catch ex As Exception
            Beep()
            SSS.ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCr +
                               "ご迷惑をおかけして申し訳ございません。エラー「102」",
                               vbQuestion, "エラーが発生しました")
            SSS.cancel1 = 1
            Exit Sub
        End Try
    End Sub

    '３）ＸＹＺ
    Private Sub Cmd_XYZ_VBA()
        ' Coordinate mode appends the line, polyline, 3D polyline and point lists, then text under
        ' the same Text/MText and mixing rules as the text routine, then block references and
        ' circles. Block references always come from the single Lst_BlockRef list, whatever the
        ' state of Chk_mixtext.
        Try
            SSS.ErrNo = 0
            Call Extract_Data()
            '2.オブジェクトの指定(ラジオボタン所有)
            If Opt_Ext_Obj.Checked = True Then
                SSS.Lst_DataList.Clear()
                If Opt_Ext_XYZ.Checked = True Then
                    'LINE
                    If Chk_XYZ_Line.CheckState = CheckState.Checked Then
                        If SSS.Lst_Line.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Line)
                        End If
                    End If
                    'POLYLINE
                    If Chk_XYZ_Poly.CheckState = CheckState.Checked Then
                        If SSS.Lst_LwPoly.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_LwPoly)
                        End If
                    End If
                    '３DPOLYLINE
                    If Chk_XYZ_3DPoly.CheckState = CheckState.Checked Then
                        If SSS.Lst_Poly3D.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Poly3D)
                        End If
                    End If
                    If Chk_XYZ_Point.CheckState = CheckState.Checked Then
                        If SSS.Lst_Point.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Point)
                        End If
                    End If
                    ' Chk_mixtext is shared with the text routine, so ticking it also replaces
                    ' Lst_Text and Lst_Mtext with Lst_Mixtext in coordinate output.
                    If Chk_XYZ_Text.CheckState = CheckState.Checked And
                        Chk_XYZ_Mtext.CheckState = CheckState.Unchecked Then
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Text.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Text)
                            End If
                        End If
                    End If
                    '「MＴＥＸＴのみ」
                    If Chk_XYZ_Mtext.CheckState = CheckState.Checked And
                        Chk_XYZ_Text.CheckState = CheckState.Unchecked Then
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Mtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mtext)
                            End If
                        End If
                    End If
                    '文字とＭＴＥＸＴ
                    If Chk_XYZ_Text.CheckState = CheckState.Checked And
                        Chk_XYZ_Mtext.CheckState = CheckState.Checked Then
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            If SSS.Lst_Mixtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mixtext)
                            End If
                        Else
                            If SSS.Lst_Text.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Text)
                            End If
                            If SSS.Lst_Mtext.Count > 0 Then '文字の有無
                                SSS.Lst_DataList.AddRange(SSS.Lst_Mtext)
                            End If
                        End If
                    End If
                    If Chk_XYZ_Block.CheckState = CheckState.Checked Then
                        If SSS.Lst_BlockRef.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_BlockRef)
                        End If
                    End If
                    'CIRCLE
                    If Chk_XYZ_circle.CheckState = CheckState.Checked Then
                        If SSS.Lst_Circle.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Circle)
                        End If
                    End If
                End If

            End If

            '3.EXCELに配列を出力（配列数の確認も含めて）
            'Lst_DataList配列数が0の場合は空行を出力
            If Opt_Ext_XYZ.Checked = True Then
                '出力形式(ラジオボタン所有)
                If Opt_Ext_Row.Checked = True Then
                    SSS.Col_TEXT_Cel()
                Else
                    SSS.Row_TEXT_Cel()
                End If
            End If
        Catch ex As Exception
            Beep()
            ' On failure this routine sets only ErrNo, with code 103; unlike the text and length
            ' routines, it leaves cancel1 unchanged.
            SSS.ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCr +
                               "ご迷惑をおかけして申し訳ございません。エラー「103」",
                               vbQuestion, "エラーが発生しました")
            Exit Sub
        End Try
    End Sub

    '５）☆面積値取得
    'POLY
    '3DPOLY
    'REGION
    'CIRCLE
    'ELIPS
    Private Sub Cmd_AREA_VBA()
        ' Area mode appends the polyline, region, circle and ellipse lists for the checked
        ' Fra_AREA_ boxes and writes them. Errors set ErrNo with code 104, with no beep and no
        ' change to cancel1.
        Try
            SSS.ErrNo = 0
            Call Extract_Data()
            '2.オブジェクトの指定(ラジオボタン所有)
            If Opt_Ext_Obj.Checked = True Then
                SSS.Lst_DataList.Clear()
                If Opt_Ext_Aria.Checked = True Then
                    'POLYLINE
                    If Fra_AREA_Poly.CheckState = CheckState.Checked Then
                        If SSS.Lst_LwPoly.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_LwPoly)
                        End If
                    End If
                    'REGION
                    If Fra_AREA_REGION.CheckState = CheckState.Checked Then
                        If SSS.Lst_Region.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Region)
                        End If
                    End If
                    'CIRCLE
                    If Fra_AREA_circle.CheckState = CheckState.Checked Then
                        If SSS.Lst_Circle.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Circle)
                        End If
                    End If
                    'ELIPS
                    If Fra_AREA_ELLIPSE.CheckState = CheckState.Checked Then
                        If SSS.Lst_Ellipse.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Ellipse)
                        End If
                    End If
                End If
            End If

            '3.EXCELに配列を出力（配列数の確認も含めて）
            'Lst_DataList配列数が0の場合は空行を出力
            If Opt_Ext_Aria.Checked = True Then
                '出力形式(ラジオボタン所有)
                If Opt_Ext_Row.Checked = True Then
                    SSS.Col_TEXT_Cel()
                Else
                    SSS.Row_TEXT_Cel()
                End If
            End If
        Catch ex As Exception
            SSS.ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCr +
                               "ご迷惑をおかけして申し訳ございません。エラー「104」",
                               vbQuestion, "エラーが発生しました")
            Exit Sub
        End Try
    End Sub

    '６）ＤＩＭ寸法の取得
    Private Sub Cmd_DIM()
        ' Dimension mode does not call Extract_Data or read any per-type list. Chk_Dim_Mea picks
        ' Ext_DIM_Text or Ext_DIM_DisplayText, and the result is written with the same layout
        ' switch. This clear runs before the mode test, so Lst_DataList is emptied even when
        ' Opt_Ext_Dim is not selected. With no Try block, any exception passes to the caller.
        SSS.Lst_DataList.Clear()
        If Opt_Ext_Dim.Checked = True Then
            'DIM
            If Chk_Dim_Mea.CheckState = CheckState.Checked Then
                SSS.Ext_DIM_Text()
            Else
                SSS.Ext_DIM_DisplayText()
            End If
            If Opt_Ext_Row.Checked = True Then
                SSS.Col_TEXT_Cel()
            Else
                SSS.Row_TEXT_Cel()
            End If
        End If
    End Sub

    '７）図心面積
    'Closed = polyline
    'Closed = region 2つ＋係数
    'polyline図心×面積の総和／総面積
    Private Sub Cmd_Zushin_VBA()
        ' Centroid mode appends the region list and then the polyline list for the checked boxes
        ' and writes them, reporting code 105 on error without setting cancel1.
        Try
            SSS.ErrNo = 0
            Call Extract_Data()
            ' Of the Cmd_ routines here, only this one checks cancel1 after extraction. When
            ' cancel1 is 1 it returns before clearing or writing, so Lst_DataList keeps whatever
            ' it held before.
            If SSS.cancel1 = 1 Then
                Exit Sub
            End If
            If Opt_Ext_Obj.Checked = True Then
                SSS.Lst_DataList.Clear()
                If Opt_Ext_Zu.Checked = True Then
                    'REGION
                    If Chk_Zusin_Region.CheckState = CheckState.Checked Then
                        ' Region entries come before polyline entries, the reverse of the order in
                        ' which Zushin_cond passes their filter names.
                        If SSS.Lst_Region.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_Region)
                        End If
                    End If
                    'POLYLINE
                    If Chk_Zusin_Poly.CheckState = CheckState.Checked Then
                        If SSS.Lst_LwPoly.Count > 0 Then '文字の有無
                            SSS.Lst_DataList.AddRange(SSS.Lst_LwPoly)
                        End If
                    End If
                End If
            End If
            If Opt_Ext_Zu.Checked = True Then
                '出力形式(ラジオボタン所有)
                If Opt_Ext_Row.Checked = True Then
                    SSS.Col_TEXT_Cel()
                Else
                    SSS.Row_TEXT_Cel()
                End If
            End If
        Catch ex As Exception
            SSS.ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCr +
                               "ご迷惑をおかけして申し訳ございません。エラー「105」",
                               vbQuestion, "エラーが発生しました")
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the text-mode filter. It clears SSS.FilterName, which no other _cond routine here
    ''' does, then adds one to CaseNo for each checked category and passes that category's entity
    ''' type name to Filter_Add_Text. CaseNo ends as the count of checked categories, or 0 when
    ''' Opt_Ext_Text is not selected.
    ''' </summary>
    Private Sub Text_cond()
        CaseNo = 0
        SSS.FilterName = ""
        If Opt_Ext_Text.Checked = True Then
            If Chk_Form_Text.CheckState = CheckState.Checked Then '文字
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("TEXT")
            End If
            If Chk_Form_MText.CheckState = CheckState.Checked Then 'MＴＥＸＴ
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("MTEXT")
            End If
            If Chk_Form_name.CheckState = CheckState.Checked Then '文字列の画層・値　"名称系"
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("INSERT")
            End If
            ' Attribute values and block names both come from INSERT entities, so INSERT is passed
            ' only once, while CaseNo still counts both boxes. For example, TEXT, name and value
            ' checked give CaseNo 3 but only the TEXT and INSERT calls.
            If Chk_Form_atai.CheckState = CheckState.Checked Then '文字列の画層・値
                CaseNo = CaseNo + 1
                '同じフィルター条件で２個前で設定されていれば不要
                If Chk_Form_name.CheckState <> CheckState.Checked Then
                    Call Filter_Add_Text("INSERT")
                End If
            End If
            If Chk_Ext_hyou.CheckState = CheckState.Checked Then '表
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("ACAD_TABLE")
            End If
            If Chk_Form_MLeader.CheckState = CheckState.Checked Then '引出線
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("MULTILEADER")
            End If

        Else
            CaseNo = 0
        End If
    End Sub

    ''' <summary>
    ''' Builds the length-mode filter with the same counting pattern as Text_cond, for the line
    ''' through region boxes. It is active only when Opt_Ext_length is selected and Chk_Ext_inside
    ''' is clear, and it leaves FilterName as it is.
    ''' </summary>
    Private Sub measu_cond()
        CaseNo = 0
        If Opt_Ext_length.Checked = True And Chk_Ext_inside.CheckState = CheckState.Unchecked Then
            'LINE
            If Chk_leng_line.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LINE")
            End If
            'POLYLINE
            If Chk_leng_Poly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LWPOLYLINE")
            End If
            '３DPOLYLINE　※ＫＬチェックボックスかどうかで変わるもの
            If Chk_leng_3Dpoly.CheckState = CheckState.Checked And Chk_PolyKL.Checked <> True Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("POLYLINE")
            End If
            'CIRCLE
            If Chk_leng_circle.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("CIRCLE")
            End If
            'ARC
            If Chk_leng_arc.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("ARC")
            End If
            'ELIPS
            If Chk_leng_ELLIPSE.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("ELLIPSE")
            End If
            'SPLINE　※ＫＬチェックボックスかどうかで変わるもの
            If Chk_leng_SPLINE.CheckState = CheckState.Checked And Chk_PolyKL.Checked <> True Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("SPLINE")
            End If
            'REGION　※ＫＬチェックボックスかどうかで変わるもの
            If Chk_leng_REGION.CheckState = CheckState.Checked And Chk_PolyKL.Checked <> True Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("REGION")
            End If
        End If

    End Sub

    ''' <summary>
    ''' Builds the coordinate-mode filter with one count and one Filter_Add_Text call per checked
    ''' box. TEXT and MTEXT are passed separately even though Cmd_XYZ_VBA may merge their output
    ''' through Chk_mixtext.
    ''' </summary>
    Private Sub XYZ_cond()
        CaseNo = 0
        If Opt_Ext_XYZ.Checked = True Then
            'LINE
            If Chk_XYZ_Line.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LINE")
            End If
            'POLYLINE
            If Chk_XYZ_Poly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LWPOLYLINE")
            End If
            '3Dpolyline
            If Chk_XYZ_3DPoly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("POLYLINE")
            End If
            'POINT
            If Chk_XYZ_Point.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("POINT")
            End If
            '文字
            If Chk_XYZ_Text.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("TEXT")
            End If
            'MＴＥＸＴ
            If Chk_XYZ_Mtext.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("MTEXT")
            End If
            '☆ブロック参照
            If Chk_XYZ_Block.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("INSERT")
            End If
            'CIRCLE
            If Chk_XYZ_circle.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("CIRCLE")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the area-mode filter from the Fra_AREA_ boxes. The 3D polyline box maps to POLYLINE,
    ''' the same name the length and coordinate filters use for 3D polylines.
    ''' </summary>
    Private Sub AREA_cond()
        CaseNo = 0
        If Opt_Ext_Aria.Checked = True Then '面積
            'POLYLINE
            If Fra_AREA_Poly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LWPOLYLINE")
            End If
            '3Dpolyline
            If Fra_AREA_3DPoly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("POLYLINE")
            End If
            'REGION
            If Fra_AREA_REGION.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("REGION")
            End If
            'CIRCLE
            If Fra_AREA_circle.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("CIRCLE")
            End If
            'ELIPS
            If Fra_AREA_ELLIPSE.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("ELLIPSE")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the centroid-mode filter, which covers at most two categories, so CaseNo ends between
    ''' 0 and 2.
    ''' </summary>
    Private Sub Zushin_cond()
        CaseNo = 0
        If Opt_Ext_Zu.Checked = True Then '図心
            'POLYLINE
            If Chk_Zusin_Poly.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("LWPOLYLINE")
            End If
            'REGION
            If Chk_Zusin_Region.CheckState = CheckState.Checked Then
                CaseNo = CaseNo + 1
                Call Filter_Add_Text("REGION")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Dimension mode has a single category, so CaseNo is 1 whenever Opt_Ext_Dim is selected and 0
    ''' otherwise.
    ''' </summary>
    Private Sub Dim_cond()
        CaseNo = 0
        If Opt_Ext_Dim.Checked = True Then
            'DIM
            CaseNo = CaseNo + 1
            Call Filter_Add_Text("DIMENSION")
        End If
    End Sub

    ''' <summary>
    ''' Hides the clipboard label and text box, both test buttons and Panel1; nothing in this
    ''' routine shows them again.
    ''' </summary>
    Private Sub Obj_cond()
        Lbl_clip.Visible = False
        Txt_clip.Visible = False
        Cmd_test.Visible = False
        Cmd_test2.Visible = False
        Panel1.Visible = False

    End Sub

End Class
