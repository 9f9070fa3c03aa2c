' Stand-in for AutoCAD (host program, not rebuilt): its window. It lists the objects of the open
' drawing; while SelectOnScreen waits it lists those that pass the filter, and the user picks them
' (pick order kept) and presses Enter or OK; Esc or Cancel picks nothing.
Namespace AcadStandIn

    Public Class DrawingWindow
        Inherits System.Windows.Forms.Form

        Friend WithEvents Objects As New ListBox
        Friend WithEvents Prompt As New Label
        Friend WithEvents OK_Button As New Button
        Friend WithEvents Cancel_Button As New Button
        Private Offered As List(Of AcadEntity)
        Private ReadOnly Order As New List(Of Integer)

        Public Sub New()
            ClientSize = New Size(520, 360)
            Prompt.SetBounds(8, 8, 504, 20)
            Objects.SetBounds(8, 32, 504, 284)
            Objects.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            OK_Button.SetBounds(356, 326, 75, 25)
            OK_Button.Text = "OK"
            Cancel_Button.SetBounds(437, 326, 75, 25)
            Cancel_Button.Text = "Cancel"
            AcceptButton = OK_Button
            CancelButton = Cancel_Button
            Controls.AddRange({Prompt, Objects, OK_Button, Cancel_Button})
            ShowAll()
        End Sub

        ''' <summary>Lists every object of the drawing; nothing is picked.</summary>
        Public Sub ShowAll()
            Text = New AcadApplication().Caption
            Prompt.Text = "Command:"
            Objects.SelectionMode = SelectionMode.None
            Objects.Items.Clear()
            For Each e In AcadApplication.Document.Dwg.Entities
                Objects.Items.Add(e.ToString())
            Next
            OK_Button.Enabled = False
            Cancel_Button.Enabled = False
        End Sub

        ''' <summary>Waits for the user's picks among the offered objects, in a window of its own.</summary>
        Public Shared Function Pick(ByVal offer As List(Of AcadEntity)) As List(Of AcadEntity)
            Using w As New DrawingWindow()
                w.Offered = offer
                w.Prompt.Text = "Select objects:"
                w.Objects.Items.Clear()
                w.Objects.SelectionMode = SelectionMode.MultiSimple
                For Each e In offer
                    w.Objects.Items.Add(e.ToString())
                Next
                w.OK_Button.Enabled = True
                w.Cancel_Button.Enabled = True
                Dim picked As New List(Of AcadEntity)
                If w.ShowDialog() = DialogResult.OK Then
                    For Each i In w.Order
                        picked.Add(offer(i))
                    Next
                End If
                Return picked
            End Using
        End Function

        ' Keeps the order in which the objects were picked.
        Private Sub Objects_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Objects.SelectedIndexChanged
            If Offered Is Nothing Then Return
            Order.RemoveAll(Function(i) Not Objects.SelectedIndices.Contains(i))
            For Each i As Integer In Objects.SelectedIndices
                If Not Order.Contains(i) Then Order.Add(i)
            Next
        End Sub

        Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
            DialogResult = DialogResult.OK
        End Sub

        Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
            DialogResult = DialogResult.Cancel
        End Sub

    End Class

End Namespace
