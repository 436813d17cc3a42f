Imports System.Reflection

''' <summary>
''' Runs the program's forms as a user does: presses the real buttons, clicks on the picture box
''' and answers the InputBox/MsgBox prompts from a timer, in the order given.
''' </summary>
Public Module Ui
    Private ReadOnly answers As New Queue(Of String)
    Private ReadOnly unexpected As New List(Of String)
    Private WithEvents answerer As New Timer With {.Interval = 30}

    ''' <summary>Form1 as the program itself makes it, the main form of My.Application.</summary>
    Public ReadOnly Property Menu As Global.ModelGen.Form1
        Get
            Return Global.ModelGen.My.MyProject.Forms.Form1
        End Get
    End Property

    ''' <summary>A new start of the program: a new menu with new step forms.</summary>
    Public Function Restart() As Global.ModelGen.Form1
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            f.Dispose()
        Next
        Return Menu
    End Function

    ''' <summary>A fresh working directory, as each run of the program starts in one.</summary>
    Public Function NewWorkDir() As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "modelgen-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(dir)
        Environment.CurrentDirectory = dir
        Return dir
    End Function

    ''' <summary>Presses the button, which a user must see enabled, and answers each prompt it opens with the next reply.</summary>
    Public Sub Press(form As Form, name As String, ParamArray replies() As String)
        Dim button = CType(form.Controls.Find(name, True)(0), Button)
        Assert.That(button.Enabled And button.Visible, [Is].True, name & " is disabled or hidden")
        Run(replies, Sub() button.PerformClick())
    End Sub

    ''' <summary>A mouse click at (x, y) on the form's picture box.</summary>
    Public Sub ClickPicture(form As Form, x As Integer, y As Integer, Optional button As MouseButtons = MouseButtons.Left,
                            Optional replies() As String = Nothing)
        Dim box = form.Controls.Find("PictureBox1", True)(0)
        Dim onMouseDown = GetType(Control).GetMethod("OnMouseDown", BindingFlags.Instance Or BindingFlags.NonPublic)
        Run(If(replies, {}), Sub() onMouseDown.Invoke(box, {New MouseEventArgs(button, 1, x, y, 0)}))
    End Sub

    Private Sub Run(replies() As String, action As Action)
        answers.Clear() : unexpected.Clear()
        For Each r In replies : answers.Enqueue(r) : Next
        answerer.Start()
        Try
            action()
        Finally
            answerer.Stop()
        End Try
        Assert.That(unexpected, [Is].Empty, "prompts that had no answer")
        Assert.That(answers, [Is].Empty, "answers that no prompt asked for")
    End Sub

    ' An InputBox gets the reply in its text box and OK; a message box "Yes", "No" or "OK".
    Private Sub Answer(sender As Object, e As EventArgs) Handles answerer.Tick
        For Each f As Form In Application.OpenForms
            If Not f.Modal Then Continue For
            Dim reply As String
            If answers.Count > 0 Then
                reply = answers.Dequeue()
            Else
                unexpected.Add(f.Text & ": " & String.Join(" ", Texts(f)))
                reply = "Yes"
            End If
            Dim boxes = All(f).OfType(Of TextBox)().ToList()
            Dim buttons = All(f).OfType(Of Button)().ToList()
            If boxes.Count > 0 Then
                boxes(0).Text = reply
                CType(f.AcceptButton, Button).PerformClick()
            Else
                ' A reply that names no button of this box is counted and the first button pressed.
                Dim button = buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = reply)
                If button Is Nothing Then unexpected.Add(f.Text & ": no button " & reply) : button = buttons.First()
                button.PerformClick()
            End If
            Exit For
        Next
    End Sub

    Private Function All(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) {k}.Concat(All(k)))
    End Function

    Private Function Texts(f As Form) As IEnumerable(Of String)
        Return All(f).Select(Function(k) k.Text)
    End Function
End Module
