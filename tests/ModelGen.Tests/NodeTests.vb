''' <summary>Step 2, Form3: the nodes of each face, from the chart of step 1.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class NodeTests
    ''' <summary>
    ''' The shared Form3 left by the last Step2 of setup, which was face 5.
    ''' </summary>
    Private f As Global.ModelGen.Form3

    <OneTimeSetUp>
    Public Sub MakeTheNodesOfEveryFace()
        ' Step 1, then step 2 for all five faces, runs once. The tests read the files these runs
        ' write.
        Step1()
        For face = 1 To 5
            f = Step2(face)
        Next
    End Sub

    Private Shared Function Points(suffix As String) As Double()()
        ' The first three fields of each line as numbers. Val returns 0 for a field that is not
        ' numeric.
        Return Lines(suffix).Select(Function(l) l.Split(","c).Take(3).Select(Function(v) Val(v)).ToArray()).ToArray()
    End Function

    <Test>
    Public Sub EnterWritesTheDimensionFile()
        Assert.That(Lines(".Dimension"), Has.Length.EqualTo(9).And.Member("10,maxlayoutline").And.Member("1000,lte"))
        ' Eleven is the node count given in tb_Ny.
        Assert.That(Box(f, "tb_Nx"), [Is].EqualTo("11"))
    End Sub

    <Test>
    Public Sub SurfaceAndBedRunAroundTheQuayWithTheBreakwatersInside()
        For Each face In {"surface", "bed"}
            Dim outer = Points(".outerBound_" & face)
            ' 11 nodes up the offshore edge, 6 along y = 0, the 7 quay nodes, 6 back along y = crty.
            Assert.That(outer, Has.Length.EqualTo(30), face)
            ' Index 17 is the first quay node, after the 11 offshore and 6 bottom-edge nodes, and
            ' index 23 is the last.
            Assert.That(outer(17).Take(2), [Is].EqualTo({300, 0}), face)
            Assert.That(outer(23).Take(2), [Is].EqualTo({300, 300}), face)
            ' The inner boundaries are numbered right after the 30 outer nodes: 31 to 34 for the
            ' first breakwater and 35 to 38 for the second.
            Assert.That(Lines("_1.innerBound_No_" & face).Select(Function(l) l.Split(","c)(0)), [Is].EqualTo({"31", "32", "33", "34"}))
            Assert.That(Lines("_2.innerBound_No_" & face).Select(Function(l) l.Split(","c)(0)), [Is].EqualTo({"35", "36", "37", "38"}))
            Assert.That(Lines(".totalNode_" & face), Has.Member("30,outerboundN").And.Member("8,innboundtotalN").And.Member("46,innerNodeN"))
        Next
        Dim bed = Points(".outerBound_bed")
        Assert.That(bed(0)(2), [Is].EqualTo(-12), "the offshore edge lies at the start depth")
        ' Index 20 is the fourth of the seven quay nodes, at (280, 150), where HarbourLine gave
        ' the depth 8.
        Assert.That(bed(20)(2), [Is].EqualTo(-8), "the quay node keeps its depth")
        Assert.That(Points(".outerBound_surface").Select(Function(p) p(2)), [Is].All.EqualTo(0))
    End Sub

    <Test>
    Public Sub InteriorNodesLieInTheWaterOutsideBothBreakwaters()
        For Each face In {"surface", "bed"}
            Dim inner = Points(".innerNode_" & face)
            ' Of the 9 x 9 grid nodes, those beyond the quay, inside or on a breakwater or within
            ' the cut-off of a quay node are left out; those beside a breakwater stay.
            Assert.That(inner, Has.Length.EqualTo(46), face)
            For Each p In inner
                ' The node must lie strictly inside the chart and to the left of the quay line,
                ' whose x at y is 280 + 20|y − 150| / 150.
                Assert.That(p(0) > 0 And p(0) < 280 + 20 * Math.Abs(p(1) - 150) / 150 And p(1) > 0 And p(1) < 300, $"{face} {p(0)},{p(1)}")
                ' The node must lie outside the rectangle breakwater, edges included.
                Assert.That(p(0) >= 150 And p(0) <= 220 And p(1) >= 95 And p(1) <= 200, [Is].False, $"{face} {p(0)},{p(1)}")
                ' The diamond has its centre at (100, 225) and half-widths of 40 and 30. A sum of
                ' at most 1 means inside or on its edge, as with (100, 195), where the sum is
                ' exactly 1.
                Assert.That(Math.Abs(p(0) - 100) / 40 + Math.Abs(p(1) - 225) / 30 <= 1, [Is].False, $"{face} {p(0)},{p(1)}")
            Next
        Next
        ' All of the bed's interior nodes lie deeper than 5 m.
        Assert.That(Points(".innerNode_bed").Select(Function(p) p(2)), [Is].All.LessThan(-5))
    End Sub

    <Test>
    Public Sub TheBoardIsARingOfTheStartSectionWithItsZones()
        ' The board's ring has 5 × 2 + 2 × 2 = 14 lines.
        Assert.That(Lines(".outerBound_board"), Has.Length.EqualTo(5 * 2 + 2 * 2))
        Dim inner = Points(".innerNode_board")
        ' Two columns of three nodes, the first at z = −4 and the second at −8, each at y = 75,
        ' 150 and 225.
        Assert.That(inner.Select(Function(p) p(2)), [Is].EqualTo({-4, -4, -4, -8, -8, -8}))
        Assert.That(inner.Select(Function(p) p(1)), [Is].EqualTo({75, 150, 225, 75, 150, 225}))
        ' Numbered after its own 14 ring nodes, with no breakwater nodes of the faces before.
        Assert.That(Lines(".totalNode_board"), Has.Member("15,innerNodeNo(1)"))
    End Sub

    <Test>
    Public Sub SideFacesRunFromTheOffshoreEdgeToTheQuayAndDownToTheBed()
        Dim right = Points(".outerBound_right")
        Dim left = Points(".outerBound_left")
        ' Surface 0 .. quay (8), bed back to x = 0 (7), zones up the offshore edge (2).
        Assert.That(right.Select(Function(p) p(0)), [Is].EqualTo({0, 40, 80, 120, 160, 200, 250, 300, 240, 200, 160, 120, 80, 40, 0, 0, 0}))
        Assert.That(right.Skip(8).Select(Function(p) p(2)), [Is].EqualTo({-5.67, -5.89, -6.8, -9.6, -11.2, -12, -12, -8, -4}))
        ' From the quay's end back to x = 0, down the offshore edge, then the bed to the quay.
        Assert.That(left.Select(Function(p) p(0)), [Is].EqualTo({300, 250, 200, 160, 120, 80, 40, 0, 0, 0, 0, 40, 80, 120, 160, 200, 240}))
        Assert.That(left.Skip(8).Select(Function(p) p(2)), [Is].All.LessThan(0))
        ' The left face's ring numbers are simply 1 to 17, each paired with itself.
        Assert.That(Lines(".outerBound_No_left"), [Is].EqualTo(Enumerable.Range(1, 17).Select(Function(k) $"{k},{k}")))
        Assert.That(left.Select(Function(p) p(1)), [Is].All.EqualTo(300), "the left face lies on y = crty")
    End Sub

    <Test>
    Public Sub NodePlotReadsBackTheSavedBoardAndSideFaces()
        For face = 3 To 5
            f = Step2(face)
            Dim head = Lines(".totalNode_" & {"board", "right", "left"}(face - 3))
            Assert.That({head(0), head(2)}, [Is].EqualTo({"0,NIN", "0,innboundtotalN"}), face.ToString())
            Assert.That(Box(f, "tb_innboundtotalN"), [Is].EqualTo("0"), face.ToString())
            Press(f, "Node_plot", "1")
            ' After Node_plot, the interior count in the box must match the fourth header line of
            ' the saved file.
            Assert.That(Box(f, "tb_innerNodeN") & ",innerNodeN", [Is].EqualTo(head(3)), face.ToString())
        Next
    End Sub
End Class

''' <summary>Form3's jobs driven by clicks on the chart.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class NodeClickTests
    <Test>
    Public Sub InnpointClicksAddNodesThatNodeSaveKeeps()
        Step1()
        For Each face In {1, 2, 4}
            ' Face numbers 1, 2 and 4 map to surface, bed and right.
            Dim name = {"surface", "bed", "", "right"}(face - 1)
            Dim f = Step2(face)
            Press(f, "Innpoint", "OK", "0", "0")
            ClickPicture(f, 10, 10, MouseButtons.Right)
            ' A right click, then two clicks at one point: the same pattern DrawLine uses to start
            ' and place a point.
            ClickPicture(f, 100, 130)
            ClickPicture(f, 100, 130)
            Assert.That(Box(f, "tb_point"), [Is].EqualTo("1"))
            Press(f, "NodeSave")
            Dim saved = Lines(".innerPoint_" & name)
            Assert.That(saved(0), [Is].EqualTo("1,pointN"))
            ' The third field is z: it is 0 on the surface and starts with −1 on the bed. The
            ' empty prefix leaves the right face's z unchecked.
            Assert.That(saved(1), [Does].StartWith("100,130," & {"0,", "-1", "", ""}(face - 1)))
            Assert.That(Lines(".totalNode_" & name), Has.Member("1,pointN"))
        Next
    End Sub

    <Test>
    Public Sub NodePlotAnyDepthPlotAndEnd()
        Step1()
        Dim f = Step2(2)
        Press(f, "Node_plot", "1")
        Press(f, "Any")
        ClickPicture(f, 10, 10, MouseButtons.Right)
        ClickPicture(f, 100, 130)
        ClickPicture(f, 100, 130)
        Assert.That(Val(Box(f, "tb_z")), [Is].InRange(-12, -9))
        Press(f, "Plot")
        Press(f, "EndNode")
        Assert.That(f.Visible, [Is].False)
        ' Opened again, Enter on the emptied face box ends there.
        Press(Menu, "NodeGen")
        Press(f, "Eenter")
        Assert.That(Box(f, "tb_command1"), [Is].EqualTo("未輸入資料"))
    End Sub

    <Test>
    Public Sub AGridOfAnyRowCountGivesDepthsUpToItsFarEdge()
        ' 43 rows on the 300 px chart make cells of 7.14 px, which \ rounds down to 7, and grid
        ' nodes on contour points. The search for contours reaches 20 cell diagonals.
        Dim f = NewChart("43")
        Contour(f, "10", 60)
        HarbourLine(f, append:=True)
        ' The last answer, 20, is the cut-off given to the grid.
        Press(f, "Grid", "1", "1", "0", "12", "0.2", "20")
        Press(f, "Any")
        ' This click is on the bottom edge, y = 300, the far edge of a 43-row grid.
        ClickPicture(f, 100, 300)
        Assert.That(Val(Box(f, "WaterDepth")), [Is].InRange(-12, -5))
        Step2(2)
        Dim bed = Lines(".outerBound_bed").Select(Function(l) l.Split(","c)).Where(Function(p) p(1) = "300")
        ' The bed nodes along y = 300 must have depths between −12 and 0, and at least one must be
        ' below 0.
        Assert.That(bed.Select(Function(p) Val(p(2))), Has.Some.LessThan(0).And.All.InRange(-12, 0))
    End Sub

    <Test>
    Public Sub NodesAreSavedWithTheirFractions()
        Step1()
        Step2(1, "8")
        ' 8 nodes up the offshore edge lie 300 / 7 px apart.
        For Each suffix In {".outerBound_surface", ".totalNode_surface"}
            ' 257.142857 is 300 / 7 × 6 to six decimals, so both files keep the fraction and do
            ' not round it.
            Assert.That(Lines(suffix), Has.Some.StartWith("0,257.142857"), suffix)
        Next
    End Sub

    <Test>
    Public Sub SideFacesGetInteriorNodesInsideTheirRing()
        Step1()
        For Each face In {"right", "left"}
            Step2(If(face = "right", 4, 5), cutoff:="0.1")
            ' The face lies in x-z: its ring runs along the surface, down to the bed and back.
            Dim ring = Lines(".outerBound_" & face).Select(Function(l) l.Split(","c)).Select(Function(p) {Val(p(0)), Val(p(2))}).ToList()
            Dim inner = Lines(".innerNode_" & face).Select(Function(l) l.Split(","c)).Select(Function(p) {Val(p(0)), Val(p(2))}).ToList()
            Assert.That(inner, [Is].Not.Empty, face)
            For Each q In inner
                Dim crossings = 0
                For k = 0 To ring.Count - 1
                    Dim a = ring(k), b = ring((k + 1) Mod ring.Count)
                    ' Even-odd ray cast toward +x. The comparison of the two ends picks edges that
                    ' straddle q's z, and it also skips level edges, whose division by b − a would
                    ' be by zero. For the ring (0,0), (10,0), (10,−10), (0,−10) and q = (5, −5),
                    ' only the edge at x = 10 counts, giving 1, which is odd, so q is inside.
                    If (a(1) > q(1)) <> (b(1) > q(1)) AndAlso q(0) < a(0) + (q(1) - a(1)) * (b(0) - a(0)) / (b(1) - a(1)) Then crossings += 1
                Next
                Assert.That(crossings Mod 2, [Is].EqualTo(1), $"{face} {q(0)},{q(1)}")
            Next
        Next
    End Sub

    <Test>
    Public Sub AnEmptyAnswerEndsBoundaryNodeWithoutWriting()
        Step1()
        Dim f = Step2(1)
        ' The file is deleted first, so finding it still absent afterwards shows that
        ' BoundaryNode, answered with an empty string, wrote nothing.
        IO.File.Delete(Map & ".outerBound_surface")
        Press(f, "BoundaryNode", "", "Yes")
        Assert.That(IO.File.Exists(Map & ".outerBound_surface"), [Is].False)
    End Sub
End Class
