' Finds a running CAD program, attaches to its COM application object and then to its active
' drawing, and later releases both. com_Acad fills AppName, ProcName, GRADE and FileMajorVer from
' the first matching process. GetAcad calls com_Acad, rejects LT or Lite grades and old acad
' versions, and stores the application in ACADApp. GetActiveDocument reads Adoc from ACADApp, and
' GetDWGName and ACAD_Activate depend on Adoc, so the calls must run in that order. ACAD_Kaiho
' releases both references and resets ProcName, GRADE and FileMajorVer.
Imports System.Runtime.InteropServices.Marshal

Module GetAutoVBA

    Public AppName As String = ""
    Public ProcName As String = ""
    Public ACADApp As Object
    Public Adoc As Object
    Public GRADE As String
    Public FileMajorVer As Integer

    Public Sub com_Acad()
        Dim procList() As Process
        procList = Process.GetProcesses()

        AppName = ""
        ProcName = ""
        GRADE = ""
        FileMajorVer = 0

        ' The search stops at the first process, in GetProcesses order, whose name matches. If
        ' none matches, AppName stays empty, and GetAcad treats that as "not running".
        For Each p As Process In procList
            Dim PName = p.ProcessName
            Select Case PName
                Case "acad"
                    ProcName = "acad"
                    AppName = "AutoCAD.Application"
                    GRADE = "REGULAR"
                    ' FileMajorVer is the major file version of the program's executable. GetAcad
                    ' uses it as a suffix for a version-specific ProgID.
                    FileMajorVer = p.MainModule.FileVersionInfo.FileMajorPart
                    Exit Sub
                Case "aclt"
                    ProcName = "aclt"
                    AppName = "AutoCADLT"
                    GRADE = "LT"
                    FileMajorVer = p.MainModule.FileVersionInfo.FileMajorPart
                    Exit Sub
                Case "acadlt"
                    ProcName = "acadlt"
                    AppName = "AutoCADLT"
                    GRADE = "LT"
                    FileMajorVer = p.MainModule.FileVersionInfo.FileMajorPart
                    Exit Sub
                Case "gcad"
                    ProcName = "gcad"
                    AppName = "Gcad.Application"

                    Dim vspl() As String
                    ' The grade is taken from the third space-separated word of the main window
                    ' title and cut to "LT" when it starts with that. The padding gives a title of
                    ' fewer than three words (no main window yet) an empty grade.
                    vspl = Split(p.MainWindowTitle & "  ", " ")
                    If vspl(2).Length <= 3 Then
                        GRADE = Microsoft.VisualBasic.Left(vspl(2), 3)
                    Else
                        GRADE = vspl(2)
                    End If

                    ' A grade word that starts with "LT", such as "LTX", is cut to "LT" so that
                    ' GetAcad's check matches it. Any other word is kept whole.
                    If Microsoft.VisualBasic.Left(GRADE, 2) = "LT" Then
                        GRADE = Microsoft.VisualBasic.Left(GRADE, 2)
                    End If
                    FileMajorVer = p.MainModule.FileVersionInfo.FileMajorPart
                    Exit Sub
                Case "bricscad"
                    ProcName = "bricscad"
                    AppName = "BricscadApp.AcadApplication"

                    Dim vspl() As String
                    ' Here the grade is the second word of the title, cut to "Lite" or "Pro" when
                    ' it starts with either. The padding gives a title of one word or none an empty
                    ' grade.
                    vspl = Split(p.MainWindowTitle & " ", " ")
                    If vspl(1).Length <= 4 Then
                        GRADE = Microsoft.VisualBasic.Left(vspl(1), 4)
                    Else
                        GRADE = vspl(1)
                    End If

                    ' For example, "LiteX" becomes "Lite" and "ProX" becomes "Pro". Only "Lite" is
                    ' rejected later.
                    If Microsoft.VisualBasic.Left(GRADE, 4) = "Lite" Then
                        GRADE = Microsoft.VisualBasic.Left(GRADE, 4)
                    ElseIf Microsoft.VisualBasic.Left(GRADE, 3) = "Pro" Then
                        GRADE = Microsoft.VisualBasic.Left(GRADE, 3)
                    End If
                    FileMajorVer = p.MainModule.FileVersionInfo.FileMajorPart
                    Exit Sub
            End Select
        Next

    End Sub

    ''' <summary>
    ''' Returns True on success and Nothing on every failure. Each failure first shows a message and
    ''' sets ACADApp to Nothing, so callers should test the result for Nothing.
    ''' </summary>
    Public Function GetAcad()
        Try
            com_Acad()
            If AppName = "" Then
                MessageBox.Show("AutoCAD(R版)が起動していません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ACADApp = Nothing
                Return Nothing
            End If

            ' An "LT" grade comes from aclt, acadlt or a gcad title. A "Lite" grade comes only
            ' from a bricscad title.
            If GRADE = "LT" Or GRADE = "Lite" Then
                MessageBox.Show("LTまたはLiteには対応していません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ACADApp = Nothing
                Return Nothing
            End If

            ACADApp = Nothing
            Try
                ' With no path, GetObject attaches to an instance that is already running under
                ' this ProgID. If that fails, the versioned ProgID is tried instead; for example,
                ' "AutoCAD.Application" with FileMajorVer 24 becomes "AutoCAD.Application.24". If
                ' the second attempt also fails, the outer Catch reports the program as not
                ' running.
                ACADApp = GetObject(, AppName)
            Catch ex As Exception
                ACADApp = GetObject(, AppName & "." & FileMajorVer.ToString)
            End Try

            ACADApp.Visible = True

            ' Val keeps only the leading numeric part of the Version string. Only acad is held to
            ' the 18.2 minimum; the other programs skip this check.
            Dim ver = Val(ACADApp.Version)

            If ProcName = "acad" Then
                If ver < 18.2 Then
                    MessageBox.Show("AutocadのVersionが対応していません｡", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    ACADApp = Nothing
                    Return Nothing
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show("AutoCAD(R版)が起動していません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ACADApp = Nothing
            Return Nothing
        End Try
    End Function

    Public Function GetActiveDocument()
        Try
            ' GetAcad must have succeeded first, because if ACADApp is Nothing this late-bound
            ' access throws and lands in the Catch. On any failure, Adoc keeps its previous value.
            Adoc = ACADApp.ActiveDocument
        Catch ex As Exception
            MessageBox.Show("図面が開かれていません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        Return True
    End Function

    Public Function GetDWGName()
        Dim DWGT As String
        Try
            ' Reading the name can throw while a command is running, which is reported separately
            ' from the empty-name case below.
            DWGT = Adoc.name
        Catch ex As Exception
            MessageBox.Show("コマンド実行中または、図面が開かれていません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
        'Open enableの場合はnullではなく空白になる
        If DWGT = "" Then
            MessageBox.Show("図面が開かれていません。", "警告", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        Else
            Return DWGT
        End If
    End Function

    Public Sub ACAD_Activate()
        ' AppActivate looks for the window by the application's caption, so this brings the CAD
        ' main window to the front. It needs Adoc to be set.
        AppActivate(Adoc.Application.Caption)                 'ACADアクティブ化
    End Sub

    ''' <summary>
    ''' The document is released before the application. Each reference is released only if it is a
    ''' COM object, and is then set to Nothing, so a repeated call does nothing. When GCBool is
    ''' True, a full collection runs and waits for finalizers to finish.
    ''' </summary>
    Public Sub ACAD_Kaiho(GCBool As Boolean)
        If Adoc IsNot Nothing Then
            If IsComObject(Adoc) Then ReleaseComObject(Adoc)
            Adoc = Nothing
        End If

        If ACADApp IsNot Nothing Then
            If IsComObject(ACADApp) Then ReleaseComObject(ACADApp)
            ACADApp = Nothing
        End If

        ProcName = ""
        GRADE = ""
        FileMajorVer = 0

        If GCBool Then
            GC.Collect()    '生成されたオブジェクトのメモリ解放
            GC.WaitForPendingFinalizers()
        End If

    End Sub

End Module
