''' <summary>
''' Drives the main form inside Ui.Run and checks the condition menus and the help entries. Each
''' condition menu item selects its option button, shows its own frame and hides or disables the
''' others. The frame's context menu ticks or clears only the kinds in that frame. The About box and
''' Dialog1 take TopMost from the main form while they are open and give it back when they close.
''' The help check reads the file's first bytes directly and needs no form.
''' </summary>
Public Class ConditionTests

    <Fact>
    Public Sub ConditionMenu_SwitchesTheOptionAndItsFrame()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   ' Chk_PolyKL is enabled under the length condition and disabled again once the
                   ' centroid condition is chosen below.
                   f.mnuCond_length.PerformClick()
                   Assert.True(f.Opt_Ext_length.Checked)
                   Assert.True(f.Fra_length_Option.Visible)
                   Assert.False(f.Fra_Ext_chk.Visible)
                   Assert.True(f.Chk_PolyKL.Enabled)
                   Assert.StartsWith("※【長さ】", f.Lbl_help.Text)

                   f.mnuCond_Zushin.PerformClick()
                   Assert.True(f.Fra_Zu_Option.Visible)
                   Assert.False(f.Chk_PolyKL.Enabled)
                   f.mnuCond_Dim.PerformClick()
                   Assert.True(f.Chk_Dim_Mea.Enabled)
                   Assert.False(f.Fra_Zu_Option.Visible)
                   f.mnuCond_Text.PerformClick()
                   Assert.True(f.Opt_Ext_Text.Checked)
               End Sub)
    End Sub

    <Fact>
    Public Sub FrameMenu_TicksAndClearsAllKindsOfThatFrame()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   f.mnuCond_XYZ.PerformClick()
                   Dim kinds = {f.Chk_XYZ_Line, f.Chk_XYZ_Poly, f.Chk_XYZ_3DPoly, f.Chk_XYZ_Point,
                                f.Chk_XYZ_Text, f.Chk_XYZ_Mtext, f.Chk_XYZ_Block, f.Chk_XYZ_circle}
                   ' The frame is right-clicked before each menu item is used. Chk_leng_line
                   ' belongs to another frame, so it must stay unticked after the XYZ frame's
                   ' select-all.
                   Ui.RightClick(f.Fra_XYZ_Option)
                   f.全て選択ToolStripMenuItem.PerformClick()
                   f.ContextMenuStrip2.Close()
                   Assert.All(kinds, Sub(c) Assert.True(c.Checked))
                   Assert.False(f.Chk_leng_line.Checked)

                   Ui.RightClick(f.Fra_XYZ_Option)
                   f.全て解除SToolStripMenuItem.PerformClick()
                   f.ContextMenuStrip2.Close()
                   Assert.All(kinds, Sub(c) Assert.False(c.Checked))
                   ' Leaves the form in the text condition when the test ends.
                   f.mnuCond_Text.PerformClick()
               End Sub)
    End Sub

    <Fact>
    Public Sub HelpFile_IsACompiledHelpFileBesideTheProgram()
        ' mnuhelp_help_Click opens Extractのヘルプ.chm in the program's own folder.
        Dim help = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Form_main).Assembly.Location), "Extractのヘルプ.chm")
        Assert.True(IO.File.Exists(help))
        Dim head(3) As Byte
        Using s = IO.File.OpenRead(help)
            s.Read(head, 0, 4)
        End Using
        ' A compiled HTML help file starts with the four ASCII bytes ITSF, so a file of another
        ' format fails here even when it has the right name.
        Assert.Equal("ITSF", Text.Encoding.ASCII.GetString(head))
    End Sub

    <Fact>
    Public Sub AboutBoxAndDialog1_OpenAndGiveTopMostBack()
        Ui.Run(Sub()
                   Dim f = Ui.Main
                   ' TopMost is set first so the test can see the About box clear it while open
                   ' and OK restore it.
                   f.TopMost = True
                   f.mnuhelp_About.PerformClick()
                   Dim about = My.MyProject.Forms.AboutBox1
                   Assert.True(about.Visible)
                   Assert.False(f.TopMost)
                   ' Title, version, copyright, company, a blank line and the description.
                   Dim lines = about.Lbl_Info.Text.Split({vbCrLf}, StringSplitOptions.None)
                   Assert.Equal({"Extract", "Copyright © BRABETRA", "BRABETRA", ""}, {lines(0), lines(2), lines(3), lines(4)})
                   Assert.NotEmpty(lines(5))
                   about.OKButton.PerformClick()
                   Assert.True(f.TopMost)

                   f.Cmd_Part.PerformClick()
                   Dim d = My.MyProject.Forms.Dialog1
                   Assert.True(d.Visible)
                   Assert.False(f.TopMost)
                   ' Cancel must set DialogResult.Cancel and, like OK on the About box, return
                   ' TopMost to the main form.
                   d.Cancel_Button.PerformClick()
                   Assert.Equal(DialogResult.Cancel, d.DialogResult)
                   Assert.True(f.TopMost)
               End Sub)
    End Sub

End Class
