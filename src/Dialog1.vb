''' <summary>
''' A fixed-size, parent-centred OK/Cancel box with no other content. OK or Enter returns
''' DialogResult.OK, Cancel or Esc returns DialogResult.Cancel, and any close sets Form_main topmost
''' again.
''' </summary>
Public Class Dialog1
    Inherits System.Windows.Forms.Form

    Friend WithEvents OK_Button As New Button
    Friend WithEvents Cancel_Button As New Button

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(250, 60)
        Me.Text = "Dialog1"
        OK_Button.SetBounds(82, 20, 75, 23)
        OK_Button.Text = "OK"
        Cancel_Button.SetBounds(163, 20, 75, 23)
        Cancel_Button.Text = "キャンセル"
        Me.AcceptButton = OK_Button
        ' CancelButton makes Esc click Cancel; closing with the title-bar X also gives Cancel from
        ' ShowDialog.
        Me.CancelButton = Cancel_Button
        Me.Controls.Add(OK_Button)
        Me.Controls.Add(Cancel_Button)
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Dialog1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Form_main cleared TopMost before showing this dialog.
        Form_main.TopMost = True
    End Sub

End Class
