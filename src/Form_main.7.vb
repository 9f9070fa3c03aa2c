' Extract_Data walks a selection set that the user picks in AutoCAD. For each entity, it checks
' the entity type and the form's option buttons and checkboxes, then appends a rounded length,
' area, text, coordinate or centroid result to a per-type list and to Lst_DataList. The order of
' work is fixed: reset cancel1, pick the set, create a named scratch set when polyline centroids
' are wanted, open an undo mark, loop over the entities, delete the sets and close the mark. Every
' abort path sets cancel1 to 1. Any exception inside the Try shows a message, closes the mark,
' sends a one-step undo command to AutoCAD and deletes the sets.
Imports System.Runtime.InteropServices

Imports System.Threading

Partial Friend Class Form_main
    Inherits System.Windows.Forms.Form

    Sub Extract_Data()
        ' Reset at the start so that a cancel from an earlier run does not carry over; each
        ' failure path below sets it back to 1.
        cancel1 = 0
        Call List_Clear()

        Dim ss As Object = Nothing
        ' ss is filled by this call. A zero result ends the run before any undo mark is opened, so
        ' there is nothing to close or undo.
        If Select_SelectionSet(ss) = 0 Then
            cancel1 = 1
            Exit Sub
        End If

        Dim ss2020 As Object = Nothing
        ' Filled by Get_Polyline_Centroid and Get_Region_Centroid, which both receive this same
        ' list.
        Dim Lst_Centroid As New List(Of String)

        ' The scratch set is only created when centroid mode and the polyline checkbox are both
        ' on. The same condition guards its deletion after the loop and in the Catch.
        If Opt_Ext_Zu.Checked = True And Chk_Zusin_Poly.Checked = True Then
            Try
                ' AutoCAD raises an error when a selection set with this name already exists. The
                ' Catch deletes the leftover set so that the next run can create it, and cancels
                ' this run, deleting the set just picked as well.
                ss2020 = GetAutoVBA.Adoc.SelectionSets.Add("MK_VBA_LastSelection_Set009")
            Catch ex As Exception
                GetAutoVBA.Adoc.SelectionSets("MK_VBA_LastSelection_Set009").Delete()
                ss.Delete()
                cancel1 = 1
                Exit Sub
            End Try
        End If


' Everything from the undo mark onward is inside this Try. Any exception lands in the Catch,
' including the one thrown on purpose for a failed polyline centroid.
Try
        ' Opens a group for this run's drawing changes, such as the polyline copies made for
        ' centroids. The Catch relies on this group when it sends its undo command.
        GetAutoVBA.Adoc.StartUndoMark()

        Dim Obj As Object

        ErrNo = 0
        Dim i As Integer

        Dim Seido As Integer
        Dim FSeido As String

        ' Seido is the number of decimal places for Math.Round, taken from the combo text by
        ' implicit conversion; text that is not a number throws and goes to the Catch. With Seido
        ' 2, a length of 3.125 rounds away from zero to 3.13 and is then formatted with FSeido
        ' from MaruFormat.
        Seido = Cbo_Ext_seido.Text
        FSeido = MaruFormat(Seido)


        ' F_Matrix_jaid ends up True only when a UCS checkbox is on for the coordinate or centroid
        ' mode and the two matrices differ. It is passed to every coordinate and centroid routine.
        Dim WcsM = MyGetWcsMatrix()
        Dim UcsM = MyGetUcsMatrix()
        Dim F_Matrix_jaid As Boolean = False

        If Opt_Ext_XYZ.Checked = True And Chk_Ext_UCS.Checked = True Then
            If EqMatrix_4to4(WcsM, UcsM) = False Then
                F_Matrix_jaid = True
            End If
        End If

        If Opt_Ext_Zu.Checked = True And Chk_Ext_ZuUcs.Checked = True Then
            If EqMatrix_4to4(WcsM, UcsM) = False Then
                F_Matrix_jaid = True
            End If
        End If

        Dim Bloc As Object = GetAutoVBA.Adoc.Blocks

        Dim F_Tagori As Boolean = False
        ' True only when Chk_Ext_ketu is off and Chk_PSort is on. It is passed only to the 2D and
        ' 3D polyline coordinate routines.
        If Chk_Ext_ketu.Checked = False And Chk_PSort.Checked = True Then
            F_Tagori = True
        End If


        ' Entities are matched by ObjectName, and unlisted types are skipped. Within a type, the
        ' nested If/Else tests the options in a fixed order (length, then coordinates, area and
        ' centroid), so only the first matching branch runs.
        For i = 0 To (ss.Count - 1)
            Obj = ss.Item(i)

            Select Case Obj.ObjectName
                Case "AcDbLine"
                    '線の場合********************************************************************
                    If Opt_Ext_length.Checked = True And Chk_leng_line.CheckState = CheckState.Checked Then
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        ' Each numeric result is rounded, formatted, and added both to the list
                        ' for its type and to Lst_DataList, in selection order.
                        Aria_L = Math.Round(Obj.length, Seido, MidpointRounding.AwayFromZero)
                        Aria_L_st = Format(Aria_L, FSeido)
                        Lst_Line.Add(Aria_L_st)
                        Lst_DataList.Add(Aria_L_st)
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Line.CheckState = CheckState.Checked Then
                            Call Ext_XYZ_Line_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                        End If
                    End If

                Case "AcDbPolyline"
                    '2Dポリラインの場合********************************************************************
                    If Opt_Ext_length.Checked = True And Chk_leng_Poly.CheckState = CheckState.Checked Then
                        ' Chk_PolyKL switches from one whole-polyline length to the per-segment
                        ' routine, which adds its own results.
                        If Chk_PolyKL.Checked = False Then

                            Dim Aria_L As Double
                            Dim Aria_L_st As String

                            Aria_L = Math.Round(Obj.length, Seido, MidpointRounding.AwayFromZero)
                            Aria_L_st = Format(Aria_L, FSeido)
                            Lst_LwPoly.Add(Aria_L_st)
                            Lst_DataList.Add(Aria_L_st)
                        Else
                            Call Ext_measu_Poly_Kukan_VBA(Obj, Seido, FSeido)

                            ' A non-zero Err10 from the segment routine cancels the run and leaves
                            ' the loop for the cleanup below it.
                            If Err10 <> 0 Then
                                cancel1 = 1
                                Exit For
                            End If
                        End If
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Poly.CheckState = CheckState.Checked Then
                            '' ┌─────┐
                            '' │      座標データ　　抽出　　　　　       │
                            '' └─────┘
                            Call Ext_XYZ_Poly_VBA(Obj, Seido, FSeido, F_Matrix_jaid, WcsM, F_Tagori)
                        Else
                            If Opt_Ext_Aria.Checked = True And Fra_AREA_Poly.CheckState = CheckState.Checked Then
                                Dim Aria_L As Double
                                Dim Aria_L_st As String

                                '面積の場合
                                Aria_L = Math.Round(Obj.Area, Seido, MidpointRounding.AwayFromZero)
                                Aria_L_st = Format(Aria_L, FSeido)
                                Lst_LwPoly.Add(Aria_L_st)
                                Lst_DataList.Add(Aria_L_st)
                            Else
                                If Opt_Ext_Zu.Checked = True And Chk_Zusin_Poly.CheckState = CheckState.Checked Then
                                    ' The centroid is taken on a copy of the polyline, not the
                                    ' original. The pause gives AutoCAD time to finish the copy;
                                    ' the Catch message tells the user to change this wait time.
                                    Dim ObjCopy As Object = Obj.Copy
                                    Thread.Sleep(SleepMilliseconds)
                                    If Get_Polyline_Centroid(ObjCopy, ss2020, Lst_Centroid, Seido, FSeido, F_Matrix_jaid) = False Then
                                        cancel1 = 1
                                        ' Throwing instead of Exit For sends this failure through
                                        ' the Catch, so the run's changes are undone and the sets
                                        ' are deleted there.
                                        Throw New ArgumentNullException()
                                    End If

                                End If
                            End If
                        End If
                    End If


                Case "AcDb3dPolyline"
                    ' With Chk_PolyKL checked, no 3D polyline length is taken. Control falls to
                    ' the Else branch, which acts only when the coordinate option is on.
                    If Opt_Ext_length.Checked = True And Chk_leng_3Dpoly.CheckState = CheckState.Checked And Chk_PolyKL.Checked = False Then
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        Aria_L = Math.Round(Obj.length, Seido, MidpointRounding.AwayFromZero)
                        Aria_L_st = Format(Aria_L, FSeido)
                        Lst_Poly3D.Add(Aria_L_st)
                        Lst_DataList.Add(Aria_L_st)
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_3DPoly.CheckState = CheckState.Checked Then
                            '' ┌─────┐
                            '' │     座標データ　　抽出　　　　　　      │
                            '' └─────┘
                            Call Ext_XYZ_3DPoly_VBA(Obj, Seido, FSeido, F_Matrix_jaid, F_Tagori)
                        End If
                    End If

                Case "AcDbPoint"
                    If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Point.CheckState = CheckState.Checked Then
                        '' ┌─────┐
                        '' │      座標データ　　抽出　　　　　       │
                        '' └─────┘
                        Call Ext_XYZ_POINT_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                    End If

                Case "AcDbText"
                    ' Declared outside the If because both branches are in the same Case.
                    Dim RET_L_st As String


                    If Opt_Ext_Text.Checked = True And Chk_Form_Text.CheckState = CheckState.Checked Then
                        RET_L_st = Obj.TextString

                        ' With Chk_mixtext checked, Text and MText strings share Lst_Mixtext, so
                        ' the two types stay in selection order in one list.
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            Lst_Mixtext.Add(RET_L_st)
                        Else
                            Lst_Text.Add(RET_L_st)
                        End If
                        Lst_DataList.Add(RET_L_st)
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Text.CheckState = CheckState.Checked Then
                            If Chk_mixtext.CheckState = CheckState.Checked Then
                                ' The last argument tells the shared mixed-text routine whether
                                ' the entity is Text ("T") or MText ("M").
                                Call Ext_XYZ_MIXTEXT_VBA(Obj, Seido, FSeido, F_Matrix_jaid, "T")
                            Else
                                Call Ext_XYZ_TEXT_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                            End If
                        End If
                    End If


                Case "AcDbMText"
                    If Opt_Ext_Text.Checked = True And Chk_Form_MText.CheckState = CheckState.Checked Then
                        Dim RET_L_st As String
                        RET_L_st = Obj.TextString
                        If Chk_mixtext.CheckState = CheckState.Checked Then
                            Lst_Mixtext.Add(RET_L_st)
                        Else
                            Lst_Mtext.Add(RET_L_st)
                        End If
                        Lst_DataList.Add(RET_L_st)
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Mtext.CheckState = CheckState.Checked Then
                            If Chk_mixtext.CheckState = CheckState.Checked Then
                                Call Ext_XYZ_MIXTEXT_VBA(Obj, Seido, FSeido, F_Matrix_jaid, "M")
                            Else
                                Call Ext_XYZ_MTEXT_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                            End If
                        End If
                    End If

                Case "AcDbBlockReference"
                    If Opt_Ext_Text.Checked = True Then
                        If Chk_Form_name.CheckState = CheckState.Checked Then
                            Dim blkName As String
                            Dim RET_L_st As String
                            ' The name is looked up in the Blocks collection, and the loop reads
                            ' the block definition, not the inserted reference. Every insert of
                            ' the same block therefore yields the same text.
                            blkName = Obj.Name
                            Dim acBlkTblRec As Object

                            acBlkTblRec = Bloc.item(blkName.ToString)

                            RET_L_st = ""

                            Dim RET_L_st_TEXT As String = ""
                            Dim RET_L_st_MTEXT As String = ""

                            For Each obj0 In acBlkTblRec

                                Select Case obj0.ObjectName
                                    Case "AcDbText"

                                        ' Each string goes into its per-type accumulator and also
                                        ' into the combined one, so both layouts can be filled
                                        ' from one pass.
                                        Call Add_Text(obj0.TextString, RET_L_st_TEXT)

                                        Call Add_Text(obj0.TextString, RET_L_st)
                                    Case "AcDbMText"
                                        Call Add_Text(obj0.TextString, RET_L_st_MTEXT)
                                        Call Add_Text(obj0.TextString, RET_L_st)
                                End Select

                            Next

                            ' Example: a block holding one Text A and one MText B. In mixed mode,
                            ' the combined string with both goes to Lst_BlockRef as one entry.
                            ' Otherwise, A goes to Lst_BlockRef_Text and B to Lst_BlockRef_MText.
                            ' In mixed mode with an empty combined string, the per-type checks run
                            ' but find both strings empty.
                            If Chk_mixtext.CheckState = CheckState.Checked And RET_L_st <> "" Then
                                Lst_BlockRef.Add(RET_L_st)
                            Else
                                If RET_L_st_TEXT <> "" Then
                                    Lst_BlockRef_Text.Add(RET_L_st_TEXT)
                                End If
                                If RET_L_st_MTEXT <> "" Then
                                    Lst_BlockRef_MText.Add(RET_L_st_MTEXT)
                                End If
                            End If

                            ' Lst_DataList receives the combined string in either mode, but only
                            ' when the block holds some text.
                            If RET_L_st <> "" Then
                                Lst_DataList.Add(RET_L_st)
                            End If

                        End If

                        ' Tested separately from the name checkbox, so one block reference can add
                        ' both its definition text and its attribute values.
                        If Chk_Form_atai.CheckState = CheckState.Checked Then
                            Dim BlockAttributes As Object
                            Dim RET_L_st As String

                            ' Only items whose ObjectName is AcDbAttribute are joined. A reference
                            ' without attributes adds nothing.
                            BlockAttributes = Obj.GetAttributes
                            RET_L_st = ""

                            For Each objAttRef In BlockAttributes
                                If objAttRef.ObjectName = "AcDbAttribute" Then
                                    Call Add_Text(objAttRef.TextString, RET_L_st)
                                End If
                            Next
                            If RET_L_st <> "" Then
                                Lst_Att.Add(RET_L_st)
                            End If

                            If RET_L_st <> "" Then
                                Lst_DataList.Add(RET_L_st)
                            End If

                        End If
                    Else
                        ' Block coordinates are only read when the text option is off.
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_Block.CheckState = CheckState.Checked Then
                            Call Ext_XYZ_INSERT_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                        End If
                    End If

                Case "AcDbCircle"
                    If Opt_Ext_length.Checked = True And Chk_leng_circle.CheckState = CheckState.Checked Then
                        '' ┌─────┐
                        '' │      図形長さ　　抽出　　　　　       │
                        '' └─────┘
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        ' Circumference and area both go to Lst_Circle. The If/Else order makes
                        ' length win when both checkboxes are set.
                        Aria_L = Math.Round(Obj.Circumference, Seido, MidpointRounding.AwayFromZero)
                        Aria_L_st = Format(Aria_L, FSeido)
                        Lst_Circle.Add(Aria_L_st)
                        Lst_DataList.Add(Aria_L_st)
                    Else
                        If Opt_Ext_XYZ.Checked = True And Chk_XYZ_circle.CheckState = CheckState.Checked Then
                            '' ┌─────┐
                            '' │      座標データ　　抽出　　　　　       │
                            '' └─────┘
                            Call Ext_XYZ_CIRCLE_VBA(Obj, Seido, FSeido, F_Matrix_jaid)
                        Else
                            If Opt_Ext_Aria.Checked = True And Fra_AREA_circle.CheckState = CheckState.Checked Then

                                '' ┌─────┐
                                '' │    図形面積　　抽出　　　　　　   │
                                '' └─────┘
                                Dim Aria_L As Double
                                Dim Aria_L_st As String

                                '面積の場合
                                Aria_L = Math.Round(Obj.Area, Seido, MidpointRounding.AwayFromZero)
                                Aria_L_st = Format(Aria_L, FSeido)
                                Lst_Circle.Add(Aria_L_st)
                                Lst_DataList.Add(Aria_L_st)
                            End If
                        End If
                    End If

                Case "AcDbArc"
                    If Opt_Ext_length.Checked = True And Chk_leng_arc.CheckState = CheckState.Checked Then
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        ' Arcs yield only a length; no coordinate or area branch exists for them.
                        Aria_L = Math.Round(Obj.ArcLength, Seido, MidpointRounding.AwayFromZero)
                        Aria_L_st = Format(Aria_L, FSeido)
                        Lst_Arc.Add(Aria_L_st)
                        Lst_DataList.Add(Aria_L_st)
                    End If

                Case "AcDbEllipse"

                    If Opt_Ext_length.Checked = True And Chk_leng_ELLIPSE.CheckState = CheckState.Checked Then
                        ''＜楕円長　　抽出＞
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        ' The length comes back through Aria_L. On failure, the loop is left with
                        ' cancel1 set, and the code after the loop still deletes the sets and
                        ' closes the mark without undoing anything.
                        If Get_Spline_Ellipse_Length(Obj, Aria_L) = True Then
                            Aria_L = Math.Round(Aria_L, Seido, MidpointRounding.AwayFromZero)
                            Aria_L_st = Format(Aria_L, FSeido)
                            Lst_Ellipse.Add(Aria_L_st)
                            Lst_DataList.Add(Aria_L_st)
                        Else
                            ' ｴﾗｰの場合
                            ErrNo = MsgBox("楕円長取得に失敗しました、データの取得を中断します。" + vbCr + "ご迷惑をおかけして申し訳ございません。エラー「100_2」", MsgBoxStyle.Question, "エラーが発生しました")
                            ' ErrNo keeps the MsgBox result; the run is cancelled whatever button
                            ' is pressed.
                            cancel1 = 1
                            Exit For
                        End If

                    Else
                        If Opt_Ext_Aria.Checked = True And Fra_AREA_ELLIPSE.CheckState = CheckState.Checked Then
                            Dim Aria_L As Double
                            Dim Aria_L_st As String

                            '面積の場合
                            Aria_L = Math.Round(Obj.Area, Seido, MidpointRounding.AwayFromZero)
                            Aria_L_st = Format(Aria_L, FSeido)
                            Lst_Ellipse.Add(Aria_L_st)
                            Lst_DataList.Add(Aria_L_st)
                        End If
                    End If

                Case "AcDbSpline"
                    ' As with 3D polylines, a checked Chk_PolyKL suppresses the spline length, and
                    ' splines have no other branch.
                    If Opt_Ext_length.Checked = True And Chk_leng_SPLINE.CheckState = CheckState.Checked And Chk_PolyKL.Checked = False Then
                        ''＜スプライン長　　抽出＞
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        If Get_Spline_Ellipse_Length(Obj, Aria_L) = True Then
                            Aria_L = Math.Round(Aria_L, Seido, MidpointRounding.AwayFromZero)
                            Aria_L_st = Format(Aria_L, FSeido)
                            Lst_Spline.Add(Aria_L_st)
                            Lst_DataList.Add(Aria_L_st)
                        Else
                            ' ｴﾗｰの場合
                            ErrNo = MsgBox("スプライン長取得に失敗しました、データの取得を中断します。" + vbCr + "ご迷惑をおかけして申し訳ございません。エラー「100_3」", MsgBoxStyle.Question, "エラーが発生しました")
                            cancel1 = 1
                            Exit For
                        End If

                    End If


                Case "AcDbRegion"
                    If Opt_Ext_length.Checked = True And Chk_leng_REGION.CheckState = CheckState.Checked And Chk_PolyKL.Checked = False Then
                        Dim Aria_L As Double
                        Dim Aria_L_st As String

                        ' For regions, the perimeter serves as the length. Area and centroid are
                        ' reached only when the length branch does not apply.
                        Aria_L = Math.Round(Obj.Perimeter, Seido, MidpointRounding.AwayFromZero)
                        Aria_L_st = Format(Aria_L, FSeido)
                        Lst_Region.Add(Aria_L_st)
                        Lst_DataList.Add(Aria_L_st)
                    Else
                        If Opt_Ext_Aria.Checked = True And Fra_AREA_REGION.CheckState = CheckState.Checked Then
                            Dim Aria_L As Double
                            Dim Aria_L_st As String

                            '面積の場合
                            Aria_L = Math.Round(Obj.Area, Seido, MidpointRounding.AwayFromZero)
                            Aria_L_st = Format(Aria_L, FSeido)
                            Lst_Region.Add(Aria_L_st)
                            Lst_DataList.Add(Aria_L_st)
                        Else
                            If Opt_Ext_Zu.Checked = True And Chk_Zusin_Region.CheckState = CheckState.Checked Then
                                ' Unlike the polyline case, the region centroid is taken on the
                                ' entity itself, with no copy, pause or scratch set. A failure
                                ' leaves the loop and does not go through the Catch.
                                If Get_Region_Centroid(Obj, Lst_Centroid, Seido, FSeido, F_Matrix_jaid) = False Then
                                    ' ｴﾗｰの場合
                                    ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCr + "ご迷惑をおかけして申し訳ございません。エラー「100_4」", MsgBoxStyle.Question, "エラーが発生しました")
                                    cancel1 = 1
                                    Exit For
                                End If
                            End If
                        End If
                    End If


                Case "AcDbTable"
                    If Opt_Ext_Text.Checked = True And Chk_Ext_hyou.CheckState = CheckState.Checked Then
                        ' All table output is left to Get_Table_Text; nothing is added to the
                        ' lists here.
                        Call Get_Table_Text(Obj)
                    End If

                Case "AcDbMLeader"
                    If Opt_Ext_Text.Checked = True And Chk_Form_MLeader.CheckState = CheckState.Checked Then
                        Dim RET_L_st As String
                        ' MLeader text ignores Chk_mixtext and always goes to Lst_Mleader.
                        RET_L_st = Obj.TextString
                        Lst_Mleader.Add(RET_L_st)
                        Lst_DataList.Add(RET_L_st)
                    End If

            End Select

        Next

        ' Reached also when a failure leaves the loop with cancel1 set. Deleted so the named set
        ' can be created again on the next run.
        ss.Delete()

        '' Zusinポリラインの場合
        If Opt_Ext_Zu.Checked = True And Chk_Zusin_Poly.Checked = True Then
            ' Guarded by the same condition that created the set. The set must be removed so the
            ' fixed name can be added again on the next run.
            ss2020.Delete()
        End If

        ' Closes the group opened before the loop. This runs after a normal finish and after every
        ' Exit For failure.
        GetAutoVBA.Adoc.EndUndoMark()

Catch ex As Exception
    Beep()
    ' Covers every exception in the Try. The text points to a drawing wait that was too short as
    ' one possible cause.
    ErrNo = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" + vbCrLf + "または、作図待ち中に次の動作が行われた可能性があります。作図待ち時間を変更して再度実行して下さい。" + vbCr + "ご迷惑をおかけして申し訳ございません。エラー「100_5」", MsgBoxStyle.Question, "エラーが発生しました")
    cancel1 = 1

    ' The mark is closed before the undo command is sent, so the command acts on the group opened
    ' at the start.
    GetAutoVBA.Adoc.EndUndoMark()
    Dim SK1 As String
    SK1 = "(command "

    ' Traced through the concatenation, SK1 becomes the AutoLISP string (command "undo" "1") with
    ' a trailing space, a one-step undo passed to AutoCAD's command line.
    SK1 = SK1 & """" & "undo" & """" & " "
    SK1 = SK1 & """" & "1" & """" & ") "
    GetAutoVBA.Adoc.SendCommand(SK1)

    ' The sets are deleted here as well, so their names are free for the next run. The Nothing
    ' checks skip any set that was never made.
    If Not ss Is Nothing Then
        ss.Delete()
    End If

    ' Zusinポリラインの場合
    If Opt_Ext_Zu.Checked = True And Chk_Zusin_Poly.Checked = True Then
        If Not ss2020 Is Nothing Then
            ss2020.Delete()
        End If
    End If

    ' Leaves with cancel1 = 1, the same signal as the other failure paths.
    Exit Sub

End Try
    End Sub


End Class
