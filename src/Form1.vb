''' <summary>
''' Serves as a launcher: constructing it creates one instance each of Form2 through Form6, and each
''' button click shows its matching instance. Button1 closes this form.
''' </summary>
Public Class Form1
    ''' <summary>
    ''' These fields are created along with Form1, and each click handler calls Show on the same
    ''' instance rather than creating a new form.
    ''' </summary>
    Public Form_SeaMap As New Form2
    Public Form_Node As New Form3
    Public Form_TriAngle As New Form4
    Public Form_Square As New Form5
    Public Form_Model As New Form6

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub SeaMap_Click(sender As Object, e As EventArgs) Handles SeaMap.Click
        Form_SeaMap.Show()
    End Sub

    Private Sub NodeGen_Click(sender As Object, e As EventArgs) Handles NodeGen.Click
        Form_Node.Show()
    End Sub

    Private Sub TriAngle_Click(sender As Object, e As EventArgs) Handles TriAngle.Click
        Form_TriAngle.Show()
    End Sub

    Private Sub Square_Click(sender As Object, e As EventArgs) Handles Square.Click
        Form_Square.Show()
    End Sub

    Private Sub Tb_model_Click(sender As Object, e As EventArgs) Handles Tb_model.Click
        Form_Model.Show()
    End Sub

    ''' <summary>
    ''' Only this form is closed here; no other form is closed explicitly.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
