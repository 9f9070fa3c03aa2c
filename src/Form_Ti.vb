Public Class Form_Ti

    Private Sub Cmd_Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Cancel.Click
        Me.Close()
        ' Undoes the TopMost drop made when this form was opened.
        Form_main.TopMost = True
    End Sub

    Private Sub Cmd_Run_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cmd_Run.Click
        ' Val returns 0 for blank or non-numeric text, so that gives a wait of 0 with no prompt.
        ' The value is stored only after the check, so answering No keeps the old one and leaves the form open.
        If Val(Combo_Ti.Text) > 10000 Then
            If MsgBox("作図待機時間が大きすぎます。本当によろしいですか?", MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "作図待機時間確認") = MsgBoxResult.No Then Exit Sub
        End If
        SleepMilliseconds = Val(Combo_Ti.Text)
        Me.Close()
        Form_main.TopMost = True
    End Sub

    Private Sub Form_Ti_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Each preset is added only once.
        For i = 0 To Form_Ti_List.Count - 1
            If Combo_Ti.Items.Contains(Form_Ti_List(i)) = False Then Combo_Ti.Items.Add(Form_Ti_List(i))
        Next
        Combo_Ti.Text = SleepMilliseconds.ToString

    End Sub

    Private Sub Combo_Ti_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Combo_Ti.KeyPress

        ' Lets through only digits, backspace (vbBack) and the decimal point.
        If (e.KeyChar < "0"c Or e.KeyChar > "9"c) And e.KeyChar <> vbBack And e.KeyChar <> "." Then
            e.Handled = True
        End If

    End Sub

End Class
