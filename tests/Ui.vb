Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs test steps on one thread with a message loop, as the program's own forms run, and answers
''' the program's message and input boxes the way a user would.
''' </summary>
Friend NotInheritable Class Ui

    Private Shared ReadOnly Answers As New Queue(Of String())

    ''' <summary>Title of every box answered, in order.</summary>
    Public Shared ReadOnly Asked As New List(Of String)
    ''' <summary>Message of every message box answered, in order.</summary>
    Public Shared ReadOnly Said As New List(Of String)

    Private Shared ReadOnly Host As Control = StartHost()

    Private Shared Function StartHost() As Control
        Dim made As Control = Nothing
        Dim ready As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                made = New Control()
                                Dim h = made.Handle
                                Dim watch As New System.Windows.Forms.Timer With {.Interval = 50}
                                AddHandler watch.Tick, Sub(sender, e) Watch_Tick()
                                watch.Start()
                                ready.Set()
                                Application.Run()
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        ready.WaitOne()
        ' The loop is ended before the runner unloads the tests, so no window is left half drawn.
        AddHandler AppDomain.CurrentDomain.DomainUnload,
            Sub()
                made.Invoke(New MethodInvoker(Sub()
                                                  For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                                      f.Dispose()
                                                  Next
                                                  Application.ExitThread()
                                              End Sub))
                t.Join(5000)
            End Sub
        Return made
    End Function

    ''' <summary>The program's main window, opened once as the program opens it.</summary>
    Public Shared ReadOnly Property Main As Form_main
        Get
            Dim f = My.MyProject.Forms.Form_main
            If Not f.Visible Then f.Show()
            Return f
        End Get
    End Property

    ''' <summary>Runs the step on the UI thread and passes on what it threw.</summary>
    Public Shared Sub Run(ByVal stepAction As Action)
        Dim err As Exception = Nothing
        Asked.Clear()
        Said.Clear()
        Answers.Clear()
        Host.Invoke(New MethodInvoker(Sub()
                                          Try
                                              stepAction()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                      End Sub))
        If err IsNot Nothing Then Throw New Exception(err.ToString(), err)
    End Sub

    ''' <summary>The next box that opens gets this button pressed, after typing input into it.</summary>
    Public Shared Sub Answer(ByVal button As String, Optional ByVal input As String = Nothing)
        Answers.Enqueue(New String() {button, input})
    End Sub

    Private Shared Sub Watch_Tick()
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If Not f.Modal Then Continue For
            Dim a As String() = If(Answers.Count > 0, Answers.Dequeue(), New String() {"Cancel", Nothing})
            Asked.Add(f.Text)
            Dim message = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If message IsNot Nothing Then Said.Add(CStr(message.GetValue(f)))
            For Each c As Control In f.Controls
                If TypeOf c Is TextBox AndAlso a(1) IsNot Nothing Then c.Text = a(1)
                ' The CAD's pick list: the objects are picked in the order given, by handle.
                If TypeOf c Is ListBox AndAlso a(1) IsNot Nothing Then
                    Dim list = CType(c, ListBox)
                    For Each h In a(1).Split(","c)
                        For i = 0 To list.Items.Count - 1
                            If list.Items(i).ToString().StartsWith(h & vbTab) Then list.SetSelected(i, True)
                        Next
                    Next
                End If
            Next
            Dim pressed = f.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text = a(0))
            If pressed Is Nothing Then pressed = f.Controls.OfType(Of Button).Last()
            pressed.PerformClick()
            Return
        Next
    End Sub

    ''' <summary>Right-clicks the control with the X server's own pointer, as a user does.</summary>
    Public Shared Sub RightClick(ByVal target As Control)
        Dim p = target.PointToScreen(New Point(3, 3))
        Pump(300)
        Process.Start("xdotool", "mousemove " & p.X & " " & p.Y & " click 3").WaitForExit()
        Pump(500)
    End Sub

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim sw = Stopwatch.StartNew()
        Do While sw.ElapsedMilliseconds < ms
            Application.DoEvents()
        Loop
    End Sub

    ''' <summary>Puts the values in the grid from the top-left cell, rows split by "|", cells by ",".</summary>
    Public Shared Sub Fill(ByVal rows As String)
        Dim g = Main.DataGridView1
        Dim r = rows.Split("|"c)
        For i = 0 To r.Length - 1
            Dim c = r(i).Split(","c)
            For j = 0 To c.Length - 1
                g(j, i).Value = c(j)
            Next
        Next
    End Sub

    ''' <summary>Selects the block of cells as a user drags over it and focuses the grid.</summary>
    Public Shared Sub SelectCells(ByVal col1 As Integer, ByVal row1 As Integer, ByVal col2 As Integer, ByVal row2 As Integer)
        Dim g = Main.DataGridView1
        Main.ActiveControl = g
        g.CurrentCell = g(col1, row1)
        g.ClearSelection()
        For i = row1 To row2
            For j = col1 To col2
                g(j, i).Selected = True
            Next
        Next
    End Sub

    ''' <summary>Empties the grid back to the size the program opens with.</summary>
    Public Shared Sub ClearGrid()
        Dim g = Main.DataGridView1
        g.Rows.Clear()
        g.ColumnCount = 10
        g.RowCount = 50
    End Sub

End Class
