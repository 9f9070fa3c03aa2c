Imports System.IO

Public Class StartAndSettingsTests

    ''' <summary>
    ''' Extract.ini sits beside the assembly; outset_ini writes it and set_ini reads it.
    ''' </summary>
    Private Shared ReadOnly IniPath As String =
        Path.Combine(Path.GetDirectoryName(GetType(Form_main).Assembly.Location), "Extract.ini")

    <Fact>
    Public Sub Start_OpensTheGridWithItsDefaults()
        Ui.Run(Sub()
                   ' A fresh window, as the program opens it.
                   My.MyProject.Forms.Form_main.Close()
                   My.MyProject.Forms.Form_main = Nothing
                   Dim f = Ui.Main
                   Assert.Equal(10, f.DataGridView1.ColumnCount)
                   Assert.Equal(50, f.DataGridView1.RowCount)
                   ' Precision choices run from 0 to 8 places, and 4 is the default.
                   Assert.Equal({"0", "1", "2", "3", "4", "5", "6", "7", "8"}, f.Cbo_Ext_seido.Items.Cast(Of String).ToArray())
                   Assert.Equal("4", f.Cbo_Ext_seido.Text)
                   Assert.StartsWith("Extract Ver", f.Text)
                   Assert.Equal(Environment.UserName, FormSet.SiyoName)
                   ' Form_Ti_List must offer each wait from 100 to 1000 in steps of 100.
                   For t = 100 To 1000 Step 100
                       Assert.Contains(t.ToString(), Extract_VBA.Form_Ti_List)
                   Next
                   Assert.Equal("2.0", f.Cmb_MCD.Text)
                   Assert.Equal("0.001", f.Cmb_Kake.Text)
               End Sub)
    End Sub

    <Fact>
    Public Sub Settings_WrittenOnExitAreReadBackAtStart()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   f.Chk_copy_ON.CheckState = CheckState.Checked
                   f.Chk_mixtext.CheckState = CheckState.Unchecked
                   f.Opt_Ext_Sele.Checked = True
                   Extract_VBA.SleepMilliseconds = 1234
                   ' outset_ini writes one key;value line per setting. A01 holds the copy check
                   ' and A02 the mixed-text check. A03 is OFF while pick order is chosen, and A04
                   ' holds the wait in milliseconds.
                   f.outset_ini()
                   Dim lines = File.ReadAllLines(IniPath)
                   Assert.Contains("A01;ON", lines)
                   Assert.Contains("A02;OFF", lines)
                   Assert.Contains("A03;OFF", lines)
                   Assert.Contains("A04;1234", lines)

                   f.Chk_copy_ON.CheckState = CheckState.Unchecked
                   f.Opt_Ext_Obj.Checked = True
                   Extract_VBA.SleepMilliseconds = 200
                   ' The controls are changed first so set_ini can be seen restoring the saved
                   ' values. Err43 stays 0 on a good read, and the saved wait of 1234 is added to
                   ' Form_Ti's list.
                   f.set_ini()
                   Assert.Equal(0, Extract_VBA.Err43)
                   Assert.Equal(CheckState.Checked, f.Chk_copy_ON.CheckState)
                   Assert.False(f.Opt_Ext_Obj.Checked)
                   Assert.Equal(1234, Extract_VBA.SleepMilliseconds)
                   Assert.Contains("1234", My.MyProject.Forms.Form_Ti.Combo_Ti.Items.Cast(Of String))

                   ' Without the file the controls keep what they have.
                   File.Delete(IniPath)
                   f.Chk_copy_ON.CheckState = CheckState.Unchecked
                   f.set_ini()
                   Assert.Equal(CheckState.Unchecked, f.Chk_copy_ON.CheckState)
                   Assert.Empty(Ui.Asked)
                   ' Restores Opt_Ext_Obj, which the read above had turned off.
                   f.Opt_Ext_Obj.Checked = True
               End Sub)
    End Sub

    <Fact>
    Public Sub SettingsMenu_TogglesAndSetsTheWaitTime()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   Dim was = f.mnu_set_copy.Checked
                   ' Each settings item flips its menu tick and the matching check box, and is
                   ' clicked a second time to put both back.
                   f.mnu_set_copy.PerformClick()
                   Assert.Equal(Not was, f.mnu_set_copy.Checked)
                   Assert.Equal(If(was, CheckState.Unchecked, CheckState.Checked), f.Chk_copy_ON.CheckState)
                   f.mnu_set_copy.PerformClick()

                   was = f.mnu_set_mixtext.Checked
                   f.mnu_set_mixtext.PerformClick()
                   Assert.Equal(If(was, CheckState.Unchecked, CheckState.Checked), f.Chk_mixtext.CheckState)
                   f.mnu_set_mixtext.PerformClick()

                   Extract_VBA.SleepMilliseconds = 200
                   ' Form_Ti opens showing the current wait and takes TopMost from the main form
                   ' while it is open.
                   f.mnu_Set_Ti.PerformClick()
                   Dim ti = My.MyProject.Forms.Form_Ti
                   Assert.True(ti.Visible)
                   Assert.False(f.TopMost)
                   Assert.Contains("1000", ti.Combo_Ti.Items.Cast(Of String))
                   Assert.Equal("200", ti.Combo_Ti.Text)

                   ' Only digits, backspace and the point get through.
                   Dim letter As New KeyPressEventArgs("a"c)
                   ' Combo_Ti_KeyPress is non-public, so it is called through reflection with a
                   ' letter. Handled = True means the key is dropped.
                   GetType(Form_Ti).GetMethod("Combo_Ti_KeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(ti, {ti.Combo_Ti, letter})
                   Assert.True(letter.Handled)

                   ti.Combo_Ti.Text = "500"
                   ' Run stores the wait, hands TopMost back and closes the form.
                   ti.Cmd_Run.PerformClick()
                   Assert.Equal(500, Extract_VBA.SleepMilliseconds)
                   Assert.True(f.TopMost)
                   Assert.False(ti.Visible)

                   ' Over 10000 asks first; No keeps the form open and the old value, which Cancel then keeps.
                   f.mnu_Set_Ti.PerformClick()
                   ti = My.MyProject.Forms.Form_Ti
                   ti.Combo_Ti.Text = "20000"
                   Ui.Answer("No")
                   ti.Cmd_Run.PerformClick()
                   ' 20000 is over 10000, so exactly one question is asked. No keeps the form open
                   ' and the wait at 500.
                   Assert.Equal({"作図待機時間確認"}, Ui.Asked.ToArray())
                   Assert.True(ti.Visible)
                   ti.Cmd_Cancel.PerformClick()
                   Assert.Equal(500, Extract_VBA.SleepMilliseconds)

                   ' Yes takes it.
                   f.mnu_Set_Ti.PerformClick()
                   ti = My.MyProject.Forms.Form_Ti
                   ti.Combo_Ti.Text = "20000"
                   Ui.Answer("Yes")
                   ti.Cmd_Run.PerformClick()
                   Assert.Equal(20000, Extract_VBA.SleepMilliseconds)
               End Sub)
    End Sub

    <Fact>
    Public Sub SecondCopy_SaysItIsRunningAndEnds()
        ' Two copies as a user starts them (bash start): through a launcher named after the program.
        Dim folder = Path.GetDirectoryName(IniPath)
        ' A copy of the executable running the tests is saved in the program folder under the name
        ' Extract and started with Extract.exe as its argument.
        Dim launcher = Path.Combine(folder, "Extract")
        File.Copy(Process.GetCurrentProcess().MainModule.FileName, launcher, True)
        Dim start As New ProcessStartInfo(launcher, "Extract.exe") With {.WorkingDirectory = folder, .UseShellExecute = False}
        Using first = Process.Start(start)
            Try
                ' Three seconds let the first copy start before the second is launched.
                Threading.Thread.Sleep(3000)
                Using second = Process.Start(start)
                    ' Its message box, titled with the program's name, is answered with Enter.
                    Dim find = Process.Start(New ProcessStartInfo("timeout", "20 xdotool search --sync --onlyvisible --name ^Extract$") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                    Dim box = find.StandardOutput.ReadLine()
                    Assert.NotNull(box)
                    Process.Start("xdotool", "windowfocus " & box & " key Return").WaitForExit()
                    ' After the message is dismissed, the second copy must exit within 10 seconds
                    ' while the first keeps running.
                    Assert.True(second.WaitForExit(10000))
                    Assert.False(first.HasExited)
                End Using
            Finally
                ' The first copy is killed whether or not the asserts pass.
                first.Kill()
            End Try
        End Using
    End Sub

End Class
