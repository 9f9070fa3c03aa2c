' Event handlers on the main form that recolour a toggled control by its checked state, enable two
' combo boxes only while Chk_Zu_Draw is ticked, and focus DataGridView1 when menus open.
Imports System.ComponentModel

Partial Friend Class Form_main
    Inherits System.Windows.Forms.Form

    Private Sub Opt_Pline_CheckedChanged(sender As Object, e As EventArgs)
        ' Sender is late-bound, so it must expose Checked, ForeColor and BackColor; OLE colours
        ' are BGR, so &HFF is red text on light yellow.
        If sender.Checked = True Then
            sender.ForeColor = ColorTranslator.FromOle(&HFF)
            sender.BackColor = ColorTranslator.FromOle(&H80FFFF)
        Else
            sender.ForeColor = ColorTranslator.FromOle(&H0)
            sender.BackColor = ColorTranslator.FromOle(&HFFFFC0)
        End If
    End Sub

    Private Sub Chk_Zu_Draw_CheckedChanged(sender As Object, e As EventArgs) Handles Chk_Zu_Draw.CheckedChanged
        If sender.Checked = True Then
            ' Both combo boxes follow the check box's state together.
            Cmb_MCD.Enabled = True
            Cmb_Scale.Enabled = True
        Else
            Cmb_MCD.Enabled = False
            Cmb_Scale.Enabled = False
        End If
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Select gives the grid input focus as the context menu opens.
        DataGridView1.Select()
    End Sub

    Private Sub MnuEdit_DropDownOpened(sender As Object, e As EventArgs) Handles mnuEdit.DropDownOpened
        DataGridView1.Select()
    End Sub

End Class
