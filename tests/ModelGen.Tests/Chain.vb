''' <summary>
''' The small chart that every step works on, made as a user makes it: a 400 x 300 image, one
''' harbour line from the top edge to the bottom edge at x = 280..300, two breakwaters (layout
''' lines 2 and 3: a rectangle whose closing side, from (220, 95) back to (150, 95), passes 5 px
''' below the grid node (200, 90), and a diamond whose edges pass through grid nodes), two
''' contours (10 m at x = 60, 6 m at x = 210) and the grid depths.
''' </summary>
Public Module Chain
    Public Const Map As String = "h/h"

    Public Sub SetBoxes(form As Form, ParamArray pairs() As String)
        For k = 0 To pairs.Length - 1 Step 2
            form.Controls.Find(pairs(k), True)(0).Text = pairs(k + 1)
        Next
    End Sub

    Public Function Box(form As Form, name As String) As String
        Return form.Controls.Find(name, True)(0).Text
    End Function

    Public Function Lines(suffix As String) As String()
        Return IO.File.ReadAllLines(Map & suffix)
    End Function

    ''' <summary>Step 1, 確定 with answer 1: a new case with its .chart and the given grid rows.</summary>
    Public Function NewChart(Optional rows As String = "8") As Global.ModelGen.Form2
        NewWorkDir()
        Dim menu = Restart()
        menu.Show()
        Press(menu, "SeaMap")
        Dim f = menu.Form_SeaMap
        Using bmp As New Bitmap(400, 300)
            bmp.Save("h.png", Imaging.ImageFormat.Png)
        End Using
        SetBoxes(f, "Fname", "h.png", "Map", Map, "Folder", "h", "ScreenX", "400", "ScreenY", "300",
                 "Xlength", "400", "Ylength", "300", "GridY", rows)
        Press(f, "Button1", "1", "0")
        Return f
    End Function

    ''' <summary>Clicks a line of points after the right click and the double start click.</summary>
    Public Sub DrawLine(f As Form, points(,) As Integer, Optional depths() As String = Nothing, Optional after() As String = Nothing)
        ClickPicture(f, 10, 10, MouseButtons.Right, {"OK"})
        ClickPicture(f, points(0, 0), points(0, 1))
        For k = 0 To points.GetLength(0) - 1
            Dim replies = If(depths Is Nothing, {}, {"Yes", depths(k)})
            ClickPicture(f, points(k, 0), points(k, 1), , replies.Concat(If(after, {})).ToArray())
        Next
    End Sub

    ''' <summary>港形 (or 港形追加 as line 1) with three points, then 單項確定 with 2 quay nodes per segment.</summary>
    Public Sub HarbourLine(f As Form, Optional append As Boolean = False)
        If append Then Press(f, "Harborappend", "1", "OK") Else Press(f, "Harbornew", "OK")
        DrawLine(f, {{300, 0}, {280, 150}, {300, 300}}, {"5", "8", "5"})
        Press(f, "Endd", "1", "OK", "1", "2", "2", "OK", "OK", "1", "2", "2", "OK")
    End Sub

    ''' <summary>港形追加 of a layout line, a breakwater given by its four corners, with its quay nodes there.</summary>
    Public Sub Breakwater(f As Form, line As Integer, corners(,) As Integer)
        Press(f, "Harborappend", CStr(line), "OK")
        DrawLine(f, corners, {"4", "4", "4", "4"})
        Press(f, "Endd", "1", "OK", CStr(line), "0", "0", "0", "OK")
    End Sub

    ''' <summary>等深線 of one depth along x, closed with 單項確定.</summary>
    Public Sub Contour(f As Form, depth As String, x As Integer)
        Press(f, "Contour_new", depth, "OK")
        DrawLine(f, {{x, 5}, {x, 100}, {x, 200}, {x, 295}})
        Press(f, "Endd")
    End Sub

    ''' <summary>3.格點水深製作: start depth 12 m, ratio 0.2, cut-off 2.</summary>
    Public Sub GridDepths(f As Form)
        Press(f, "Grid", "1", "1", "0", "12", "0.2", "2")
    End Sub

    ''' <summary>The whole of step 1 in the order that the form's buttons allow.</summary>
    Public Function Step1() As Global.ModelGen.Form2
        Dim f = NewChart()
        Contour(f, "10", 60)
        Contour(f, "6", 210)
        HarbourLine(f, append:=True)
        GridDepths(f)
        Press(f, "All_end")
        Breakwater(f, 2, {{150, 95}, {150, 200}, {220, 200}, {220, 95}})
        Press(f, "All_end")
        Breakwater(f, 3, {{100, 195}, {60, 225}, {100, 255}, {140, 225}})
        Press(f, "All_end")
        Return f
    End Function

    ''' <summary>Step 2 for one face: Enter, boundary nodes, interior nodes, save.</summary>
    Public Function Step2(face As Integer, Optional ny As String = "11", Optional cutoff As String = "0.4") As Global.ModelGen.Form3
        Dim menu = Ui.Menu
        Press(menu, "NodeGen")
        Dim f = menu.Form_Node
        SetBoxes(f, "Fname", "h.png", "Map", Map, "Folder", "h", "tb_Boundary", CStr(face), "tb_Ny", ny, "tb_Nyb", ny,
                 "tb_Nch", "4", "tb_Nzone", "2", "tb_cutoff", cutoff)
        Press(f, "Eenter")
        Press(f, "BoundaryNode", "0")
        Press(f, "Innnode", "0")
        Press(f, "NodeSave")
        Return f
    End Function

    ''' <summary>Opens a step from the menu on the chart's files and presses its buttons in turn.</summary>
    Private Function RunStep(Of T As Form)(menuButton As String, f As T, face As Integer, ParamArray buttons() As String) As T
        Press(Ui.Menu, menuButton)
        SetBoxes(f, "Fname", "h.png", "Map", Map, "Folder", "h", "tb_Boundary", CStr(face))
        For Each name In buttons
            Press(f, name)
        Next
        Return f
    End Function

    ''' <summary>Step 3 for one face: Enter, triangles, outside ones removed, save.</summary>
    Public Function Step3(face As Integer) As Global.ModelGen.Form4
        Return RunStep("TriAngle", Ui.Menu.Form_TriAngle, face, "Eenter", "Trimesh_Boundary", "RemoveOut", "TriSave")
    End Function

    ''' <summary>Step 4 for one face: Enter, quadrilaterals, save.</summary>
    Public Function Step4(face As Integer) As Global.ModelGen.Form5
        Return RunStep("Square", Ui.Menu.Form_Square, face, "Eenter", "Squmesh", "SquareSave")
    End Function

    ''' <summary>Steps 1 to 4 for the surface and the bed, with the nodes of all five faces.</summary>
    Public Sub Steps1To4()
        Step1()
        For face = 1 To 5
            Step2(face)
        Next
        For face = 1 To 2
            Step3(face)
            Step4(face)
        Next
    End Sub

    ''' <summary>Step 5: Enter, then every face of the model.</summary>
    Public Function Step5() As Global.ModelGen.Form6
        Dim menu = Ui.Menu
        Press(menu, "Tb_model")
        Dim f = menu.Form_Model
        SetBoxes(f, "Fname", "h.png", "Map", Map, "Folder", "h", "tb_NyStart", "7")
        Press(f, "Eenter")
        For Each face In {"Bt_surface", "Bt_seabed", "Bt_start", "Bt_right", "Bt_Harbor", "Bt_left", "Bt_Island"}
            Press(f, face)
        Next
        Return f
    End Function
End Module
