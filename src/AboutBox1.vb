Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Lbl_Info As New Label
    Friend WithEvents OKButton As New Button

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(360, 170)
        Lbl_Info.SetBounds(12, 12, 336, 110)
        OKButton.SetBounds(273, 135, 75, 23)
        OKButton.Text = "OK"
        ' Enter clicks OK, which closes the box.
        Me.AcceptButton = OKButton
        Me.Controls.Add(Lbl_Info)
        Me.Controls.Add(OKButton)
    End Sub

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        With My.Application.Info
            Me.Text = .Title & " のバージョン情報"
            Lbl_Info.Text = .Title & vbCrLf & "バージョン " & .Version.ToString & vbCrLf &
                            .Copyright & vbCrLf & .CompanyName & vbCrLf & vbCrLf & .Description
        End With
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub AboutBox1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Form_main cleared TopMost before showing this box.
        Form_main.TopMost = True
    End Sub

End Class
