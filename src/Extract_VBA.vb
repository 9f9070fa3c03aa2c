''' <summary>
''' Collects values from a drawing into Lst_DataList, whose tab-separated rows Col_TEXT_Cel or
''' Row_TEXT_Cel then write into the main form's grid from its current cell. The Ext_ENTI_,
''' Ext_BLOCK_ and Ext_DIM_ routines walk DXF code/value line pairs, which Obj_Listup must first
''' split into section lists. The Ext_XYZ_ and centroid routines read late-bound drawing objects.
''' The Ext_measu_, Ext_AREA_ and Ext_UCS_ routines cut numbers from the listing text in Txt_clip,
''' which Ext_List_cmd_VBA and Ext_LIST_Get fill and trim. change_text can strip formatting codes
''' first. Each routine clears its ErrN flag on entry and sets it from an error message box on
''' failure.
''' </summary>
Module Extract_VBA
    ''' <summary>
    ''' Obj_Listup fills these four lists with the raw lines of the DXF file, one section each. The
    ''' line naming the next section ends up as the last item of the list before it. So in a
    ''' well-formed file the block, entity and object lists each start on a group-code line, and the
    ''' scanners below treat even indexes as codes.
    ''' </summary>
    Public Lst_HEADER As New List(Of String)
    Public Lst_BLOCK As New List(Of String)
    Public Lst_ENTITIE As New List(Of String)
    Public Lst_OBJECT As New List(Of String)

    ''' <summary>
    ''' Shared output. Every extractor appends rows here, with tabs between grid cells. change_text
    ''' rewrites rows in place, and the two grid writers read them. Only Ext_List_cmd_VBA clears it
    ''' in this module, so extractions run one after another accumulate.
    ''' </summary>
    Public Lst_DataList As New List(Of String)
    ''' <summary>
    ''' Per-type copies of the rows that the coordinate, measurement and centroid routines also add
    ''' to Lst_DataList. The DXF scanners and the listing-text parsers add only to Lst_DataList.
    ''' </summary>
    Public Lst_Line As New List(Of String)
    Public Lst_LwPoly As New List(Of String)
    Public Lst_Poly3D As New List(Of String)
    Public Lst_Circle As New List(Of String)
    Public Lst_Arc As New List(Of String)
    Public Lst_Ellipse As New List(Of String)
    Public Lst_Spline As New List(Of String)
    Public Lst_Region As New List(Of String)

    Public Lst_Point As New List(Of String)
    Public Lst_Text As New List(Of String)
    Public Lst_Mtext As New List(Of String)
    Public Lst_Mixtext As New List(Of String)

    Public Lst_BlockRef As New List(Of String)
    Public Lst_BlockRef_Text As New List(Of String)
    Public Lst_BlockRef_MText As New List(Of String)
    Public Lst_Att As New List(Of String)

    Public Lst_Table As New List(Of String)
    Public Lst_Mleader As New List(Of String)

    ''' <summary>
    ''' Set to 0 when Ext_List_cmd_VBA starts and to 1 when it fails.
    ''' </summary>
    Public cancel1 As Integer
    ''' <summary>
    ''' Pause in milliseconds that Get_Polyline_Centroid waits after sending the region command and
    ''' again after deleting the region.
    ''' </summary>
    Public SleepMilliseconds As Integer
    Public DXFout_name As String
    ''' <summary>
    ''' Width in pixels given to the grid columns that Col_TEXT_Cel and Row_TEXT_Cel add; CInt
    ''' rounds it.
    ''' </summary>
    Public ColWid As Double = 25

    Public Ext_Σ As String

    ''' <summary>
    ''' Each routine resets its own flag to 0 on entry and, on failure, stores the message box
    ''' result there. The boxes have only an OK button, so a failed routine leaves a nonzero value.
    ''' Some flags are shared: Err3 by both entity text scanners, Err10 by both lightweight polyline
    ''' routines, Err11 by the 3D polyline and point routines, Err12 by the text and mixed text
    ''' routines, and Err16 by both dimension scanners.
    ''' </summary>
    Public Err1 As Integer  'エラー番号の初期化を行わない変数群
    Public Err2 As Integer
    Public Err3 As Integer
    Public Err4 As Integer
    Public Err5 As Integer
    Public Err6 As Integer
    Public Err7 As Integer
    Public Err8 As Integer
    Public Err8_1 As Integer
    Public Err9 As Integer
    Public Err10 As Integer
    Public Err11 As Integer
    Public Err12 As Integer
    Public Err13 As Integer
    Public Err14 As Integer
    Public Err15 As Integer
    Public Err16 As Integer
    Public Err17 As Integer
    Public Err18 As Integer
    Public Err19 As Integer
    Public Err20 As Integer
    Public Err21 As Integer
    Public Err22 As Integer
    Public Err23 As Integer
    Public Err24 As Integer
    Public Err25 As Integer
    Public Err26 As Integer
    Public Err27 As Integer
    Public Err28 As Integer
    Public Err29 As Integer
    Public Err30 As Integer
    Public Err31 As Integer
    Public Err32 As Integer
    Public Err33 As Integer
    Public Err34 As Integer
    Public Err35 As Integer
    Public Err36 As Integer
    Public Err37 As Integer
    Public Err38 As Integer
    Public Err39 As Integer
    Public Err40 As Integer
    Public Err41 As Integer
    Public Err42 As Integer
    Public Err43 As Integer
    ''' <summary>
    ''' Set to 1 by the centroid routines when an object yields an empty row; nothing in this module
    ''' resets it.
    ''' </summary>
    Public ZErr1 As Integer

    Public ErrNo As Integer

    Public FilterName As String

    Public Form_Ti_List As New List(Of String)

    ''' <summary>
    ''' Reads MK_Autofile.dxf through the Scripting.FileSystemObject COM object and splits its lines
    ''' into the four section lists. Each loop reads until its marker line and then jumps to the
    ''' next loop, so the file is read once from top to bottom. This must run before any DXF scanner
    ''' below, because those scan only these lists.
    ''' </summary>
    Sub Obj_Listup()
        Dim DXFin As Object
        Dim DXFin_DATA As String
        Dim DXFin_name As String

        Err2 = 0
        On Error GoTo CatchErr

        ' Only the four section lists are cleared; Lst_DataList keeps its earlier rows.
        Lst_HEADER.Clear()
        Lst_BLOCK.Clear()
        Lst_ENTITIE.Clear()
        Lst_OBJECT.Clear()

        ' The path is built from the folder of the running assembly, so the DXF file must sit
        ' beside the program.
        DXFin_name = IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly().Location) & "\" & "MK_Autofile.dxf"
        DXFin = CreateObject("Scripting.FileSystemObject")
        DXFin = DXFin.openTextFile(DXFin_name)
        Do Until DXFin.AtEndOfStream
            DXFin_DATA = DXFin.readLine
            Lst_HEADER.Add(DXFin_DATA)
            ' The header ends at the line that is exactly BLOCKS, apart from trailing spaces. Left
            ' takes six characters, and Trim then rejects any longer line that shares the prefix.
            ' That marker line is kept in Lst_HEADER.
            If Left(DXFin_DATA, 6) = "BLOCKS" Then
                If Trim(DXFin_DATA) = "BLOCKS" Then GoTo SK
            End If
        Loop
SK:
        Do Until DXFin.AtEndOfStream
            DXFin_DATA = DXFin.readLine
            Lst_BLOCK.Add(DXFin_DATA)
            ' Unlike the BLOCKS test, this is a prefix test, so any line beginning with ENTITIES
            ' ends the block section; the marker line stays in Lst_BLOCK.
            If Left(DXFin_DATA, 8) = "ENTITIES" Then GoTo SK2
        Loop
SK2:

        Do Until DXFin.AtEndOfStream
            DXFin_DATA = DXFin.readLine
            Lst_ENTITIE.Add(DXFin_DATA)
            ' The same prefix rule applies to OBJECTS here and to EOF below. If a marker is
            ' missing, that loop reads to the end of the file and the later lists stay empty.
            If Left(DXFin_DATA, 7) = "OBJECTS" Then GoTo SK3
        Loop
SK3:

        Do Until DXFin.AtEndOfStream
            DXFin_DATA = DXFin.readLine
            Lst_OBJECT.Add(DXFin_DATA)
            If Left(DXFin_DATA, 3) = "EOF" Then GoTo SK4
        Loop
SK4:

        DXFin.Close()
        DXFin = Nothing
        Exit Sub
' A missing file or a failed read ends here. The lists keep whatever was read so far, and Err2
' becomes nonzero.
CatchErr:
        Beep()
        Err2 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「2」", MsgBoxStyle.Question, "エラーが発生しました")

    End Sub

    Sub Ext_ENTI_Text()
        Dim i As Long, j As Long, k As Long
        Dim NewText As String

        Err3 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            ' Only even indexes are tested as code lines, which matches the code/value alternation
            ' of the section.
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "TEXT" Then
                    k = i
                    For j = 0 To 15 Step +1
                        If Trim(Lst_ENTITIE(k + (j * 2))) = "1" Then
                            NewText = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Lst_DataList.Add(NewText)
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err3 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「3」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Same scan as Ext_ENTI_Text, but for MTEXT markers and over 19 pairs (j 0 to 18), so a marker
    ''' at index 40 is checked up to index 76.
    ''' </summary>
    Sub Ext_ENTI_MText()
        Dim i As Long, j As Long, k As Long
        Dim NewText As String

        Err4 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "MTEXT" Then
                    k = i
                    For j = 0 To 18 Step +1
                        If Trim(Lst_ENTITIE(k + (j * 2))) = "1" Then
                            NewText = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Lst_DataList.Add(NewText)
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err4 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「4」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Handles TEXT and MTEXT in one pass, in drawing order, with the 19-pair window. It stops at
    ''' the first later 0 code, which starts the next entity. The j &lt;&gt; 0 test keeps the
    ''' marker's own 0 code from ending the scan at once.
    ''' </summary>
    Sub Ext_ENTI_MIXText()
        Dim i As Long, j As Long, k As Long
        Dim NewText As String

        Err3 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And (Trim(Lst_ENTITIE(i + 1)) = "TEXT" Or
                    Trim(Lst_ENTITIE(i + 1)) = "MTEXT") Then
                    k = i
                    For j = 0 To 18 Step +1
                        If Trim(Lst_ENTITIE(k + (j * 2))) = "1" Then
                            NewText = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Lst_DataList.Add(NewText)
                        ElseIf (Trim(Lst_ENTITIE(k + (j * 2))) = "0" And j <> 0) Then
                            Exit For
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err3 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「3」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Runs the TEXT scan of Ext_ENTI_Text over the block section, so text inside block definitions
    ''' is added too.
    ''' </summary>
    Sub Ext_BLOCK_Text()
        Dim i As Long, j As Long, k As Long
        Dim NewText As String

        Err5 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_BLOCK.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_BLOCK(i)) = "0" And Trim(Lst_BLOCK(i + 1)) = "TEXT" Then
                    k = i
                    For j = 0 To 15 Step +1
                        If Trim(Lst_BLOCK(k + (j * 2))) = "1" Then
                            NewText = Trim(Lst_BLOCK(k + (j * 2) + 1))
                            Lst_DataList.Add(NewText)
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err5 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「5」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Runs the MTEXT scan of Ext_ENTI_MText over the block section.
    ''' </summary>
    Sub Ext_BLOCK_MText()
        Dim i As Long, j As Long, k As Long
        Dim NewText As String

        Err6 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_BLOCK.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_BLOCK(i)) = "0" And Trim(Lst_BLOCK(i + 1)) = "MTEXT" Then
                    k = i
                    For j = 0 To 18 Step +1
                        If Trim(Lst_BLOCK(k + (j * 2))) = "1" Then
                            NewText = Trim(Lst_BLOCK(k + (j * 2) + 1))
                            Lst_DataList.Add(NewText)
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err6 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「6」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Builds one row per INSERT that has attributes. From the pair after the INSERT marker it
    ''' steps pair by pair until SEQEND, the next INSERT or the end of the list. Each ATTRIB found
    ''' contributes the last code-1 value in its 19-pair window, followed by a tab. Example:
    ''' attributes with values A and B give the row "A&lt;tab&gt;B&lt;tab&gt;", which the grid
    ''' writers split into A, B and an empty trailing cell.
    ''' </summary>
    Sub Ext_ENTI_ATTRIB()
        Dim i As Long, j As Long, k As Long, l As Long
        Dim Text_ As String = ""
        Dim Text3 As String
        Dim flg2 As Integer = 0
        Err7 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "INSERT" Then
                    Text3 = ""
                    ' Starting two lines after the marker keeps j on code lines.
                    j = i + 2
                    flg2 = 0
                    Do
                        If Trim(Lst_ENTITIE(j)) = "0" And Trim(Lst_ENTITIE(j + 1)) = "SEQEND" Then
                            Exit Do
                        ElseIf Trim(Lst_ENTITIE(j)) = "0" And Trim(Lst_ENTITIE(j + 1)) = "INSERT" Then
                            Exit Do
                        End If
                        If Trim(Lst_ENTITIE(j)) = "0" And Trim(Lst_ENTITIE(j + 1)) = "ATTRIB" Then
                            k = j
                            For l = 0 To 18 Step +1
                                If Trim(Lst_ENTITIE(k + (l * 2))) = "1" Then
                                    Text_ = Trim(Lst_ENTITIE(k + (l * 2) + 1)) & vbTab
                                End If
                            Next
                            Text3 = Text3 + Text_
                            flg2 = 1
                        End If
                        ' j + 1 must stay inside the list, because every test reads the value line
                        ' after j.
                        j = j + 2
                        If j + 1 > Lst_ENTITIE.Count - 1 Then
                            Exit Do
                        End If
                    Loop
                    ' flg2 records whether any ATTRIB was met, so an INSERT without attributes
                    ' adds no row.
                    If flg2 = 1 Then
                        Lst_DataList.Add(Text3)
                    End If
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err7 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「7」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Turns each ACAD_TABLE entity into grid rows. It first finds the column count, then collects
    ''' the code-1 cell values in order. Each time ColCount values have been gathered, it emits one
    ''' tab-joined row. The cell scan ends at the next 0 code.
    ''' </summary>
    Sub Ext_ENTI_TABLE()
        Dim i As Long, j As Long, k As Long, l As Long, m As Long, ColCount As Long
        Dim Tmp As String
        Dim Text_ As String
        Err8 = 0
        On Error GoTo CatchErr

        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "ACAD_TABLE" Then
                    Tmp = ""
                    Text_ = ""
                    k = 0
                    l = i
                    ' m bounds both scans at half the lines left from the marker, rounded away
                    ' from zero; for example, with 101 lines left m is 51.
                    m = CLng(Math.Round((Lst_ENTITIE.Count - l) / 2, 0, MidpointRounding.AwayFromZero))
                    For j = 1 To m
                        ' The first 91 pair holds the row count; the pair after it (92) holds
                        ' the column count.
                        If Trim(Lst_ENTITIE(l + (j * 2))) = "91" Then
                            ' Line l + 2j + 3 is the value of the pair after the 91 pair. The
                            ' string converts implicitly to Long, so a non-numeric value raises
                            ' and error 8 is shown.
                            ColCount = Trim(Lst_ENTITIE(l + (j * 2) + 3))
                            Exit For

                        End If
                    Next
                    For j = 1 To m
                        If Trim(Lst_ENTITIE(l + (j * 2))) = "1" Then
                            k = k + 1
                            Text_ = Trim(Lst_ENTITIE(l + (j * 2) + 1)) & vbTab
                            Tmp = Tmp & Text_
                            ' Cells are grouped ColCount per output line. With ColCount 3, six
                            ' cell values give two lines of three. A ColCount of 0 makes the Mod
                            ' raise, and error 8 is shown.
                            If k Mod ColCount = 0 Then
                                Lst_DataList.Add(Tmp)
                                Tmp = ""
                            End If
                        ElseIf Trim(Lst_ENTITIE(l + (j * 2))) = "0" Then
                            Exit For
                        End If
                    Next
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err8 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「8」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds one row per MULTILEADER: the value of the first group-code-304 pair after the marker.
    ''' If a 0 code comes first, the next entity has begun, and GoTo FIN moves to the next marker
    ''' without adding anything.
    ''' </summary>
    Sub Ext_ENTI_MLeader()
        Dim i As Long, j As Long, k As Long
        Dim Text As String

        Err8_1 = 0
        On Error GoTo CatchErr

        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "MULTILEADER" Then
                    k = i
                    Text = ""
                    ' The bound is half the lines left from the marker, rounded away from zero;
                    ' the 304 test or the 0 test normally ends the loop first.
                    For j = 1 To CLng(Math.Round((Lst_ENTITIE.Count - k) / 2, 0, MidpointRounding.AwayFromZero))
                        Select Case Trim(Lst_ENTITIE(k + (j * 2)))
                            Case "304"
                                Text = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                                Lst_DataList.Add(Text)
                                Exit For
                            Case "0"
                                GoTo FIN
                        End Select
                    Next
                End If
            End If
FIN:
        Next i

        Exit Sub
CatchErr:
        Beep()
        Err8_1 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「8.1」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Formats one line object's start and end points as one row and adds it to Lst_Line and
    ''' Lst_DataList. Seido is the number of decimals for rounding, and FSeido is the Format pattern
    ''' applied afterwards. UcsBool sends each point through ChgUCS first. Example: with Seido 2, a
    ''' start X of 1.125 rounds away from zero to 1.13, and a pattern of "0.000" would print 1.130.
    ''' </summary>
    Sub Ext_XYZ_Line_VBA(ByVal LineObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim out_StP_X As Double, out_StP_Y As Double, out_StP_Z As Double
        Dim out_EndP_X As Double, out_EndP_Y As Double, out_EndP_Z As Double
        Dim out_StP_X2 As String, out_StP_Y2 As String, out_StP_Z2 As String
        Dim out_EndP_X2 As String, out_EndP_Y2 As String, out_EndP_Z2 As String
        Dim StPt(2) As Double
        Dim EndPt(2) As Double
        Dim ZukeiText As String
        Dim Del As String

        Try
            ' The coordinate separator: a tab puts X, Y and Z in separate grid cells, while a
            ' comma keeps a whole point in one cell. In this routine the two points are joined by
            ' a tab either way.
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err9 = 0

            ' StartPoint and EndPoint are read as three-element arrays of X, Y and Z.
            StPt = LineObj.StartPoint
            If UcsBool = True Then
                StPt = ChgUCS(StPt)
            End If

            out_StP_X = Math.Round(StPt(0), Seido, MidpointRounding.AwayFromZero)
            out_StP_Y = Math.Round(StPt(1), Seido, MidpointRounding.AwayFromZero)
            out_StP_Z = Math.Round(StPt(2), Seido, MidpointRounding.AwayFromZero)

            out_StP_X2 = Format(out_StP_X, FSeido)
            out_StP_Y2 = Format(out_StP_Y, FSeido)
            out_StP_Z2 = Format(out_StP_Z, FSeido)

            EndPt = LineObj.EndPoint
            If UcsBool = True Then
                EndPt = ChgUCS(EndPt)
            End If

            out_EndP_X = Math.Round(EndPt(0), Seido, MidpointRounding.AwayFromZero)
            out_EndP_Y = Math.Round(EndPt(1), Seido, MidpointRounding.AwayFromZero)
            out_EndP_Z = Math.Round(EndPt(2), Seido, MidpointRounding.AwayFromZero)

            out_EndP_X2 = Format(out_EndP_X, FSeido)
            out_EndP_Y2 = Format(out_EndP_Y, FSeido)
            out_EndP_Z2 = Format(out_EndP_Z, FSeido)

            ZukeiText = out_StP_X2 & Del & out_StP_Y2 & Del & out_StP_Z2 & vbTab & out_EndP_X2 & Del & out_EndP_Y2 & Del & out_EndP_Z2
            Lst_Line.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err9 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「9」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Formats the vertices of a lightweight polyline. Coordinates is a flat X,Y list, so a
    ''' polyline with four vertices has eight values, UBound 7, and PtMax (7 - 1) / 2 = 3. Each
    ''' vertex takes the polyline's Elevation as Z. When VertBool is True, one row is added per
    ''' vertex; when False, one row is added per polyline with the vertices joined by tabs.
    ''' </summary>
    Sub Ext_XYZ_Poly_VBA(ByVal PolyObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object, ByVal WcsMatrix As Object, ByVal VertBool As Object)
        Dim VertPt(1) As Double
        Dim VertPt3(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim I As Long
        Dim ZukeiText As String
        Dim ZukeiSum As String
        Dim Del As String


        Dim UcsMatrix(,) As Double

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Dim PtMax As Long = CLng((UBound(PolyObj.Coordinates) - 1) / 2)
            Dim WcsFlg As Boolean

            ' The polyline's OCS matrix comes from its Normal. When EqMatrix_4to4 finds it
            ' different from WcsMatrix, the polyline lies off the WCS plane and its vertices need
            ' conversion.
            UcsMatrix = MyGetOcsMatrix(PolyObj.Normal)

            WcsFlg = False

            If EqMatrix_4to4(WcsMatrix, UcsMatrix) = False Then
                WcsFlg = True
            End If

            Err10 = 0

            ZukeiSum = ""
            For I = 0 To PtMax Step +1
                VertPt = PolyObj.Coordinate(I)
                VertPt3(0) = VertPt(0)
                VertPt3(1) = VertPt(1)
                VertPt3(2) = PolyObj.Elevation
                ' UcsBool takes precedence, and points then go straight from OCS to UCS. Otherwise
                ' points are converted to WCS only when the planes differ, and a polyline already
                ' in the WCS plane keeps its raw values.
                If UcsBool = True Then
                    VertPt3 = ChgUCS_from_Ocs(VertPt3, PolyObj.Normal)
                ElseIf WcsFlg = True Then
                    VertPt3 = ChgWCS_from_Ocs(VertPt3, PolyObj.Normal)
                End If
                out_Pt_X = Math.Round(VertPt3(0), Seido, MidpointRounding.AwayFromZero)
                out_Pt_Y = Math.Round(VertPt3(1), Seido, MidpointRounding.AwayFromZero)
                out_Pt_Z = Math.Round(VertPt3(2), Seido, MidpointRounding.AwayFromZero)

                out_Pt_X2 = Format(out_Pt_X, FSeido)
                out_Pt_Y2 = Format(out_Pt_Y, FSeido)
                out_Pt_Z2 = Format(out_Pt_Z, FSeido)

                ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
                If VertBool = True Then
                    Lst_LwPoly.Add(ZukeiText)
                    Lst_DataList.Add(ZukeiText)
                End If
                ' ZukeiSum is built whatever VertBool is, but it is only used when VertBool is
                ' False.
                If I = 0 Then
                    ZukeiSum = ZukeiText
                Else
                    ZukeiSum = ZukeiSum & vbTab & ZukeiText
                End If
            Next I
            If VertBool = False Then
                Lst_LwPoly.Add(ZukeiSum)
                Lst_DataList.Add(ZukeiSum)
            End If
        Catch ex As Exception
            Beep()
            Err10 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「10」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Formats the vertices of a 3D polyline, whose Coordinates hold X, Y and Z for each vertex in
    ''' one flat array. The loop steps by 3, so two vertices (UBound 5) are read at I = 0 and I = 3.
    ''' VertBool chooses one row per vertex or one tab-joined row per polyline, as in
    ''' Ext_XYZ_Poly_VBA. Only the UCS conversion applies; there is no OCS step.
    ''' </summary>
    Sub Ext_XYZ_3DPoly_VBA(ByVal Poly3DObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object, ByVal VertBool As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim I As Long
        Dim ZukeiText As String
        Dim ZukeiSum As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err11 = 0

            Dim PolyPts() As Double
            PolyPts = Poly3DObj.Coordinates
            ZukeiSum = ""
            For I = 0 To UBound(PolyPts) Step +3
                VertPt(0) = PolyPts(I)
                VertPt(1) = PolyPts(I + 1)
                VertPt(2) = PolyPts(I + 2)
                If UcsBool = True Then
                    VertPt = ChgUCS(VertPt)
                End If
                out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
                out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
                out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

                out_Pt_X2 = Format(out_Pt_X, FSeido)
                out_Pt_Y2 = Format(out_Pt_Y, FSeido)
                out_Pt_Z2 = Format(out_Pt_Z, FSeido)

                ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
                If VertBool = True Then
                    Lst_Poly3D.Add(ZukeiText)
                    Lst_DataList.Add(ZukeiText)
                End If
                If I = 0 Then
                    ZukeiSum = ZukeiText
                Else
                    ZukeiSum = ZukeiSum & vbTab & ZukeiText
                End If
            Next I
            If VertBool = False Then
                Lst_Poly3D.Add(ZukeiSum)
                Lst_DataList.Add(ZukeiSum)
            End If
        Catch ex As Exception
            Beep()
            Err11 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「11」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a point object's Coordinates as one row, converted through ChgUCS when UcsBool is True.
    ''' </summary>
    Sub Ext_XYZ_POINT_VBA(ByVal DBPtObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err11 = 0

            VertPt = DBPtObj.Coordinates
            If UcsBool = True Then
                VertPt = ChgUCS(VertPt)
            End If
            out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

            out_Pt_X2 = Format(out_Pt_X, FSeido)
            out_Pt_Y2 = Format(out_Pt_Y, FSeido)
            out_Pt_Z2 = Format(out_Pt_Z, FSeido)

            ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
            Lst_Point.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err11 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「11」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the position of a single-line text as one row. Get_Text_AttachPoint picks the point:
    ''' the insertion point for alignment value 0, otherwise the alignment point.
    ''' </summary>
    Sub Ext_XYZ_TEXT_VBA(ByVal TxtObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err12 = 0
            VertPt = Get_Text_AttachPoint(TxtObj)
            If UcsBool = True Then
                VertPt = ChgUCS(VertPt)
            End If
            out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

            out_Pt_X2 = Format(out_Pt_X, FSeido)
            out_Pt_Y2 = Format(out_Pt_Y, FSeido)
            out_Pt_Z2 = Format(out_Pt_Z, FSeido)

            ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
            Lst_Text.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err12 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「12」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a multiline text's InsertionPoint as one row.
    ''' </summary>
    Sub Ext_XYZ_MTEXT_VBA(ByVal MTxtObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err13 = 0
            VertPt = MTxtObj.InsertionPoint
            If UcsBool = True Then
                VertPt = ChgUCS(VertPt)
            End If
            out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

            out_Pt_X2 = Format(out_Pt_X, FSeido)
            out_Pt_Y2 = Format(out_Pt_Y, FSeido)
            out_Pt_Z2 = Format(out_Pt_Z, FSeido)

            ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
            Lst_Mtext.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err13 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「13」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Handles a mixed run of single-line and multiline texts. A TextOrMText value of "T" uses the
    ''' Get_Text_AttachPoint rule; any other value reads InsertionPoint. Both kinds go to
    ''' Lst_Mixtext, so they share one list in call order.
    ''' </summary>
    Sub Ext_XYZ_MIXTEXT_VBA(ByVal MixTxtObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object, ByVal TextOrMText As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err12 = 0
            If TextOrMText = "T" Then
                VertPt = Get_Text_AttachPoint(MixTxtObj)
            Else
                VertPt = MixTxtObj.InsertionPoint
            End If
            If UcsBool = True Then
                VertPt = ChgUCS(VertPt)
            End If
            out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

            out_Pt_X2 = Format(out_Pt_X, FSeido)
            out_Pt_Y2 = Format(out_Pt_Y, FSeido)
            out_Pt_Z2 = Format(out_Pt_Z, FSeido)

            ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
            Lst_Mixtext.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err12 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「12」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Adds a block reference's InsertionPoint as one row.
    ''' </summary>
    Sub Ext_XYZ_INSERT_VBA(ByVal BlockRefObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim VertPt(2) As Double
        Dim out_Pt_X As Double, out_Pt_Y As Double, out_Pt_Z As Double
        Dim out_Pt_X2 As String, out_Pt_Y2 As String, out_Pt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err14 = 0
            VertPt = BlockRefObj.InsertionPoint
            If UcsBool = True Then
                VertPt = ChgUCS(VertPt)
            End If
            out_Pt_X = Math.Round(VertPt(0), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Y = Math.Round(VertPt(1), Seido, MidpointRounding.AwayFromZero)
            out_Pt_Z = Math.Round(VertPt(2), Seido, MidpointRounding.AwayFromZero)

            out_Pt_X2 = Format(out_Pt_X, FSeido)
            out_Pt_Y2 = Format(out_Pt_Y, FSeido)
            out_Pt_Z2 = Format(out_Pt_Z, FSeido)

            ZukeiText = out_Pt_X2 & Del & out_Pt_Y2 & Del & out_Pt_Z2
            Lst_BlockRef.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err14 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「14」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub


    ''' <summary>
    ''' Adds a circle's Center as one row; the radius is not written here.
    ''' </summary>
    Sub Ext_XYZ_CIRCLE_VBA(ByVal CircleObj As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object)
        Dim CenterPt(2) As Double
        Dim out_CenterPt_X As Double, out_CenterPt_Y As Double, out_CenterPt_Z As Double
        Dim out_CenterPt_X2 As String, out_CenterPt_Y2 As String, out_CenterPt_Z2 As String
        Dim ZukeiText As String
        Dim Del As String

        Try
            If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
                Del = vbTab
            Else
                Del = ","
            End If

            Err15 = 0

            CenterPt = CircleObj.Center
            If UcsBool = True Then
                CenterPt = ChgUCS(CenterPt)
            End If
            out_CenterPt_X = Math.Round(CenterPt(0), Seido, MidpointRounding.AwayFromZero)
            out_CenterPt_Y = Math.Round(CenterPt(1), Seido, MidpointRounding.AwayFromZero)
            out_CenterPt_Z = Math.Round(CenterPt(2), Seido, MidpointRounding.AwayFromZero)

            out_CenterPt_X2 = Format(out_CenterPt_X, FSeido)
            out_CenterPt_Y2 = Format(out_CenterPt_Y, FSeido)
            out_CenterPt_Z2 = Format(out_CenterPt_Z, FSeido)

            ZukeiText = out_CenterPt_X2 & Del & out_CenterPt_Y2 & Del & out_CenterPt_Z2
            Lst_Circle.Add(ZukeiText)
            Lst_DataList.Add(ZukeiText)
        Catch ex As Exception
            Beep()
            Err15 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「15」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Adds one row per DIMENSION with two cells: the group-code-42 value, which is the measurement
    ''' in DXF, and the group-code-1 value, which is the text override. The scan covers up to 20
    ''' pairs after the marker and stops at the next 0 code; a missing code leaves an empty cell.
    ''' Example: a dimension with 42 = 25.0 and no 1 code gives "25.0&lt;tab&gt;".
    ''' </summary>
    Sub Ext_DIM_Text()
        Dim i As Long, j As Long, k As Long
        Dim DimeTxt(1) As String

        Err16 = 0
        On Error GoTo CatchErr
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "DIMENSION" Then
                    k = i
                    ' Both cells are reset for each dimension, so no value carries over from the
                    ' previous one.
                    DimeTxt(0) = ""
                    DimeTxt(1) = ""
                    For j = 1 To 20 Step +1
                        Select Case Trim(Lst_ENTITIE(k + (j * 2)))
                            Case "42"
                                DimeTxt(0) = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Case "1"
                                DimeTxt(1) = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Case "0"
                                Exit For
                            Case Else
                        End Select
                    Next
                    Lst_DataList.Add(Join(DimeTxt, vbTab))
                End If
            End If
        Next i
        Exit Sub
CatchErr:
        Beep()
        Err16 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「16」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Recovers the text a dimension shows from the block that draws it. The first pass collects
    ''' each DIMENSION's group-code-2 value, the block name, or an empty string when none is found.
    ''' The second pass looks up each name in the block section. It gathers the code-1 values of the
    ''' MTEXT entities in that block, tab-joined, until ENDBLK or ENDSEC, and that string becomes
    ''' one row.
    ''' </summary>
    Sub Ext_DIM_DisplayText()
        Dim i As Long, j As Long, k As Long, l As Long, m As Long, n As Long
        Dim NewText As String, targetno As String
        Dim SL As New List(Of String)
        Dim flg As Boolean
        Dim flg2 As Integer = 0

        Err16 = 0
        On Error GoTo CatchErr

        SL.Clear()
        For i = 0 To Lst_ENTITIE.Count - 1 Step +1
            If i Mod 2 <> 1 Then
                If Trim(Lst_ENTITIE(i)) = "0" And Trim(Lst_ENTITIE(i + 1)) = "DIMENSION" Then
                    k = i
                    NewText = ""
                    For j = 1 To 20 Step +1
                        Select Case Trim(Lst_ENTITIE(k + (j * 2)))
                            Case "2"
                                NewText = Trim(Lst_ENTITIE(k + (j * 2) + 1))
                            Case "0"
                                Exit For
                        End Select
                    Next
                    SL.Add(NewText)
                End If
            End If
        Next i

        targetno = ""
        For j = 0 To SL.Count - 1 Step +1    '全要素分ループ
            targetno = SL(j)
            flg = False
            ' flg is reset for each name and turns True at the first BLOCK entity, so only 2 pairs
            ' from the first block definition onward are compared with the name.
            For i = 0 To Lst_BLOCK.Count - 1 Step +1
                If i Mod 2 <> 1 Then
                    If flg = False Then
                        If Trim(Lst_BLOCK(i)) = "0" And Trim(Lst_BLOCK(i + 1)) = "BLOCK" Then
                            flg = True
                        End If
                    End If
                    If (Trim(Lst_BLOCK(i)) = "2" And Trim(Lst_BLOCK(i + 1)) = targetno) And flg = True Then
                        k = i
                        ' Mx bounds the scan at half the lines left after the name, rounded away
                        ' from zero; ENDBLK normally ends it first.
                        Dim Mx As Long = CLng(Math.Round((Lst_BLOCK.Count - k) / 2, 0, MidpointRounding.AwayFromZero))
                        NewText = ""
                        flg2 = 0
                        For l = 1 To Mx Step +1
                            ' ENDBLK closes this block and ENDSEC closes the section. Either one
                            ' adds the gathered text, even an empty string, and GoTo 123 moves on
                            ' to the next name.
                            If Trim(Lst_BLOCK(k + (l * 2))) = "0" And Trim(Lst_BLOCK(k + (l * 2) + 1)) = "ENDSEC" Then
                                Lst_DataList.Add(NewText)
                                GoTo 123
                            ElseIf (Trim(Lst_BLOCK(k + (l * 2))) = "0" And Trim(Lst_BLOCK(k + (l * 2) + 1)) = "ENDBLK") Then
                                Lst_DataList.Add(NewText)
                                GoTo 123
                            ElseIf Trim(Lst_BLOCK(k + (l * 2))) = "0" And Trim(Lst_BLOCK(k + (l * 2) + 1)) = "MTEXT" Then
                                m = k + (l * 2)
                                ' Each MTEXT gets the 19-pair window used elsewhere. flg2 counts
                                ' the values found, so only the first one has no leading tab.
                                ' Example: MTEXT values 10 and 20 give "10<tab>20".
                                For n = 0 To 18 Step +1
                                    If Trim(Lst_BLOCK(m + (n * 2))) = "1" Then
                                        If flg2 = 0 Then
                                            NewText = Trim(Lst_BLOCK(m + (n * 2) + 1))
                                        Else
                                            NewText = NewText & vbTab & Trim(Lst_BLOCK(m + (n * 2) + 1))
                                        End If
                                        flg2 = flg2 + 1
                                    End If
                                Next
                            End If
                        Next
                        ' If the pair loop runs out without a closing marker, no row is added for
                        ' this name. A name that never matches adds none either, so rows exist
                        ' only for the dimensions that were found.
                        GoTo 123
                    End If
                End If
            Next
123:
        Next j
        Exit Sub
CatchErr:
        Beep()
        Err16 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「16-1」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Prepares a fresh listing. It reads the precision combo box, clears Txt_clip and
    ''' Lst_DataList, calls GetTextHist_VBA and copies TextHist into Txt_clip. A non-numeric
    ''' precision makes CInt raise before anything is cleared; the catch then sets Err17 and cancel1
    ''' = 1.
    ''' </summary>
    Sub Ext_List_cmd_VBA()
        Dim Seido As Integer
        Try
            Seido = CInt(Form_main.Cbo_Ext_seido.Text)
            Err17 = 0
            cancel1 = 0

            Form_main.Txt_clip.Text = ""
            Lst_DataList.Clear()
            GetTextHist_VBA()
            Form_main.Txt_clip.Text = TextHist

        Catch ex As Exception
            Beep()
            Err17 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「17」", MsgBoxStyle.Question, "エラーが発生しました")
            cancel1 = 1
        End Try
    End Sub

    ''' <summary>
    ''' Cuts Txt_clip down to the last listing: first to the text from the last LUPREC onward, then
    ''' to the text from the last LIST inside that. LastIndexOf is zero-based and Mid is one-based,
    ''' hence the + 1. With LUPREC at index 3, Mid starts at character 4, its L. Without LUPREC the
    ''' box is left unchanged, and a message asks for a smaller selection. That message mentions
    ''' polylines when either polyline length box is checked.
    ''' </summary>
    Sub Ext_LIST_Get()
        Dim HistTxt4 As String
        Dim LastNo As Long

        Err18 = 0
        On Error GoTo CatchErr

        HistTxt4 = Form_main.Txt_clip.Text
        LastNo = HistTxt4.LastIndexOf("LUPREC")
        If LastNo < 0 Then
            If Form_main.Chk_leng_Poly.CheckState = CheckState.Checked Or Form_main.Chk_leng_3Dpoly.CheckState = CheckState.Checked Then
                Beep()
                MsgBox("選択したオブジェクトが多すぎるか頂点数の多いポリラインです。選択数を少なくしてください", MsgBoxStyle.Question, "選択数制限")
            Else
                Beep()
                MsgBox("選択したオブジェクトが多すぎます。選択数を少なくしてください", MsgBoxStyle.Question, "選択数制限")
            End If
            Exit Sub
        End If
        HistTxt4 = Mid(HistTxt4, LastNo + 1)
        LastNo = HistTxt4.LastIndexOf("LIST")
        ' If LIST is absent after LUPREC, Txt_clip is not written at all, so it keeps the text it
        ' had before the first cut.
        If LastNo >= 0 Then
            HistTxt4 = Mid(HistTxt4, LastNo + 1)
            Form_main.Txt_clip.Text = HistTxt4
        End If

        Exit Sub
CatchErr:
        Beep()
        Err18 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「18」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    Sub Ext_measu_Line()
    End Sub

    '///////////////////////////////////////////////////////////////////////////
    Sub Ext_measu_Poly()  '長さを付加
        ' Takes each LWPOLYLINE's length from the listing text. 円周 is first renamed 長さ, so closed
        ' and open polylines share one label, and the value is the text between 長さ and the next 点.
        ' A listing without that label raises inside SpLengText and is reported here as error 20.
        Err20 = 0
        On Error GoTo CatchErr
        SpLengText("LWPOLYLINE", "長さ", "点", 1, "円周", "長さ")

        Exit Sub
CatchErr:
        Beep()
        Err20 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「20」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds one row per lightweight polyline with the length of each segment, tab-joined. Straight
    ''' segments use line_dist on X and Y. A segment with a nonzero bulge b is an arc with included
    ''' angle 4·atan(|b|) and radius from Arc_CV_R, so its length is radius × angle. Example: bulge
    ''' 1 over a chord of 10 gives angle π, radius 5 and length about 15.708.
    ''' </summary>
    Sub Ext_measu_Poly_Kukan_VBA(ByVal PolyObj As Object, ByVal Seido As Object, ByVal FSeido As Object)
        Dim VertPt1(1) As Double
        Dim Len1 As Double
        Dim VertPt2(2) As Double
        Dim VertPt3(2) As Double
        Dim I As Long
        Dim RegBulge As Double
        Dim TheAngle As Double
        Dim SegLen As Double
        Dim OtherLen As Double
        Dim TxtZ2 As String
        Dim SumText As String
        Dim bclose As Boolean
        Dim VertPtE(1) As Double

        Try
            Dim PtMax As Long = CLng((UBound(PolyObj.Coordinates) - 1) / 2)
            VertPt1 = PolyObj.Coordinate(0)

            ' bclose is True only for a closed polyline where NEqual returns False for the X pair
            ' or the Y pair of its first and last vertices. Only then is a closing segment from
            ' the last vertex back to the first measured.
            VertPtE = PolyObj.Coordinate(PtMax)
            If PolyObj.Closed = True Then
                If NEqual(VertPt1(0), VertPtE(0)) = False Or NEqual(VertPt1(1), VertPtE(1)) = False Then
                    bclose = True
                Else
                    bclose = False
                End If
            Else
                bclose = False
            End If

            Err10 = 0

            SumText = ""
            ' With four vertices (PtMax 3), an open polyline measures segments 0–1, 1–2 and 2–3
            ' and leaves the loop at I = 3. A polyline with bclose True also measures 3–0, using
            ' the bulge stored on vertex 3.
            For I = 0 To PtMax Step +1
                If I = PtMax Then
                    If bclose = False Then
                        Exit For
                    Else
                        VertPt1 = PolyObj.Coordinate(I)
                        VertPt2(0) = VertPt1(0)
                        VertPt2(1) = VertPt1(1)
                        VertPt2(2) = PolyObj.Elevation
                        RegBulge = PolyObj.GetBulge(I)
                        VertPt1 = PolyObj.Coordinate(0)
                        VertPt3(0) = VertPt1(0)
                        VertPt3(1) = VertPt1(1)
                        VertPt3(2) = PolyObj.Elevation
                    End If
                Else
                    VertPt1 = PolyObj.Coordinate(I)
                    VertPt2(0) = VertPt1(0)
                    VertPt2(1) = VertPt1(1)
                    VertPt2(2) = PolyObj.Elevation
                    RegBulge = PolyObj.GetBulge(I)
                    VertPt1 = PolyObj.Coordinate(I + 1)
                    VertPt3(0) = VertPt1(0)
                    VertPt3(1) = VertPt1(1)
                    VertPt3(2) = PolyObj.Elevation
                End If

                ' The straight length comes first and is replaced by the arc length when the
                ' segment has a bulge.
                Len1 = line_dist(VertPt2(0), VertPt2(1), VertPt3(0), VertPt3(1))
                If RegBulge <> 0 Then
                    TheAngle = 4 * Math.Atan(Math.Abs(RegBulge))
                    SegLen = Arc_CV_R(RegBulge, VertPt2(0), VertPt2(1), VertPt3(0), VertPt3(1))
                    ' Arc_CV_R returns 0 when the chord is longer than the diameter it computes.
                    ' The routine then reports error 10 and returns without adding a row for this
                    ' polyline.
                    If SegLen = 0 Then
                        Beep()
                        Err10 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「10」", MsgBoxStyle.Question, "エラーが発生しました")
                        Exit Sub
                    Else
                        OtherLen = SegLen * Math.Abs(TheAngle)
                        Len1 = OtherLen
                    End If
                End If

                ' Each segment is rounded to Seido decimals before formatting, so the row holds
                ' rounded pieces rather than a rounded total.
                Len1 = Math.Round(Len1, Seido, MidpointRounding.AwayFromZero)
                TxtZ2 = Format(Len1, FSeido)

                If I = 0 Then
                    SumText = TxtZ2
                Else
                    SumText = SumText & vbTab & TxtZ2
                End If
            Next I

            Lst_LwPoly.Add(SumText)
            Lst_DataList.Add(SumText)
        Catch ex As Exception
            Beep()
            Err10 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCr & "ご迷惑をおかけして申し訳ございません。エラー「10」", MsgBoxStyle.Question, "エラーが発生しました")
        End Try
    End Sub

    ''' <summary>
    ''' Takes each 3D polyline's length from the listing: 周長 is renamed 長さ, and the value is the
    ''' text between 長さ and 頂点. SpLengText also turns the half-width ﾎﾟﾘﾗｲﾝ into ポリライン before
    ''' splitting.
    ''' </summary>
    Sub Ext_measu_3DPoly()  '長さを付加
        Err21 = 0
        On Error GoTo CatchErr
        SpLengText("ポリライン", "長さ", "頂点", 1, "周長", "長さ")

        Exit Sub
CatchErr:
        Beep()
        Err21 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「21」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each circle's circumference, the text between 円周 and 面積 after each "  円  " label. The
    ''' spaces around the label keep it from matching 円 inside 円周 or 円弧.
    ''' </summary>
    Sub Ext_measu_circle()  '円周と面積を付加
        Err22 = 0
        On Error GoTo CatchErr
        SpLengText("  円  ", "円周", "面積", 1, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err22 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「22」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each arc's length: after each 円弧 label, the text after the first 長さ up to the next
    ''' space. A value with no space after it gives Left a negative length, which raises and shows
    ''' error 23.
    ''' </summary>
    Sub Ext_measu_arc()  '円周と面積を付加
        Dim HistTxt4 As String

        Err23 = 0
        On Error GoTo CatchErr

        HistTxt4 = Form_main.Txt_clip.Text
        If InStr(HistTxt4, "円弧") <= 0 Then
            Exit Sub
        End If

        Dim txt2() As String
        txt2 = Split(HistTxt4, "円弧")
        Dim txt_out As String
        Dim k As Long, l As Long
        For k = 1 To txt2.Length - 1 Step +1
            txt_out = LTrim(Split(txt2(k), "長さ")(1))
            l = InStr(txt_out, " ")
            txt_out = Trim(Left(txt_out, l - 1))
            If InStr(txt_out, ",") = 0 And IsNumeric(txt_out) = False Then
                txt_out = Val(txt_out)
            End If
            Lst_DataList.Add(txt_out)
        Next k

        Exit Sub
CatchErr:
        Beep()
        Err23 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「23」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each ellipse's circumference, the text between 円周: and 中心; Rep 0 means nothing is
    ''' renamed.
    ''' </summary>
    Sub Ext_measu_ELLIPSE()  '円周と面積を付加
        Err24 = 0
        On Error GoTo CatchErr
        SpLengText("ELLIPSE", "円周:", "中心", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err24 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「24」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each spline's length, the text between 長さ: and 次数.
    ''' </summary>
    Sub Ext_measu_SPLINE()  '円周と面積を付加
        Err25 = 0
        On Error GoTo CatchErr
        SpLengText("SPLINE", "長さ:", "次数", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err25 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「25」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each region's perimeter, the text between 周囲: and 境界.
    ''' </summary>
    Sub Ext_measu_REGION()  '円周と面積を付加
        Err39 = 0
        On Error GoTo CatchErr
        SpLengText("REGION", "周囲:", "境界", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err39 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「39」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Reads each line's start and end points from the listing text. After each 線分 label it takes
    ''' the text after 始点, deletes the letters X, Y and Z, and splits on =. Example: " X= 10.0 Y=
    ''' 20.0 Z= 0.0 終点 …" gives pieces 1 and 2 as 10.0 and 20.0. Piece 3, "0.0 終点 …", is cut at its
    ''' first space to 0.0. The end point repeats this after 終点.
    ''' </summary>
    Sub Ext_UCS_Line()
        Dim HistTxt4() As String
        Dim out_Pt() As String
        Dim NewLine As String
        Dim out_Pt1 As String, out_Pt2 As String, out_Pt3 As String
        Dim out_Pt2a As String, out_Pt3a As String, out_Pt4 As String
        Dim Del As String

        If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        Err26 = 0
        On Error GoTo CatchErr
        Dim l As Long
        Dim HistTxt3 As String = Form_main.Txt_clip.Text

        If InStr(HistTxt3, "線分") <= 0 Then
            Exit Sub
        End If
        HistTxt4 = Split(HistTxt3, "線分")

        For l = 1 To HistTxt4.Length - 1 Step +1
            out_Pt = Split(Replace(Replace(Replace(Split(HistTxt4(l), "始点")(1), "X", ""), "Y", ""), "Z", ""), "=")
            out_Pt1 = LTrim(out_Pt(3))
            out_Pt2a = InStr(out_Pt1, " ")
            ' The Z value must be followed by a space; otherwise Left receives a negative length
            ' and error 26 is shown.
            out_Pt2 = Trim(Left(out_Pt1, out_Pt2a - 1))
            If InStr(out_Pt2, ",") = 0 And IsNumeric(out_Pt2) = False Then
                out_Pt2 = Val(out_Pt2)
            End If
            NewLine = Trim(out_Pt(1)) & Del & Trim(out_Pt(2)) & Del & out_Pt2

            out_Pt = Split(Replace(Replace(Replace(Split(HistTxt4(l), "終点")(1), "X", ""), "Y", ""), "Z", ""), "=")
            out_Pt3 = LTrim(out_Pt(3))
            out_Pt3a = InStr(out_Pt3, " ")
            out_Pt4 = Trim(Left(out_Pt3, out_Pt3a - 1))
            If InStr(out_Pt4, ",") = 0 And IsNumeric(out_Pt4) = False Then
                out_Pt4 = Val(out_Pt4)
            End If
            NewLine = NewLine & vbTab & Trim(out_Pt(1)) & Del & Trim(out_Pt(2)) & Del & out_Pt4
            Lst_DataList.Add(NewLine)
        Next
        Exit Sub
CatchErr:
        Beep()
        Err26 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「26」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds one row per LWPOLYLINE from the listing. After the first 画層, the text is split at each
    ''' 点の位置, and each piece yields "x,y,z" plus a tab, parsed as in Ext_UCS_Line. The row is added
    ''' when the last vertex is reached, so a polyline with no 点の位置 piece adds nothing, and every
    ''' row ends in a tab.
    ''' </summary>
    Sub Ext_UCS_Poly()
        Dim out_Pt() As String
        Dim out_Pt1 As String, out_Pt2 As String, out_Pt3 As String
        Dim NewText As String, onemore As String
        Dim Del As String

        If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        Err27 = 0
        On Error GoTo CatchErr
        Dim l As Long, j As Long
        Dim str() As String
        Dim HistTxt3 As String = Form_main.Txt_clip.Text

        If InStr(HistTxt3, "LWPOLYLINE") <= 0 Then
            Exit Sub
        End If
        Dim str2() As String
        str2 = Split(HistTxt3, "LWPOLYLINE")
        For l = 1 To str2.Length - 1 Step +1
            onemore = ""
            str = Split(Split(str2(l), "画層")(1), "点の位置")
            For j = 1 To UBound(str) Step +1
                out_Pt = Split(Replace(Replace(Replace(str(j), "X", ""), "Y", ""), "Z", ""), "=")
                out_Pt1 = LTrim(out_Pt(3))
                out_Pt2 = InStr(out_Pt1, " ")
                out_Pt3 = Trim(Left(out_Pt1, out_Pt2 - 1))
                If InStr(out_Pt3, ",") = 0 And IsNumeric(out_Pt3) = False Then
                    out_Pt3 = Val(out_Pt3)
                End If
                NewText = Trim(out_Pt(1)) & Del & Trim(out_Pt(2)) & Del & out_Pt3 & vbTab
                onemore = onemore & NewText
                If j = UBound(str) Then
                    Lst_DataList.Add(onemore)
                End If
            Next
        Next
        Exit Sub
CatchErr:
        Beep()
        Err27 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「27」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub


    ''' <summary>
    ''' Does the same for 3D polylines. The half-width ﾎﾟﾘﾗｲﾝ and ｼｰｹﾝｽ終了 are first turned into
    ''' full-width forms. Each ポリライン block is cut at its first シーケンス終了, and the vertices are the
    ''' pieces after each "で 点".
    ''' </summary>
    Sub Ext_UCS_3DPoly()
        Dim out_Pt() As String
        Dim out_Pt1 As String, out_Pt2 As String, out_Pt3 As String
        Dim NewText As String, onemore As String
        Dim Del As String

        If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        Err28 = 0
        On Error GoTo CatchErr
        Dim j As Long, l As Long
        Dim str() As String
        Dim HistTxt3 As String = Form_main.Txt_clip.Text

        HistTxt3 = Replace(HistTxt3, "ﾎﾟﾘﾗｲﾝ", "ポリライン")
        HistTxt3 = Replace(HistTxt3, "ｼｰｹﾝｽ終了", "シーケンス終了")

        If InStr(HistTxt3, "ポリライン") <= 0 Then
            Exit Sub
        End If
        Dim str2() As String
        str2 = Split(HistTxt3, "ポリライン")

        For l = 1 To str2.Length - 1 Step +1
            onemore = ""
            str = Split(Split(str2(l), "シーケンス終了")(0), "で 点")
            For j = 1 To UBound(str) Step +1
                out_Pt = Split(Replace(Replace(Replace(str(j), "X", ""), "Y", ""), "Z", ""), "=")
                out_Pt1 = LTrim(out_Pt(3))
                out_Pt2 = InStr(out_Pt1, " ")
                out_Pt3 = Trim(Left(out_Pt1, out_Pt2 - 1))
                If InStr(out_Pt3, ",") = 0 And IsNumeric(out_Pt3) = False Then
                    out_Pt3 = Val(out_Pt3)
                End If
                NewText = Trim(out_Pt(1)) & Del & Trim(out_Pt(2)) & Del & out_Pt3 & vbTab
                onemore = onemore & NewText
                If j = UBound(str) Then
                    Lst_DataList.Add(onemore)
                End If
            Next
        Next
        Exit Sub
CatchErr:
        Beep()
        Err28 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「28」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds each point's coordinates, found after "  点  ", then 画層, then the first "で 点", using the
    ''' SpUCS_XYZ parser.
    ''' </summary>
    Sub Ext_UCS_Point()
        Err29 = 0
        On Error GoTo CatchErr
        SpUCS_XYZ("  点  ", "画層", "で 点")
        Exit Sub
CatchErr:
        Beep()
        Err29 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「29」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds each text's position. After "  TEXT  " and 画層, the text is cut after its first X, and Y
    ''' and Z are deleted, so splitting on = puts X, Y and Z in pieces 1 to 3. X needs no deleting,
    ''' since the cut already consumed it.
    ''' </summary>
    Sub Ext_UCS_TEXT()
        Dim out_Pt1 As String, out_Pt2 As String, out_Pt3 As String
        Dim NewText As String
        Dim Del As String

        If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        Err30 = 0
        On Error GoTo CatchErr
        Dim l As Long
        Dim str() As String
        Dim HistTxt3 As String = Form_main.Txt_clip.Text

        If InStr(HistTxt3, "  TEXT  ") <= 0 Then
            Exit Sub
        End If
        Dim str2() As String
        str2 = Split(HistTxt3, "  TEXT  ")
        For l = 1 To str2.Length - 1 Step +1
            str = Split(Replace(Replace(Split(Split(str2(l), "画層")(1), "X")(1), "Y", ""), "Z", ""), "=")
            out_Pt1 = LTrim(str(3))
            out_Pt2 = InStr(out_Pt1, " ")
            out_Pt3 = Trim(Left(out_Pt1, out_Pt2 - 1))
            If InStr(out_Pt3, ",") = 0 And IsNumeric(out_Pt3) = False Then
                out_Pt3 = Val(out_Pt3)
            End If
            NewText = Trim(str(1)) & Del & Trim(str(2)) & Del & out_Pt3
            Lst_DataList.Add(NewText)
        Next
        Exit Sub
CatchErr:
        Beep()
        Err30 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「30」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds each multiline text's position, found after MTEXT, 画層 and 位置.
    ''' </summary>
    Sub Ext_UCS_MTEXT()
        Err31 = 0
        On Error GoTo CatchErr
        SpUCS_XYZ("MTEXT", "画層", "位置")
        Exit Sub
CatchErr:
        Beep()
        Err31 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「31」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds each block reference's insertion point, found after ブロック参照, 画層 and "で 点".
    ''' </summary>
    Sub Ext_UCS_INSERT()
        Err32 = 0
        On Error GoTo CatchErr
        SpUCS_XYZ("ブロック参照", "画層", "で 点")
        Exit Sub
CatchErr:
        Beep()
        Err32 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「32」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Adds each circle's center, found after "  円  ", 画層 and "中心 点".
    ''' </summary>
    Sub Ext_UCS_CIRCLE()
        Err33 = 0
        On Error GoTo CatchErr
        SpUCS_XYZ("  円  ", "画層", "中心 点")
        Exit Sub
CatchErr:
        Beep()
        Err33 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「33」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each LWPOLYLINE's area, the text between 面積 and 長さ.
    ''' </summary>
    Sub Ext_AREA_Poly()  '面積を付加
        Err34 = 0
        On Error GoTo CatchErr
        SpLengText("LWPOLYLINE", "面積", "長さ", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err34 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「34」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each region's area, the text between 面積: and 周囲.
    ''' </summary>
    Sub Ext_AREA_REGION()
        Err35 = 0
        On Error GoTo CatchErr
        SpLengText("REGION", "面積:", "周囲", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err35 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「35」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each 3D polyline's area, the text between 面積 and 長さ, after the same half-width name
    ''' fix.
    ''' </summary>
    Sub Ext_AREA_3DPoly()  '面積を付加
        Err36 = 0
        On Error GoTo CatchErr
        SpLengText("ポリライン", "面積", "長さ", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err36 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「36」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Takes each circle's area: after each "  円  " label, the text after 面積 up to the next space,
    ''' with the same Val rule as SpLengText.
    ''' </summary>
    Sub Ext_AREA_circle()  '面積を付加
        Err37 = 0
        On Error GoTo CatchErr
        Dim HistTxt4 As String = Form_main.Txt_clip.Text
        If InStr(HistTxt4, "  円  ") <= 0 Then
            Exit Sub
        End If

        Dim txt2() As String
        txt2 = Split(HistTxt4, "  円  ")
        Dim txt_out As String
        Dim k As Long, l As Long
        For k = 1 To txt2.Length - 1 Step +1
            txt_out = LTrim(Split(txt2(k), "面積")(1))
            l = InStr(txt_out, " ")
            txt_out = Trim(Left(txt_out, l - 1))
            If InStr(txt_out, ",") = 0 And IsNumeric(txt_out) = False Then
                txt_out = Val(txt_out)
            End If
            Lst_DataList.Add(txt_out)
        Next k

        Exit Sub
CatchErr:
        Beep()
        Err37 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「37」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub


    ''' <summary>
    ''' Takes each ellipse's area, the text between 面積: and 円周.
    ''' </summary>
    Sub Ext_AREA_ELLIPSE()  '面積を付加
        Err38 = 0
        On Error GoTo CatchErr
        SpLengText("ELLIPSE", "面積:", "円周", 0, "", "")

        Exit Sub
CatchErr:
        Beep()
        Err38 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「38」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Writes Lst_DataList into the grid from the current cell. Entry l goes to row CUP + l, and
    ''' its tab-separated pieces fill the columns from CRIGHT onward. Rows are added first so that
    ''' the last entry fits: with current row 5 and three entries, the last row index is 7 and
    ''' RowCount becomes at least 8. Columns are added per entry as needed, and only the new ones
    ''' get ColWid and the alignment settings.
    ''' </summary>
    Sub Col_TEXT_Cel()
        Dim l As Integer
        Dim cells() As String
        Dim CUP As Integer, CRIGHT As Integer
        Dim Clm_NewText As Long
        Dim Clm_Back As Integer
        Dim m As Integer
        Err40 = 0
        On Error GoTo CatchErr

        Dim dgv1 As DataGridView
        dgv1 = Form_main.DataGridView1

        CUP = dgv1.CurrentCellAddress.Y
        CRIGHT = dgv1.CurrentCellAddress.X
        Clm_NewText = Lst_DataList.Count + CUP - 1
        If Clm_NewText >= dgv1.RowCount Then
            dgv1.RowCount = Clm_NewText + 1
        End If

        ' change_text strips formatting codes only for text extraction with Chk_Form_cood checked,
        ' or for dimension extraction with Chk_Dim_Mea unchecked. It keeps the number of entries
        ' but can turn codes into tabs, so column needs are measured after it runs.
        If Form_main.Opt_Ext_Text.Checked = True And Form_main.Chk_Form_cood.CheckState = CheckState.Checked Then
            change_text()
        ElseIf Form_main.Opt_Ext_Dim.Checked = True And Form_main.Chk_Dim_Mea.CheckState = CheckState.Unchecked Then
            change_text()
        End If

        For l = 0 To Lst_DataList.Count - 1 Step +1
            cells = Split(Lst_DataList(l), vbTab)
            ' Clm_NewText is reused as the index of the entry's last column: current column 2 with
            ' four pieces needs index 5.
            Clm_NewText = (CRIGHT + UBound(cells))
            If Clm_NewText < dgv1.ColumnCount Then
                For m = 0 To UBound(cells)
                    dgv1(CRIGHT + m, CUP + l).Value = cells(m)
                Next
            Else
                Clm_Back = dgv1.ColumnCount
                dgv1.ColumnCount = Clm_NewText + 1
                For m = 0 To UBound(cells)
                    dgv1(CRIGHT + m, CUP + l).Value = cells(m)
                    ' Clm_Back, the column count before growing, tells which columns are new.
                    If (CRIGHT + m) > Clm_Back - 1 Then
                        dgv1.Columns(CRIGHT + m).Width = CInt(ColWid)
                        dgv1.Columns(CRIGHT + m).HeaderCell.Style.Alignment =
                            DataGridViewContentAlignment.MiddleCenter
                        dgv1.Columns(CRIGHT + m).DefaultCellStyle.Alignment =
                            DataGridViewContentAlignment.MiddleRight
                        dgv1.Columns(CRIGHT + m).DefaultCellStyle.WrapMode =
                            DataGridViewTriState.False
                    End If
                Next
            End If
        Next l
        dgv1 = Nothing
        Exit Sub
CatchErr:
        Beep()
        Err40 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「40」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Writes Lst_DataList transposed: entry l goes to column CRIGHT + l, and its pieces fill the
    ''' rows from CUP downward. Columns for all entries are added up front; with current column 2
    ''' and four entries the last index is 5, so ColumnCount becomes at least 6. Rows grow per entry
    ''' as needed.
    ''' </summary>
    Sub Row_TEXT_Cel()
        Dim l As Integer
        Dim cells() As String
        Dim CUP As Integer, CRIGHT As Integer
        Dim Clm_NewText As Long
        Dim m As Integer
        Dim Clm_Back As Integer

        Err41 = 0
        On Error GoTo CatchErr

        Dim dgv1 As DataGridView
        dgv1 = Form_main.DataGridView1

        CUP = dgv1.CurrentCellAddress.Y
        CRIGHT = dgv1.CurrentCellAddress.X
        Clm_NewText = Lst_DataList.Count + CRIGHT - 1
        ' Only the columns added here get the ColWid width and the alignment settings.
        Clm_Back = dgv1.ColumnCount
        If Clm_NewText >= dgv1.ColumnCount Then
            dgv1.ColumnCount = Clm_NewText + 1
        End If

        If Form_main.Opt_Ext_Text.Checked = True And Form_main.Chk_Form_cood.CheckState = CheckState.Checked Then
            change_text()
        ElseIf Form_main.Opt_Ext_Dim.Checked = True And Form_main.Chk_Dim_Mea.CheckState = CheckState.Unchecked Then
            change_text()
        End If

        For l = 0 To Lst_DataList.Count - 1 Step +1
            cells = Split(Lst_DataList(l), vbTab)
            Clm_NewText = (CUP + UBound(cells))
            If Clm_NewText < dgv1.RowCount Then
                For m = 0 To UBound(cells)
                    dgv1(CRIGHT + l, CUP + m).Value = cells(m)
                Next
            Else
                ' The row count grows to fit the tallest entry met so far.
                dgv1.RowCount = Clm_NewText + 1
                For m = 0 To UBound(cells)
                    dgv1(CRIGHT + l, CUP + m).Value = cells(m)
                Next
            End If
            If (CRIGHT + l) > Clm_Back - 1 Then
                dgv1.Columns(CRIGHT + l).Width = CInt(ColWid)
                dgv1.Columns(CRIGHT + l).HeaderCell.Style.Alignment =
                            DataGridViewContentAlignment.MiddleCenter
                dgv1.Columns(CRIGHT + l).DefaultCellStyle.Alignment =
                            DataGridViewContentAlignment.MiddleRight
                dgv1.Columns(CRIGHT + l).DefaultCellStyle.WrapMode =
                            DataGridViewTriState.False
            End If
        Next l
        dgv1 = Nothing

        Exit Sub
CatchErr:
        Beep()
        Err41 = MsgBox("予期せぬエラーが発生しました、データの取得を中断します。" & vbCrLf & "ご迷惑をおかけして申し訳ございません。エラー「41」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub

    ''' <summary>
    ''' Rewrites each Lst_DataList entry in place to remove text formatting codes. Codes made of a
    ''' backslash, a letter and arguments ending in a semicolon, such as \Q, \W, \T, \H and \C, are
    ''' cut out through their semicolon. Paragraph and nonbreaking-space codes become tabs, %% codes
    ''' and \U+ escapes become the listed symbols, any other backslash run ending in a semicolon is
    ''' removed, and leftover semicolons are dropped.
    ''' </summary>
    Sub change_text()  '書式コードの除去
        Dim l As Long
        Dim k As Long, j As Long
        Dim Text1 As String
        Dim Text2 As String

        Err42 = 0
        On Error GoTo CatchErr

        For k = 0 To Lst_DataList.Count - 1 Step +1
            Text2 = ""

            Text1 = Lst_DataList(k)
            ' j is the position of the backslash, and l is the position of the semicolon counted
            ' from just after the code letter, so the semicolon sits at j + 1 + l and Mid from j +
            ' l + 2 resumes after it. Example: in "ab\Q15;cd", j = 3, l = 3 and the result is
            ' "abcd". The j > 0 test is needed because with j = 0 the semicolon search still runs
            ' from position 2.
            j = InStr(Text1, "\Q")
            l = InStr(Mid(Text1, j + 2), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text1, j - 1) & Mid(Text1, j + 1 + l + 1)
                j = InStr(Text2, "\Q")
                l = InStr(Mid(Text2, j + 2), ";")
                ' The loop repeats on the text already cut until no code or no following semicolon
                ' remains.
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + 1 + l + 1)
                    j = InStr(Text2, "\Q")
                    l = InStr(Mid(Text2, j + 2), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            ' The same removal for \W; the same pattern follows for \T, \H and \C.
            j = InStr(Text1, "\W")
            l = InStr(Mid(Text1, j + 2), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text1, j - 1) & Mid(Text1, j + 1 + l + 1)
                j = InStr(Text2, "\W")
                l = InStr(Mid(Text2, j + 2), ";")
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + 1 + l + 1)
                    j = InStr(Text2, "\W")
                    l = InStr(Mid(Text2, j + 2), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            j = InStr(Text1, "\T")
            l = InStr(Mid(Text1, j + 2), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text1, j - 1) & Mid(Text1, j + 1 + l + 1)
                j = InStr(Text2, "\T")
                l = InStr(Mid(Text2, j + 2), ";")
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + 1 + l + 1)
                    j = InStr(Text2, "\T")
                    l = InStr(Mid(Text2, j + 2), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            j = InStr(Text1, "\H")
            l = InStr(Mid(Text1, j + 2), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text1, j - 1) & Mid(Text1, j + 1 + l + 1)
                j = InStr(Text2, "\H")
                l = InStr(Mid(Text2, j + 2), ";")
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + 1 + l + 1)
                    j = InStr(Text2, "\H")
                    l = InStr(Mid(Text2, j + 2), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            j = InStr(Text1, "\C")
            l = InStr(Mid(Text1, j + 2), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text1, j - 1) & Mid(Text1, j + 1 + l + 1)
                j = InStr(Text2, "\C")
                l = InStr(Mid(Text2, j + 2), ";")
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + 1 + l + 1)
                    j = InStr(Text2, "\C")
                    l = InStr(Mid(Text2, j + 2), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            ' Text2 is still empty when none of the five codes was found, so the entry is taken as
            ' it stands.
            If Text2 = "" Then Text2 = Text1

            ' \P becomes a tab before the generic pass below, so paragraphs become separate grid
            ' cells instead of being removed.
            Text2 = Replace(Text2, "\P", vbTab)
            Text2 = Replace(Text2, "\A0", "")
            Text2 = Replace(Text2, "\A1", "")
            Text2 = Replace(Text2, "\A2", "")
            Text2 = Replace(Text2, "\S", "")

            Text2 = Replace(Text2, "\{", "{")
            Text2 = Replace(Text2, "\}", "}")
            ' A doubled backslash becomes a slash here, before the generic pass, which would
            ' otherwise take it as the start of a code.
            Text2 = Replace(Text2, "\\", "/")
            Text2 = Replace(Text2, "\~", vbTab)

            Text2 = Replace(Text2, "\L", "")
            Text2 = Replace(Text2, "\l", "")
            Text2 = Replace(Text2, "\O", "")
            Text2 = Replace(Text2, "\o", "")

            Text2 = Replace(Text2, "%%D", "°")
            Text2 = Replace(Text2, "%%P", "±")
            Text2 = Replace(Text2, "%%C", "φ")

            Text2 = Replace(Text2, "\U+03C6", "φ")
            Text2 = Replace(Text2, "\U+2220", "∠")
            Text2 = Replace(Text2, "\U+0394", "⊿")
            Text2 = Replace(Text2, "\U+0278", "φ")
            Text2 = Replace(Text2, "\U+2261", "≡")
            Text2 = Replace(Text2, "\U+2126", "Ω")
            Text2 = Replace(Text2, "\U+03A9", "Ω")
            Text2 = Replace(Text2, "\U+2260", "≠")
            Text2 = Replace(Text2, "\U+00B2", "^2")
            Text2 = Replace(Text2, "\U+00B3", "^3")
            Text2 = Replace(Text2, "\U+03C0", "π")
            Text2 = Replace(Text2, "\U+03BC", "μ")
            Text2 = Replace(Text2, "\U+03B8", "θ")
            Text2 = Replace(Text2, "\U+00B0", "°")

            ' Generic pass: here l counts from just after the backslash itself, so Mid from j + l
            ' + 1 resumes after the semicolon. This removes any remaining backslash code that ends
            ' in a semicolon.
            j = InStr(Text2, "\")
            l = InStr(Mid(Text2, j + 1), ";")
            If j > 0 And l > 0 Then
                Text2 = Left(Text2, j - 1) & Mid(Text2, j + l + 1)
                j = InStr(Text2, "\")
                l = InStr(Mid(Text2, j + 1), ";")
                Do Until j = 0 Or l = 0
                    Text2 = Left(Text2, j - 1) & Mid(Text2, j + l + 1)
                    j = InStr(Text2, "\")
                    l = InStr(Mid(Text2, j + 1), ";")
                    If j = 0 Or l = 0 Then
                        Exit Do
                    End If
                Loop
            End If

            ' Any semicolons left after the passes are dropped, including ones that belonged to
            ' the plain text.
            Text2 = Replace(Text2, ";", "")
            Lst_DataList(k) = Text2

        Next k
        Exit Sub
' The message names error 42 and points to the help for the limits on formatting codes; entries
' already rewritten stay rewritten.
CatchErr:
        Beep()
        Err42 = MsgBox("書式コード除去中にエラーが発生しました、書式コードには制限があります" & _
            "「ヘルプ」で確認してください。データの取得を中断します。" & vbCrLf & _
            "ご迷惑をおかけして申し訳ございません。エラー「42」", MsgBoxStyle.Question, "エラーが発生しました")
    End Sub


    ''' <summary>
    ''' Shared parser for one number per object in the listing text. The text is split at each
    ''' TargetName, and in every piece after the first the value is the trimmed text between the
    ''' first SplitName1 and the next SplitName2. When Rep is 1, FndName is first renamed to
    ''' RepName. A piece lacking SplitName1 raises; with no handler here, the error reaches the
    ''' calling routine's handler, which shows its own number.
    ''' </summary>
    Private Sub SpLengText(ByVal TargetName As String, ByVal SplitName1 As String,
            ByVal SplitName2 As String, ByVal Rep As Integer,
            ByVal FndName As String, ByVal RepName As String)
        Dim HistTxt4() As String
        Dim TmpText As String
        Dim HistTxt3 As String = Form_main.Txt_clip.Text
        ' Only the polyline label has a half-width form that needs unifying before the split.
        If TargetName = "ポリライン" Then
            HistTxt3 = Replace(HistTxt3, "ﾎﾟﾘﾗｲﾝ", "ポリライン")
        End If
        If Rep = 1 Then
            HistTxt3 = Replace(HistTxt3, FndName, RepName)
        End If
        If InStr(HistTxt3, TargetName) <= 0 Then
            Exit Sub
        End If

        HistTxt4 = Split(HistTxt3, TargetName)
        For k As Long = 1 To HistTxt4.Length - 1 Step +1
            TmpText = Trim(Split(Split(HistTxt4(k), SplitName1)(1), SplitName2)(0))
            ' Values containing a comma are kept as text. Other non-numeric values keep only their
            ' leading number through Val, so "12.5mm" becomes 12.5 and text starting with a letter
            ' becomes 0. The Double from Val is stored back as a string.
            If InStr(TmpText, ",") = 0 And IsNumeric(TmpText) = False Then
                TmpText = Val(TmpText)
            End If
            Lst_DataList.Add(TmpText)
        Next k

    End Sub

    ''' <summary>
    ''' Shared coordinate parser. After each TargetName it takes the text following the first
    ''' SplitName1 and then the first SplitName2, deletes X, Y and Z, and splits on =. Pieces 1 and
    ''' 2 become X and Y, and piece 3, cut at its first space, becomes Z, with the same Val rule as
    ''' SpLengText. Errors such as a missing label reach the caller's handler.
    ''' </summary>
    Private Sub SpUCS_XYZ(ByVal TargetName As String, ByVal SplitName1 As String, ByVal SplitName2 As String)
        Dim Del As String
        If Form_main.Chk_Ext_ketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        Dim l As Long
        Dim out_Pt() As String
        Dim out_Pt1 As String, out_Pt3 As String
        Dim out_Pt2 As Long
        Dim str4 As String
        Dim HistTxt4() As String
        Dim HistTxt3 As String = Form_main.Txt_clip.Text
        If InStr(HistTxt3, TargetName) <= 0 Then
            Exit Sub
        End If
        HistTxt4 = Split(HistTxt3, TargetName)
        For l = 1 To HistTxt4.Length - 1 Step +1
            out_Pt = Split(Replace(Replace(Replace(Split(Split(HistTxt4(l), SplitName1)(1), SplitName2)(1), "X", ""), "Y", ""), "Z", ""), "=")
            out_Pt1 = LTrim(out_Pt(3))
            out_Pt2 = InStr(out_Pt1, " ")
            out_Pt3 = Trim(Left(out_Pt1, out_Pt2 - 1))
            If InStr(out_Pt3, ",") = 0 And IsNumeric(out_Pt3) = False Then
                out_Pt3 = Val(out_Pt3)
            End If
            str4 = Trim(out_Pt(1)) & Del & Trim(out_Pt(2)) & Del & out_Pt3
            Lst_DataList.Add(str4)
        Next
    End Sub

    ''' <summary>
    ''' For a spline or an ellipse, measures the length inside the drawing program. It sends a LISP
    ''' expression that computes the distance at the curve's end parameter and stores it in the
    ''' OFFSETDIST system variable, then reads that variable back into L, which overwrites
    ''' OFFSETDIST's earlier value. Returns True for those two types and also when an exception
    ''' occurs, in which case L may be unset; returns False for any other object.
    ''' </summary>
    Public Function Get_Spline_Ellipse_Length(ByVal Obj, ByRef L) As Object
        Dim out As String
        out = ""

        Try
            If Obj.objectname = "AcDbSpline" Or Obj.objectname = "AcDbEllipse" Then
                out = "(vl-load-com)" & vbCr
                out = out & "(setvar ""OFFSETDIST"" "
                out = out & "(vlax-curve-getdistatparam (vlax-ename->vla-object "
                ' handent turns the object's handle into an entity name, and Chr(34) closes the
                ' quoted handle string.
                out = out & "(handent """ & Obj.Handle & Chr(34) & ")) "
                out = out & "(vlax-curve-getendparam (vlax-ename->vla-object "
                out = out & "(handent """ & Obj.Handle & Chr(34) & ")))))" & vbCr
                GetAutoVBA.Adoc.SendCommand(out)
                L = GetAutoVBA.Adoc.getvariable("OFFSETDIST")
                Return True
            End If
        Catch ex As Exception
            Return True
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Finds a polyline's area centroid by making a region from it. It sends the REGION command on
    ''' the polyline's handle, waits SleepMilliseconds and refills the selection set. If that yields
    ''' a region not met before, it reads the Centroid, deletes the region and adds the point as one
    ''' row. HandleList, shared across calls, keeps a region from counting twice. When Chk_Zu_Draw
    ''' is checked, a marker circle is drawn at the centroid.
    ''' </summary>
    Function Get_Polyline_Centroid(ByVal Obj As Object, ByVal LastSeleSet As Object, ByRef HandleList As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object) As Object
        Dim handle_str As String
        Dim AreaCentroidPoint(1) As Double
        Dim PCenter(2) As Double
        Dim VertPt(1) As Double
        Dim VertPtE(1) As Double
        Dim res As String
        Dim sum_out_Pt_X As String, sum_out_Pt_Y As String, sum_out_Pt_Z As String
        Dim Del As String
        Dim ZukeiText As String
        Dim WcsCenter(2) As Double
        ' The marker radius is half of Cmb_MCD times Cmb_Scale: 2 and 100 give 100. Val returns 0
        ' for non-numeric text, which gives radius 0.
        Dim rad As Double = (Val(Form_main.Cmb_MCD.Text) * Val(Form_main.Cmb_Scale.Text)) / 2

        ' This routine takes the separator from Chk_Ext_Zuketu, not Chk_Ext_ketu.
        If Form_main.Chk_Ext_Zuketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If
        ' Same PtMax rule as Ext_XYZ_Poly_VBA: the last vertex index comes from the flat X,Y
        ' array.
        Dim PtMax As Long = CLng((UBound(Obj.Coordinates) - 1) / 2)

        VertPt = Obj.Coordinate(0)
        VertPtE = Obj.Coordinate(PtMax)

        ' An open polyline whose first and last vertices fail the NEqual check adds an empty row
        ' to both lists, so row positions stay aligned, sets ZErr1 and deletes the copy it was
        ' given; the extraction goes on.
        If Obj.Closed = False Then
            If NEqual(VertPt(0), VertPtE(0)) = False Or NEqual(VertPt(1), VertPtE(1)) = False Then
                Lst_LwPoly.Add("")
                Lst_DataList.Add("")
                ZErr1 = 1
                Obj.Delete()
                Return True
            End If
        End If

        res = "Region "
        res = res & "(handent """ & Obj.Handle & Chr(34) & ") " & vbCr

        GetAutoVBA.Adoc.SendCommand(res)
        System.Threading.Thread.Sleep(SleepMilliseconds)
        LastSeleSet.clear()
        ' Select(4) refills the cleared set, and its item 0 is then tested for the region type.
        LastSeleSet.Select(4)

        If LastSeleSet.item(0).ObjectName = "AcDbRegion" Then

            handle_str = LastSeleSet.item(0).handle

            If HandleList.Contains(handle_str) = False Then
                HandleList.Add(handle_str)
                With GetAutoVBA.Adoc.HandleToObject(handle_str)
                    AreaCentroidPoint = .Centroid
                    .delete() '削除
                End With

                System.Threading.Thread.Sleep(SleepMilliseconds)

                ' Centroid has two values, so Z is set to 0 before ChgWCS. WcsCenter is kept for
                ' the marker circle even when UcsBool keeps the unconverted point for the row.
                PCenter(0) = AreaCentroidPoint(0)
                PCenter(1) = AreaCentroidPoint(1)
                PCenter(2) = 0
                WcsCenter = ChgWCS(PCenter)
                If UcsBool = False Then
                    PCenter = WcsCenter
                End If

                PCenter(0) = Math.Round(PCenter(0), Seido, MidpointRounding.AwayFromZero)
                PCenter(1) = Math.Round(PCenter(1), Seido, MidpointRounding.AwayFromZero)
                PCenter(2) = Math.Round(PCenter(2), Seido, MidpointRounding.AwayFromZero)

                sum_out_Pt_X = Format(PCenter(0), FSeido)
                sum_out_Pt_Y = Format(PCenter(1), FSeido)
                sum_out_Pt_Z = Format(PCenter(2), FSeido)

                ZukeiText = sum_out_Pt_X & Del & sum_out_Pt_Y & Del & sum_out_Pt_Z
                Lst_LwPoly.Add(ZukeiText)
                Lst_DataList.Add(ZukeiText)

                If Form_main.Chk_Zu_Draw.CheckState = CheckState.Checked Then
                    AcadCircle(WcsCenter, rad, "", 0, "ByLayer", "", 1, 0)
                End If
            Else
                ' A repeated region handle adds an empty row, sets ZErr1 and returns False, which
                ' is the only False result of this function.
                Lst_LwPoly.Add("")
                Lst_DataList.Add("")
                ZErr1 = 1
                Return False
            End If
        Else
            ' The REGION command made no region: an empty row keeps the rows aligned, as for an
            ' open polyline, and the copy is deleted.
            Lst_LwPoly.Add("")
            Lst_DataList.Add("")
            ZErr1 = 1
            Obj.Delete()
        End If

        Return True

    End Function

    ''' <summary>
    ''' Adds a region's centroid as one row, with the same conversion, rounding and marker drawing
    ''' as Get_Polyline_Centroid. It reads the region directly and creates or deletes nothing. A
    ''' handle already in HandleList adds an empty row, sets ZErr1 and returns False; a non-region
    ''' object adds nothing and returns True.
    ''' </summary>
    Function Get_Region_Centroid(ByVal Obj As Object, ByRef HandleList As Object, ByVal Seido As Object, ByVal FSeido As Object, ByVal UcsBool As Object) As Object
        Dim handle_str As String
        Dim AreaCentroidPoint(1) As Double
        Dim PCenter(2) As Double
        Dim sum_out_Pt_X As String, sum_out_Pt_Y As String, sum_out_Pt_Z As String
        Dim Del As String
        Dim ZukeiText As String
        Dim WcsCenter(2) As Double
        Dim rad As Double = (Val(Form_main.Cmb_MCD.Text) * Val(Form_main.Cmb_Scale.Text)) / 2

        If Form_main.Chk_Ext_Zuketu.CheckState = CheckState.Unchecked Then
            Del = vbTab
        Else
            Del = ","
        End If

        If Obj.ObjectName = "AcDbRegion" Then
            handle_str = Obj.handle

            If HandleList.Contains(handle_str) = False Then
                HandleList.Add(handle_str)
                AreaCentroidPoint = GetAutoVBA.Adoc.HandleToObject(handle_str).Centroid

                PCenter(0) = AreaCentroidPoint(0)
                PCenter(1) = AreaCentroidPoint(1)
                PCenter(2) = 0
                WcsCenter = ChgWCS(PCenter)
                If UcsBool = False Then
                    PCenter = WcsCenter
                End If

                PCenter(0) = Math.Round(PCenter(0), Seido, MidpointRounding.AwayFromZero)
                PCenter(1) = Math.Round(PCenter(1), Seido, MidpointRounding.AwayFromZero)
                PCenter(2) = Math.Round(PCenter(2), Seido, MidpointRounding.AwayFromZero)

                sum_out_Pt_X = Format(PCenter(0), FSeido)
                sum_out_Pt_Y = Format(PCenter(1), FSeido)
                sum_out_Pt_Z = Format(PCenter(2), FSeido)

                ZukeiText = sum_out_Pt_X & Del & sum_out_Pt_Y & Del & sum_out_Pt_Z
                Lst_Region.Add(ZukeiText)
                Lst_DataList.Add(ZukeiText)

                If Form_main.Chk_Zu_Draw.CheckState = CheckState.Checked Then
                    AcadCircle(WcsCenter, rad, "", 0, "ByLayer", "", 1, 0)
                End If
            Else
                Lst_Region.Add("")
                Lst_DataList.Add("")
                ZErr1 = 1
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Writes one tab-joined line per table row.
    ''' </summary>
    Sub Get_Table_Text(ByVal TableObj As Object)
        Dim NewText0 As String
        Dim NewText As String
        Dim RowCount As Integer, ColCount As Integer
        Dim Rw As Integer, Clm As Integer

        ' Rows and Columns are read once, and GetText takes a zero-based row and column, so a 2 ×
        ' 3 table gives two lines of three cells.
        RowCount = TableObj.Rows
        ColCount = TableObj.Columns

        For Rw = 0 To RowCount - 1 Step +1
            NewText0 = ""
            For Clm = 0 To ColCount - 1 Step +1
                NewText = TableObj.GetText(Rw, Clm)
                ' Every cell after the first adds a tab, even when the cells before it are empty,
                ' so each value keeps its column.
                NewText0 = If(Clm = 0, NewText, NewText0 & vbTab & NewText)
            Next
            Lst_Table.Add(NewText0)
            Lst_DataList.Add(NewText0)
        Next
    End Sub

    ''' <summary>
    ''' Appends Txt to SumTxt with a tab in between, but with no tab before the first value. Because
    ''' an empty SumTxt counts as having no value yet, leading empty values add no tabs: adding ""
    ''' and then "b" gives "b", not a tab followed by "b".
    ''' </summary>
    Sub Add_Text(ByVal Txt, ByRef SumTxt)
        If SumTxt = "" Then
            SumTxt = Txt
        Else
            SumTxt = SumTxt & vbTab & Txt
        End If
    End Sub

    ''' <summary>
    ''' Plane distance between two points; Z plays no part. From (0,0) to (3,4) the result is 5.
    ''' </summary>
    Function line_dist(ByVal X1 As Double, ByVal Y1 As Double,
    ByVal X2 As Double, ByVal Y2 As Double) As Double
        line_dist = Math.Sqrt((X2 - X1) ^ 2 + (Y2 - Y1) ^ 2)
    End Function

    ''' <summary>
    ''' Radius of the arc through two points for bulge D. H = |D| × chord / 2 is the arc's height
    ''' above the chord, and R = chord² / (8H) + H / 2. Example: D 1 and chord 10 give H 5 and R =
    ''' 100 / 40 + 2.5 = 5, a half circle. It returns 0 when the chord exceeds 2R or R is negative.
    ''' The caller in this module passes only a nonzero D, since D 0 makes H 0, the divisor.
    ''' </summary>
    Function Arc_CV_R(ByVal D As Double, ByVal X1 As Double, ByVal Y1 As Double,
        ByVal X2 As Double, ByVal Y2 As Double) As Double
        Dim X As Double, y As Double
        Dim CLen As Double, H As Double, Seg_Len As Double
        Dim Ans As Double
        X = X2 - X1
        y = Y2 - Y1
        CLen = Math.Sqrt(X ^ 2 + y ^ 2)
        H = Math.Abs(D) * CLen / 2
        Seg_Len = (CLen ^ 2) / (8 * H) + (H / 2)
        If CLen > Seg_Len * 2 Or Seg_Len < 0 Then
            Ans = 0
        Else    ' 円に内接できる三角形である
            Ans = Seg_Len '半径
        End If
        Arc_CV_R = Ans
    End Function

    ''' <summary>
    ''' Returns the point a single-line text is placed by: InsertionPoint when Alignment is 0,
    ''' otherwise TextAlignmentPoint.
    ''' </summary>
    Function Get_Text_AttachPoint(ByVal TxtObj As Object)
        Dim VertPt(2) As Double

        If TxtObj.Alignment = 0 Then
            VertPt = TxtObj.InsertionPoint
        Else
            VertPt = TxtObj.TextAlignmentPoint
        End If
        Return VertPt

    End Function


End Module
