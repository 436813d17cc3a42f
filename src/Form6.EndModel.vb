' Clicking EndModel hides Form1's Form_Model, which makes it invisible but does not close or
' dispose it.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Private Sub EndModel_Click(sender As Object, e As EventArgs) Handles EndModel.Click
        Form1.Form_Model.Hide()
    End Sub
End Class
