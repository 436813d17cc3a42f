''' <summary>Step 1, Form2: the chart, harbour lines, quay nodes and depths, contours and grid.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class SeaMapTests
    <Test>
    Public Sub NewCaseWritesTheChartAndReloadReadsItBackWithTheGrid()
        Dim f = NewChart()
        ' A new chart is written as eight "value,name" lines in this order: a 400 by 300 picture,
        ' eight grid nodes a side, start depth zero, and no harbour or contour lines yet.
        Assert.That(Lines(".chart"), [Is].EqualTo({"400,x_length", "300,y_length", "400,crtx", "300,crty", "8,NyGrid",
                                                  "0,depStart", "0,layoutline", "0,contourline"}))
        IO.File.WriteAllLines(Map & ".chart", {"400,x", "300,y", "400,c", "300,c", "7,N", "12,d", "0,l", "0,c"})
        ' 42 nodes with the first field running 1 to 6 and the second 1 to 7, so node (i, j) comes
        ' from k = (i - 1) * 7 + (j - 1) and holds depth -k.
        IO.File.WriteAllLines(Map & ".grid", Enumerable.Range(0, 42).Select(Function(k) $"{k \ 7 + 1},{k Mod 7 + 1},-{k},GridDepth"))
        Press(f, "Button1", "0", "1")
        ' The first field of the grid file tops out at 6, and the box shows 6, not the 7 of the
        ' chart's N line.
        Assert.That(Box(f, "GridX"), [Is].EqualTo("6"))
        Assert.That(Box(f, "tb_depStart"), [Is].EqualTo("12"))
        ' (2, 3) is k = 1 * 7 + 2 = 9, so its depth is -9.
        Assert.That(f.Depth(2, 3), [Is].EqualTo(-9))
    End Sub

    <Test>
    Public Sub HarbourLineThenEnddWritesLayoutQuayNodesAndQuayDepths()
        Dim f = NewChart()
        HarbourLine(f)
        Assert.That(Lines("_1.layout"), [Is].EqualTo({"300,0,-5,1", "280,150,-8,2", "300,300,-5,3"}))
        ' One harbour line of 3 points is counted, and its quay line is 7 nodes.
        Assert.That(Lines(".chart"), Has.Member("1,layoutline").And.Member("3,layout_dki(1)").And.Member("7,quaynode_dki(1)"))
        ' Each 150 px leg is split into three 50 px steps, with x and depth interpolated and x
        ' rounded: 300 + (280 - 300) / 3 gives 293, and -5 + (-8 + 5) / 3 gives -6.
        Assert.That(Lines("_1.quaynode"), [Is].EqualTo({"300,0,-5,1", "293,50,-6,2", "287,100,-7,3", "280,150,-8,4",
                                                       "287,200,-7,5", "293,250,-6,6", "300,300,-5,7"}))
        ' The quay depths are a contour: depths positive, as the contour files have them.
        Assert.That(Lines("_0.contour")(1), [Is].EqualTo("293,50,6,2"))
    End Sub

    <Test>
    Public Sub QuayButtonsWorkOnTheirOwn()
        Dim f = NewChart()
        HarbourLine(f)
        ' Depths with fractions are interpolated as they stand.
        IO.File.WriteAllLines(Map & "_1.layout", {"300,0,-5.5,1", "280,150,-8.5,2", "300,300,-5,3"})
        Press(f, "tb_quayNode", "OK", "1", "0", "1", "OK")
        ' The first leg stays whole, and the second is split once at its midpoint: x (280 + 300) /
        ' 2 = 290, y (150 + 300) / 2 = 225, depth (-8.5 - 5) / 2 = -6.75.
        Assert.That(Lines("_1.quaynode"), [Is].EqualTo({"300,0,-5.5,1", "280,150,-8.5,2", "290,225,-6.75,3", "300,300,-5,4"}))
        Assert.That(Lines(".chart"), Has.Member("4,quaynode_dki(1)"))
        Press(f, "tb_quayDepth", "OK", "1", "1", "0", "OK")
        ' The quay depths come from the layout points and not from the quay nodes just written, so
        ' 290,225 is absent. The first leg is split once: depth (5.5 + 8.5) / 2 = 7.
        Assert.That(Lines("_0.contour"), [Is].EqualTo({"300,0,5.5,1", "290,75,7,2", "280,150,8.5,3", "300,300,5,4"}))
    End Sub

    <Test>
    Public Sub AppendAndRepairHarbourLines()
        Dim f = Step1()
        Assert.That(Lines("_2.layout"), [Is].EqualTo({"150,95,-4,1", "150,200,-4,2", "220,200,-4,3", "220,95,-4,4"}))
        Assert.That(Lines(".chart"), Has.Member("3,layoutline").And.Member("4,layout_dki(2)").And.Member("4,quaynode_dki(3)"))
        Press(f, "Harborrepair", "2", "OK")
        DrawLine(f, {{150, 100}, {200, 150}, {150, 100}}, {"3", "3", "3"}, {"OK"})
        Press(f, "Endd", "0")
        ' The repair replaces all four old points, the depth of 3 is stored as -3, and the closing
        ' point that repeats the first is kept.
        Assert.That(Lines("_2.layout"), [Is].EqualTo({"150,100,-3,1", "200,150,-3,2", "150,100,-3,3"}))
        Assert.That(Lines(".chart"), Has.Member("3,layoutline").And.Member("3,layout_dki(2)"))
    End Sub

    <Test>
    Public Sub ContoursNewAppendAndRepair()
        Dim f = Step1()
        Assert.That(Lines("_1.contour"), [Is].EqualTo({"60,5,10,1", "60,100,10,2", "60,200,10,3", "60,295,10,4"}))
        Assert.That(Lines("_2.contour")(0), [Is].EqualTo("210,5,6,1"))
        Assert.That(Lines(".chart"), Has.Member("2,contourline").And.Member("4,contour_dki(2)"))
        ' The quay depth contour is kept to check later that contour jobs leave it alone.
        Dim quay = Lines("_0.contour")
        ' An empty answer that is not ended is asked again.
        Press(f, "Contour_append", "OK", "", "No", "3", "8", "OK")
        DrawLine(f, {{120, 5}, {120, 295}})
        Press(f, "Endd")
        ' Contour 3 holds just the two drawn points at the given depth, numbered from 1.
        Assert.That(Lines("_3.contour"), [Is].EqualTo({"120,5,8,1", "120,295,8,2"}))
        Assert.That(Lines(".chart"), Has.Member("3,contourline").And.Member("2,contour_dki(3)"))
        Press(f, "Contour_repair", "OK", "", "No", "1", "", "No", "11", "OK")
        DrawLine(f, {{40, 5}, {40, 295}})
        Press(f, "Endd")
        ' The repaired contour replaces all four old points of contour 1.
        Assert.That(Lines("_1.contour"), [Is].EqualTo({"40,5,11,1", "40,295,11,2"}))
        Assert.That(Lines(".chart"), Has.Member("2,contour_dki(1)"))
        Assert.That(Lines("_0.contour"), [Is].EqualTo(quay), "the quay depths stay")
    End Sub

    <Test>
    Public Sub AllEndSavesTheChart()
        Dim f = Step1()
        IO.File.Delete(Map & ".chart")
        Press(f, "All_end")
        ' All_end writes the chart again from what the form holds, even after the file has gone.
        Assert.That(Lines(".chart"), Has.Member("3,layoutline").And.Member("2,contourline"))
        Assert.That(Box(f, "tb_layoutline"), [Is].EqualTo("3"))
    End Sub

    <Test>
    Public Sub GridDepthsFollowTheNearestContours()
        Step1()
        Dim grid = Lines(".grid")
        ' With 8 grid nodes a side the grid file has 64 lines.
        Assert.That(grid, Has.Length.EqualTo(8 * 8))
        ' Columns lie 57 px apart: 1 and 2 take the start depth, 3 (x = 114) is nearest the 10 m
        ' contour at x = 60 and 4 (x = 171) the 6 m contour at x = 210.
        Assert.That(grid(0), [Is].EqualTo("1,1,-12.00,GridDepth"))
        ' Lines are ordered by the first field, then the second, so index 2 * 8 + 3 is node (3,
        ' 4).
        Assert.That(grid(2 * 8 + 3), [Is].EqualTo("3,4,-10.00,GridDepth"))
        Assert.That(grid(3 * 8 + 3), [Is].EqualTo("4,4,-6.00,GridDepth"))
        ' Column 6 (x = 286) lies beside the quay, 5 to 8 m deep.
        For Each line In grid.Skip(5 * 8).Take(8)
            ' The third field is the depth.
            Assert.That(Val(line.Split(","c)(2)), [Is].InRange(-8, -5), line)
        Next
    End Sub

    <Test>
    Public Sub AnyDepthShowsTheClickedDepthAndEnddRewritesTheGrid()
        Dim f = Step1()
        Press(f, "Any")
        ClickPicture(f, 170, 120)
        ' A click at (170, 120) reads a depth between the 6 m and 8 m depths the chart holds.
        Assert.That(Val(Box(f, "WaterDepth")), [Is].InRange(-7, -6))
        IO.File.Delete(Map & ".grid")
        Press(f, "Endd")
        ' Endd builds the whole grid again, all 64 nodes.
        Assert.That(Lines(".grid"), Has.Length.EqualTo(64))
    End Sub

    <Test>
    Public Sub AnyDepthIsTheBilinearValueOfTheCell()
        Dim f = NewChart()
        ' 8 x 8 grid nodes, 400 / 7 px apart along x and 300 / 7 along y: (100, 130) lies 0.75 of
        ' its cell along x and 0.03 along y.
        For Each along In {"x", "y"}
            ' On the first pass the depth is minus the first index less one, and on the second it
            ' is minus the second index less one, so the bilinear value is just the cell position.
            IO.File.WriteAllLines(Map & ".grid", Enumerable.Range(0, 64).Select(
                Function(k) $"{k \ 8 + 1},{k Mod 8 + 1},-{If(along = "x", k \ 8, k Mod 8)},GridDepth"))
            Press(f, "Any")
            ClickPicture(f, 100, 130)
            ' 100 * 7 / 400 = 1.75 gives -1.75, and 130 * 7 / 300 = 3.033 gives -3.03 shown to two
            ' places.
            Assert.That(Box(f, "WaterDepth"), [Is].EqualTo(If(along = "x", "-1.75", "-3.03")), along)
        Next
    End Sub

    <Test>
    Public Sub PlotPerspectiveAndEndRunThrough()
        Dim f = Step1()
        Press(f, "Plot", "1", "1", "1", "1")
        Press(f, "Bt_perspective")
        Press(f, "EndSeaMap")
        ' EndSeaMap hides the form.
        Assert.That(f.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub AnEmptyAnswerEndsTheJobWithoutWriting()
        Dim f = NewChart()
        ' An empty answer followed by "Yes" ends the job.
        Press(f, "Contour_new", "", "Yes")
        Assert.That(IO.File.Exists(Map & "_1.contour"), [Is].False)
        Press(f, "Harborappend", "", "Yes")
        ' No layout file is left in the h folder.
        Assert.That(IO.Directory.GetFiles("h", "*.layout"), [Is].Empty)
    End Sub

    <Test>
    Public Sub APointEndedAtAnEmptyDepthIsDroppedFromTheLine()
        Dim f = NewChart()
        Press(f, "Harbornew", "OK")
        ClickPicture(f, 10, 10, MouseButtons.Right, {"OK"})
        ClickPicture(f, 300, 0)
        ClickPicture(f, 300, 0, , {"Yes", "5"})
        ClickPicture(f, 280, 150, , {"Yes", "", "Yes"})
        ClickPicture(f, 300, 300, , {"Yes", "5"})
        Press(f, "Endd", "0")
        ' The point at (280, 150), ended on an empty depth, is gone, and the points left are
        ' numbered 1 and 2 again.
        Assert.That(Lines("_1.layout"), [Is].EqualTo({"300,0,-5,1", "300,300,-5,2"}))
        Assert.That(Lines(".chart"), Has.Member("2,layout_dki(1)"))
    End Sub

    <Test>
    Public Sub ANewContourBeforeTheLastIsEndedKeepsTheLastOne()
        Dim f = NewChart()
        Press(f, "Contour_new", "", "No", "10", "OK")
        DrawLine(f, {{60, 5}, {60, 295}})
        Press(f, "Contour_new", "6", "OK")
        DrawLine(f, {{210, 5}, {210, 295}})
        Press(f, "Endd")
        ' Starting a new contour saves the one still open, so both files are written in full.
        Assert.That(Lines("_1.contour"), [Is].EqualTo({"60,5,10,1", "60,295,10,2"}))
        Assert.That(Lines("_2.contour"), [Is].EqualTo({"210,5,6,1", "210,295,6,2"}))
    End Sub
End Class
