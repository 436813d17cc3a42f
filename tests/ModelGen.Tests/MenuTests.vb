''' <summary>
''' Checks the main menu form. Each step button is pressed, its form hidden and the button pressed
''' again, and the very same form instance must be visible again. The startup path is run and then
''' ended from a timer that clicks Button1 on Form1. Both tests show Windows Forms, so they run on
''' an STA thread.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class MenuTests
    <Test>
    Public Sub EachStepButtonShowsItsOneForm()
        Dim menu = Ui.Menu
        menu.Show()
        Dim steps As New Dictionary(Of String, Func(Of Form)) From {
            {"SeaMap", Function() menu.Form_SeaMap}, {"NodeGen", Function() menu.Form_Node},
            {"TriAngle", Function() menu.Form_TriAngle}, {"Square", Function() menu.Form_Square},
            {"Tb_model", Function() menu.Form_Model}}
        For Each s In steps
            Dim first = s.Value.Invoke()
            Press(menu, s.Key)
            Assert.That(first.Visible, s.Key)
            first.Hide()
            Press(menu, s.Key)
            Assert.That(s.Value.Invoke(), [Is].SameAs(first), s.Key)
            Assert.That(first.Visible, s.Key)
            first.Hide()
        Next
    End Sub

    <Test>
    Public Sub TheProgramStartsOnTheMenuAndButton1EndsIt()
        Dim seen As String = Nothing
        Dim quit As New Timer With {.Interval = 200}
        AddHandler quit.Tick, Sub()
                                  quit.Stop()
                                  Dim main = Application.OpenForms.Cast(Of Form)().First(Function(f) f.Name = "Form1")
                                  seen = main.Name
                                  CType(main.Controls("Button1"), Button).PerformClick()
                              End Sub
        quit.Start()
        ' Run blocks in the message loop until the main form closes. The timer, started before it,
        ' does the check and the click 200 ms in. The asserts below are reached only after Button1
        ' has ended the loop.
        Global.ModelGen.My.MyProject.Application.Run({})
        Assert.That(seen, [Is].EqualTo("Form1"))
        Assert.That(Application.OpenForms.Cast(Of Form)().Any(Function(f) f.Name = "Form1"), [Is].False)
    End Sub
End Class
