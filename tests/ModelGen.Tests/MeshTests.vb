''' <summary>
''' Steps 3 to 5, Form4 to Form6, on the chart of step 1 and the nodes of step 2: triangles and
''' quadrilaterals of the surface and the bed, then the 3-D model and the wave model's input.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class MeshTests
    Private model As Global.ModelGen.Form6

    <OneTimeSetUp>
    Public Sub BuildTheWholeChain()
        Steps1To4()
        model = Step5()
        Press(model, "ModelSave")
        SetBoxes(model, "Tb_NocoastR", "2", "Tb_NobreakR", "2", "Tb_NobreakL", "3", "Tb_NocoastL", "1", "Tb_fr", "0.003")
        Press(model, "CalcuData")
    End Sub

    Private Shared Function Rows(suffix As String, label As String) As String()()
        Return Lines(suffix).Select(Function(l) l.Split(","c)).Where(Function(p) p.Last() = label).ToArray()
    End Function

    Private Shared Function Area(p As IList(Of Double())) As Double
        Dim s = 0.0
        For k = 0 To p.Count - 1
            Dim a = p(k), b = p((k + 1) Mod p.Count)
            s += a(0) * b(1) - b(0) * a(1)
        Next
        Return s / 2
    End Function

    ' The quay line runs from (300, 0) to (280, 150) to (300, 300).
    Private Shared Function QuayX(y As Double) As Double
        Return 280 + 20 * Math.Abs(y - 150) / 150
    End Function

    <Test>
    Public Sub TrianglesCoverTheWaterInsideTheQuayWithTheirOwnNodes()
        Dim tri = Menu.Form_TriAngle
        Dim total = CInt(Box(tri, "tb_totalN"))
        Assert.That(total, [Is].EqualTo(CInt(Box(tri, "tb_outboundN")) + CInt(Box(tri, "tb_innboundN")) +
                                        CInt(Box(tri, "tb_innerNodeN")) + CInt(Box(tri, "tb_point"))))
        For Each face In {"surface", "bed"}
            Dim xyz = Rows(".TriDATA_" & face, "XYZ-Real").ToDictionary(Function(p) CInt(p(4)), Function(p) {Val(p(0)), Val(p(1))})
            Dim kept = Rows(".TriDATA_" & face, "VV").Where(Function(p) p(0) <> "0").Select(Function(p) p.Take(3).Select(Function(n) CInt(n)).ToArray()).ToList()
            Assert.That(kept.SelectMany(Function(t) t), [Is].All.InRange(1, total), face)
            Dim covered = 0.0
            For Each t In kept
                Dim corners = t.Select(Function(n) xyz(n)).ToList()
                Dim cx = corners.Average(Function(c) c(0)), cy = corners.Average(Function(c) c(1))
                Assert.That(cx, [Is].LessThan(QuayX(cy)), $"{face} triangle {String.Join(" ", t)} beyond the quay")
                covered += Math.Abs(Area(corners))
            Next
            ' The water, 87000 px² inside the quay less the breakwaters' 7000 and 1200, is covered once.
            Assert.That(covered, [Is].EqualTo(78800).Within(0.5), face)
            ' Each node lists the kept elements around it, and only those.
            Dim vv = Rows(".TriDATA_" & face, "VV").ToDictionary(Function(p) p(3), Function(p) p.Take(3).ToArray())
            For Each nb In Rows(".TriDATA_" & face, "NEI")
                Assert.That(vv(nb(0)), Has.Member(nb(1)), $"{face} node {nb(1)} element {nb(0)}")
            Next
        Next
    End Sub

    <Test>
    Public Sub TriangleButtonsRunOnTheSavedMesh()
        Dim tri = Menu.Form_TriAngle
        Press(tri, "Triplot", "1", "1")
        ' Triplot reads the saved mesh back: the same elements as TriSave wrote.
        Dim saved = Rows(".TriDATA_bed", "VV")
        Assert.That(tri.NELM, [Is].EqualTo(saved.Length))
        Assert.That({tri.VV(7, 1), tri.VV(7, 2), tri.VV(7, 3)}, [Is].EqualTo(saved(6).Take(3).Select(Function(v) CInt(v))))
        Press(tri, "Node_plot", "1")
        Press(tri, "NeiborElm", "5", "1")
        Press(tri, "ADelm", "3", "1")
        Press(tri, "Any")
        ClickPicture(tri, 100, 130)
        Assert.That(Val(Box(tri, "tb_z")), [Is].InRange(-12, -9))
        Press(tri, "Plot")
        Press(tri, "EndTriAngle")
        Assert.That(tri.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub QuadrilateralsSplitTheKeptTrianglesWithSharedMidpoints()
        For Each face In {"surface", "bed"}
            Dim xyz = Rows(".SquareData_" & face, "XYZ").ToDictionary(Function(p) CInt(p(3)), Function(p) {Val(p(0)), Val(p(1)), Val(p(2))})
            Dim quads = Rows(".SquareData_" & face, "VVSQ").Select(Function(p) p.Take(4).Select(Function(n) CInt(n)).ToArray()).ToList()
            Dim triangles = Rows(".TriDATA_" & face, "VV").Where(Function(p) p(0) <> "0").Count()
            ' Three quads a triangle, four a merged pair of triangles.
            Assert.That(quads.Count, [Is].InRange(triangles * 3 \ 2 * 2, triangles * 3), face)
            Assert.That(quads.SelectMany(Function(q) q), [Is].All.InRange(1, xyz.Count), face)
            Dim covered = quads.Sum(Function(q) Math.Abs(Area(q.Select(Function(n) xyz(n)).ToList())))
            Assert.That(covered, [Is].EqualTo(78800).Within(0.5), face)
            ' A midpoint is made once for an edge that two elements share.
            Dim places = xyz.Values.Select(Function(p) $"{p(0):0.0},{p(1):0.0}").ToList()
            Assert.That(places, [Is].Unique, face)
            Assert.That(Box(Menu.Form_Square, "tb_nelm4"), [Is].Not.Empty)
        Next
        Assert.That(Rows(".SquareData_bed", "XYZ").Select(Function(p) Val(p(2))), [Is].All.LessThan(0))
        Assert.That(Rows(".SquareData_surface", "XYZ").Select(Function(p) Val(p(2))), [Is].All.EqualTo(0))
    End Sub

    ' The bilinear depth of the .grid's 8 x 8 nodes (x outer) over the 400 x 300 chart at (x, y).
    Private Shared Function GridDepth(x As Double, y As Double) As Double
        Dim d = Lines(".grid").Select(Function(l) Val(l.Split(","c)(2))).ToArray()
        Dim u = x * 7 / 400, v = y * 7 / 300, i = Math.Floor(u), j = Math.Floor(v)
        u -= i : v -= j
        Return (1 - v) * ((1 - u) * d(i * 8 + j) + u * d(i * 8 + 8 + j)) + v * ((1 - u) * d(i * 8 + j + 1) + u * d(i * 8 + 9 + j))
    End Function

    <Test>
    Public Sub EachQuadNodeListsTheQuadsThatHaveItAsACorner()
        Dim corners = Rows(".SquareData_surface", "VVSQ").SelectMany(Function(q) q.Take(4).Select(Function(n) n & "," & q(4))).ToList()
        Assert.That(Rows(".SquareData_surface", "NEIBOR").Select(Function(p) p(1) & "," & p(0)), [Is].EquivalentTo(corners))
        Assert.That(Rows(".SquareData_surface", "JNB").Select(Function(p) p(1) & "," & p(0)),
                    [Is].EquivalentTo(corners.GroupBy(Function(c) c.Split(","c)(0)).Select(Function(g) g.Key & "," & g.Count())))
    End Sub

    <Test>
    Public Sub SquareButtonsRunOnTheSavedMesh()
        Dim sq = Menu.Form_Square
        Press(sq, "Squareplot", "1", "1")
        Press(sq, "Triplot", "1", "1")
        Press(sq, "Node_plot", "1")
        Press(sq, "Any")
        ClickPicture(sq, 100, 130)
        Assert.That(Val(Box(sq, "tb_z")), [Is].EqualTo(GridDepth(100, 130)).Within(0.01))
        Press(sq, "Plot")
        Press(sq, "EndSquare")
        Assert.That(sq.Visible, [Is].False)
    End Sub

    <Test>
    Public Sub TheModelHoldsEveryFaceWithTheCountsOfItsBoxes()
        Dim heads = Lines(".Model").Where(Function(l) l.EndsWith("Node,Element")).ToList()
        Dim boxes = {"surface", "bed", "start", "right", "Harbor", "left", "inn"}
        Assert.That(heads, Has.Count.EqualTo(7))
        For k = 0 To 6
            Dim p = heads(k).Split(","c)
            Assert.That(p(0), [Is].EqualTo(Box(model, "Node_" & boxes(k))), heads(k))
            Assert.That(p(1), [Is].EqualTo(Box(model, "Elm_" & boxes(k))), heads(k))
        Next
        ' A face of NyStart nodes and zone layers: NyStart * (zone + 1) nodes, (NyStart - 1) * zone elements.
        Assert.That(heads(2), [Does].StartWith("21,12,start"))
        ' The island is the breakwater's ring of 4 nodes, closed, on 3 layers.
        Assert.That(heads(6), [Does].StartWith("15,8,1,"))
    End Sub

    <Test>
    Public Sub TheWaveModelInputSplitsKRAlongTheHarbourByTheBoxes()
        Dim w = Lines("_w3goe.in")
        Assert.That(w(0), [Is].EqualTo("12,Ho"))
        Dim harborE = CInt(Box(model, "Elm_Harbor"))
        Dim kr = w.Where(Function(l) l.Contains(",KR(")).Select(Function(l) l.Split(","c)(0)).ToArray()
        Assert.That(kr, Has.Length.EqualTo(harborE))
        Dim expected = {"0.2", "0.2", "0.5", "0.5"}.Concat(Enumerable.Repeat("0.8", harborE - 8)).Concat({"0.5", "0.5", "0.5", "0.2"})
        Assert.That(kr, [Is].EqualTo(expected))
        Assert.That(w.Where(Function(l) l.Contains(",FR(")).ToArray(), Has.Length.EqualTo(CInt(Box(model, "Elm_bed"))).And.All.StartWith("0.003,"))
    End Sub

    <Test>
    Public Sub ModelButtonsRunOnTheBuiltModel()
        Press(model, "Node_plot", "1")
        Press(model, "Any")
        ClickPicture(model, 100, 130)
        Assert.That(model.depth_xy, [Is].InRange(-12, -9))
        Press(model, "Plot")
        Press(model, "EndModel")
        Assert.That(model.Visible, [Is].False)
    End Sub
End Class
