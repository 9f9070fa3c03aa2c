' Each test button's click is forwarded directly to a routine in another module; the form keeps no
' state of its own.
Partial Class Form_main
    Inherits System.Windows.Forms.Form

    Private Sub Cmd_test_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_test.Click
        ' Passes Nothing as the only argument, so no object from this form reaches the routine.
        Call FormSet.Cel_Comb_XYZ(Nothing)
    End Sub

    Private Sub Cmd_test2_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Cmd_test2.Click
        Call Extract_VBA.change_text()

    End Sub

End Class
