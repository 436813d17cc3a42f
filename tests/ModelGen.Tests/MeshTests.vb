''' <summary>
''' Steps 3 to 5, Form4 to Form6, on the chart of step 1 and the nodes of step 2: triangles and
''' quadrilaterals of the surface and the bed, then the 3-D model and the wave model's input.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class MeshTests
    ''' <summary>
    ''' The Form6 that is built once in setup and shared by every test below, in its state after
    ''' ModelSave and CalcuData.
    ''' </summary>
    Private model As Global.ModelGen.Form6

    <OneTimeSetUp>
    Public Sub BuildTheWholeChain()
        ' All of steps 1 to 5 run once for the fixture. Each test reads the files these runs leave
        ' under the Map prefix, or the forms they leave filled.
        Steps1To4()
        model = Step5()
        Press(model, "ModelSave")
        ' The boxes are set before CalcuData is pressed. The 0.003 in Tb_fr is what every FR line
        ' of _w3goe.in is checked to start with.
        SetBoxes(model, "Tb_NocoastR", "2", "Tb_NobreakR", "2", "Tb_NobreakL", "3", "Tb_NocoastL", "1", "Tb_fr", "0.003")
        Press(model, "CalcuData")
    End Sub

    Friend Shared Function Rows(suffix As String, label As String) As String()()
        ' Splits each line of the file with this suffix at commas and keeps the lines whose last
        ' field equals the label. For example, "12,40,-5,3,XYZ-Real" gives five fields when the
        ' label is XYZ-Real. It is Friend Shared because QuadFractionTests calls it too.
        Return Lines(suffix).Select(Function(l) l.Split(","c)).Where(Function(p) p.Last() = label).ToArray()
    End Function

    Private Shared Function Area(p As IList(Of Double())) As Double
        Dim s = 0.0
        For k = 0 To p.Count - 1
            Dim a = p(k), b = p((k + 1) Mod p.Count)
            ' Shoelace sum; Mod wraps the last corner back to the first. For (0,0), (2,0), (0,2)
            ' the terms are 0, 4 and 0, so the signed area is 4 / 2 = 2. The sign follows the
            ' corner order, so callers take Math.Abs.
            s += a(0) * b(1) - b(0) * a(1)
        Next
        Return s / 2
    End Function

    ' The quay line runs from (300, 0) to (280, 150) to (300, 300).
    Private Shared Function QuayX(y As Double) As Double
        ' Linear in |y − 150|: y = 150 gives 280, y = 0 or 300 gives 300, and y = 75 gives 290.
        Return 280 + 20 * Math.Abs(y - 150) / 150
    End Function

    <Test>
    Public Sub TrianglesCoverTheWaterInsideTheQuayWithTheirOwnNodes()
        Dim tri = Menu.Form_TriAngle
        Dim total = CInt(Box(tri, "tb_totalN"))
        ' tb_totalN must equal the sum of the four counts the form shows: outer boundary, inner
        ' boundary, interior and clicked nodes.
        Assert.That(total, [Is].EqualTo(CInt(Box(tri, "tb_outboundN")) + CInt(Box(tri, "tb_innboundN")) +
                                        CInt(Box(tri, "tb_innerNodeN")) + CInt(Box(tri, "tb_point"))))
        For Each face In {"surface", "bed"}
            ' Node number (fifth field) to x and y, so that the corner numbers of the VV rows can
            ' be looked up.
            Dim xyz = Rows(".TriDATA_" & face, "XYZ-Real").ToDictionary(Function(p) CInt(p(4)), Function(p) {Val(p(0)), Val(p(1))})
            ' VV rows start with three corner numbers. Rows whose first field is 0 are left out,
            ' and only the others count as kept triangles.
            Dim kept = Rows(".TriDATA_" & face, "VV").Where(Function(p) p(0) <> "0").Select(Function(p) p.Take(3).Select(Function(n) CInt(n)).ToArray()).ToList()
            Assert.That(kept.SelectMany(Function(t) t), [Is].All.InRange(1, total), face)
            Dim covered = 0.0
            For Each t In kept
                Dim corners = t.Select(Function(n) xyz(n)).ToList()
                Dim cx = corners.Average(Function(c) c(0)), cy = corners.Average(Function(c) c(1))
                ' Only the centroid is tested, so triangles whose corners lie on the quay line
                ' itself, with x equal to QuayX, still pass.
                Assert.That(cx, [Is].LessThan(QuayX(cy)), $"{face} triangle {String.Join(" ", t)} beyond the quay")
                covered += Math.Abs(Area(corners))
            Next
            ' The water, 87000 px² inside the quay less the breakwaters' 7350 and 2400, is covered once.
            Assert.That(covered, [Is].EqualTo(77250).Within(0.5), face)
            ' Each node lists the kept elements around it, and only those.
            Dim vv = Rows(".TriDATA_" & face, "VV").ToDictionary(Function(p) p(3), Function(p) p.Take(3).ToArray())
            ' NEI rows are (element, node). vv is keyed by the element number in the fourth field
            ' of every VV row, so ToDictionary requires those numbers to be unique, and Has.Member
            ' checks that the node is one of that element's three corners.
            For Each nb In Rows(".TriDATA_" & face, "NEI")
                Assert.That(vv(nb(0)), Has.Member(nb(1)), $"{face} node {nb(1)} element {nb(0)}")
            Next
        Next
    End Sub

    <Test>
    Public Sub TriangleButtonsRunOnTheSavedMesh()
        Dim tri = Menu.Form_TriAngle
        ' Triplot with these answers loads the saved mesh into the form's 1-based arrays. VV(7,
        ' 1..3) are element 7's corners, compared with the seventh saved row at index 6. The bed
        ' file is used because face 2, the bed, was the one triangulated last in setup.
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
        ' tb_z holds the depth as a negative z, read at the clicked chart point.
        Assert.That(Val(Box(tri, "tb_z")), [Is].InRange(-12, -9))
        Press(tri, "Plot")
        Press(tri, "EndTriAngle")
        Assert.That(tri.Visible, [Is].False)
        ' Opened again, Enter on the emptied face box ends there; the board face reads its own inner nodes.
        Press(Menu, "TriAngle")
        Press(tri, "Eenter")
        ' The face box comes back empty after EndTriAngle, so Enter stops with this message
        ' instead of loading a face.
        Assert.That(Box(tri, "tb_command1"), [Is].EqualTo("未輸入資料"))
        SetBoxes(tri, "tb_Boundary", "3")
        Press(tri, "Eenter")
        ' Face 3 is the board. Its six interior nodes are two columns of three at y = 75, 150,
        ' 225, with z −4 then −8. Entries 1 and 6 are the first and last of them, the same ones
        ' NodeTests checks in .innerNode_board.
        Assert.That({tri.y_innNode(1), tri.z_innNode(1), tri.y_innNode(6), tri.z_innNode(6)}, [Is].EqualTo({75, -4, 225, -8}))
        SetBoxes(tri, "tb_Boundary", "2")
        ' Entering face 2 again leaves the form loaded with the bed rather than the board.
        Press(tri, "Eenter")
    End Sub

    <Test>
    Public Sub QuadrilateralsSplitTheKeptTrianglesWithSharedMidpoints()
        For Each face In {"surface", "bed"}
            ' XYZ rows give x, y, z and then the node number in the fourth field.
            Dim xyz = Rows(".SquareData_" & face, "XYZ").ToDictionary(Function(p) CInt(p(3)), Function(p) {Val(p(0)), Val(p(1)), Val(p(2))})
            Dim quads = Rows(".SquareData_" & face, "VVSQ").Select(Function(p) p.Take(4).Select(Function(n) CInt(n)).ToArray()).ToList()
            Dim triangles = Rows(".TriDATA_" & face, "VV").Where(Function(p) p(0) <> "0").Count()
            ' Three quads a triangle, four a merged pair of triangles.
            Assert.That(quads.Count, [Is].InRange(triangles * 3 \ 2 * 2, triangles * 3), face)
            ' Corner numbers must lie between 1 and the number of XYZ rows, so the nodes are
            ' numbered from 1 without gaps.
            Assert.That(quads.SelectMany(Function(q) q), [Is].All.InRange(1, xyz.Count), face)
            Dim covered = quads.Sum(Function(q) Math.Abs(Area(q.Select(Function(n) xyz(n)).ToList())))
            ' The quads split the kept triangles, so their areas must add up to the same water
            ' area of 77250 px² with no overlap.
            Assert.That(covered, [Is].EqualTo(77250).Within(0.5), face)
            ' A midpoint is made once for an edge that two elements share.
            Dim places = xyz.Values.Select(Function(p) $"{p(0):0.0},{p(1):0.0}").ToList()
            ' Places are rounded to 0.1 px, so a midpoint made twice for one shared edge would
            ' appear as a duplicate.
            Assert.That(places, [Is].Unique, face)
            Assert.That(Box(Menu.Form_Square, "tb_nelm4"), [Is].Not.Empty)
        Next
        ' The bed's nodes all lie below z = 0, and the surface's all at z = 0.
        Assert.That(Rows(".SquareData_bed", "XYZ").Select(Function(p) Val(p(2))), [Is].All.LessThan(0))
        Assert.That(Rows(".SquareData_surface", "XYZ").Select(Function(p) Val(p(2))), [Is].All.EqualTo(0))
    End Sub

    ' The bilinear depth of the .grid's 8 x 8 nodes (x outer) over the 400 x 300 chart at (x, y).
    Private Shared Function GridDepth(x As Double, y As Double) As Double
        ' The third field of each .grid line is the depth. With x as the outer index, node (i, j)
        ' sits at index i * 8 + j.
        Dim d = Lines(".grid").Select(Function(l) Val(l.Split(","c)(2))).ToArray()
        ' Cell coordinates over the 7 cells between 8 nodes. For (100, 130): u = 700 / 400 = 1.75
        ' and v = 910 / 300 ≈ 3.033, so i = 1, j = 3, and the fractions are 0.75 and 0.033.
        Dim u = x * 7 / 400, v = y * 7 / 300, i = Math.Floor(u), j = Math.Floor(v)
        u -= i : v -= j
        ' Blends the four nodes of the cell: (i, j), (i + 1, j), (i, j + 1) and (i + 1, j + 1) at
        ' offsets 0, 8, 1 and 9. For (100, 130) these are indices 11, 19, 12 and 20.
        Return (1 - v) * ((1 - u) * d(i * 8 + j) + u * d(i * 8 + 8 + j)) + v * ((1 - u) * d(i * 8 + j + 1) + u * d(i * 8 + 9 + j))
    End Function

    <Test>
    Public Sub EachQuadNodeListsTheQuadsThatHaveItAsACorner()
        ' Each VVSQ row pairs its four corner numbers with the element number in its fifth field,
        ' giving strings "node,element".
        Dim corners = Rows(".SquareData_surface", "VVSQ").SelectMany(Function(q) q.Take(4).Select(Function(n) n & "," & q(4))).ToList()
        ' NEIBOR rows are (element, node), so the fields are swapped to match. EquivalentTo
        ' ignores order but counts repeats.
        Assert.That(Rows(".SquareData_surface", "NEIBOR").Select(Function(p) p(1) & "," & p(0)), [Is].EquivalentTo(corners))
        ' JNB rows are (count, node). Each node's count must equal the number of quads that use it
        ' as a corner.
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
        ' The clicked depth must equal the bilinear interpolation of the .grid at the same point.
        Assert.That(Val(Box(sq, "tb_z")), [Is].EqualTo(GridDepth(100, 130)).Within(0.01))
        ' A depth of 0, as at a shoreline, reads back as a number.
        Dim grid = Lines(".grid")
        ' Every depth in the .grid is set to 0 before the second click, so the test relies on that
        ' click reading the file again. The original lines are written back before the assert, so
        ' a failure leaves the file as it was.
        IO.File.WriteAllLines(Map & ".grid", grid.Select(Function(l) String.Join(",", l.Split(","c).Select(Function(v, k) If(k = 2, "0", v)))))
        ClickPicture(sq, 100, 130)
        IO.File.WriteAllLines(Map & ".grid", grid)
        Assert.That(Val(Box(sq, "tb_z")), [Is].EqualTo(0))
        Press(sq, "Plot")
        Press(sq, "EndSquare")
        Assert.That(sq.Visible, [Is].False)
        ' Opened again, Enter on the emptied face box ends there.
        Press(Menu, "Square")
        Press(sq, "Eenter")
        Assert.That(Box(sq, "tb_command1"), [Is].EqualTo("未輸入資料"))
    End Sub

    ''' <summary>One block of the .Model: its header, nodes, node lists ("node,element") and elements.</summary>
    Private Class Block
        ''' <summary>
        ''' The fields of the Element line: Head(0) is the node count, Head(1) the element count and
        ''' Head(2) the face's name.
        ''' </summary>
        Public Head As String()
        Public ReadOnly Xyz As New List(Of Double())
        ''' <summary>
        ''' "node,count" strings from the _jnb rows.
        ''' </summary>
        Public ReadOnly Counts As New List(Of String)
        Public ReadOnly Around As New List(Of String)
        ''' <summary>
        ''' Element number to its four corner nodes, in corner order. Sorting keeps the keys in
        ''' element order.
        ''' </summary>
        Public ReadOnly Corners As New SortedDictionary(Of Integer, Integer())
    End Class

    Private Shared Function ModelBlocks() As List(Of Block)
        Dim blocks As New List(Of Block)
        ' The first two lines are skipped. Each Element line starts a new block, and the lines
        ' after it fill the last block according to their tag.
        For Each line In Lines(".Model").Skip(2)
            Dim p = line.Split(","c), tag = p.Last(), b = blocks.LastOrDefault()
            If tag = "Element" Then blocks.Add(New Block With {.Head = p})
            If tag.StartsWith("xyz") Then b.Xyz.Add(p.Take(3).Select(Function(v) Val(v)).ToArray())
            If tag.EndsWith("_jnb") Then b.Counts.Add(p(p.Length - 2) & "," & p(0))
            If tag.EndsWith("_nei") Then b.Around.Add(p(p.Length - 3) & "," & p(0))
            If tag.StartsWith("VV") Then
                Dim e = CInt(p(p.Length - 3))
                If Not b.Corners.ContainsKey(e) Then b.Corners(e) = New Integer(3) {}
                ' A VV row gives one corner: the node in the first field, the element third from
                ' last and the corner position 1..4 second from last. For example, "57,12,3,VV"
                ' puts node 57 at index 2 of element 12.
                b.Corners(e)(CInt(p(p.Length - 2)) - 1) = CInt(p(0))
            End If
        Next
        Return blocks
    End Function

    <Test>
    Public Sub TheModelHoldsEveryFaceWithTheCountsOfItsBoxes()
        Dim blocks = ModelBlocks()
        ' Surface, bed, start, right, harbour, left and one island per breakwater.
        Assert.That(blocks.Select(Function(b) b.Head(2)), [Is].EqualTo({"surface Node", "bed Node", "start Node", "right Node", "harbor Node", "left Node", "1", "2"}))
        ' Box-name suffixes for each block; both islands read the same "inn" boxes.
        Dim boxes = {"surface", "bed", "start", "right", "Harbor", "left", "inn", "inn"}
        For k = 0 To 7
            Dim b = blocks(k)
            ' Each header's counts must match the nodes and elements parsed from its own block.
            Assert.That({b.Head(0), b.Head(1)}, [Is].EqualTo({CStr(b.Xyz.Count), CStr(b.Corners.Count)}), b.Head(2))
            ' The island boxes show the last island.
            If k <> 6 Then Assert.That({b.Head(0), b.Head(1)}, [Is].EqualTo({Box(model, "Node_" & boxes(k)), Box(model, "Elm_" & boxes(k))}), b.Head(2))
        Next
    End Sub

    <Test>
    Public Sub EveryModelNodeListsTheElementsThatUseIt()
        For Each b In ModelBlocks()
            ' Every "node,element" pair taken from the corners. Around must list exactly these,
            ' and Counts must hold each node's tally.
            Dim uses = b.Corners.SelectMany(Function(c) c.Value.Select(Function(n) n & "," & c.Key)).ToList()
            Assert.That(b.Around, [Is].EquivalentTo(uses), b.Head(2))
            Assert.That(b.Counts, [Is].EquivalentTo(uses.GroupBy(Function(u) u.Split(","c)(0)).Select(Function(g) g.Key & "," & g.Count())), b.Head(2))
        Next
    End Sub

    <Test>
    Public Sub EachVerticalFaceStandsOnItsEdgeFromTheSurfaceDownToTheBed()
        Dim blocks = ModelBlocks()
        ' The bed's depth at each node of its rings.
        Dim bed = Lines(".totalNode_bed").Select(Function(l) l.Split(","c)).Where(Function(p) p.Last() = "outerbound" Or p.Last() = "innBound").
            ToDictionary(Function(p) $"{Val(p(0))},{Val(p(1))}", Function(p) Val(p(2)))
        Dim ring = Function(line As Integer) Lines($"_{line}.quaynode").Select(Function(l) l.Split(","c).Take(2).Select(Function(v) Val(v)).ToArray()).ToList()
        Dim quay = ring(1)
        For k = 2 To 7
            ' Blocks 2 to 7 are the vertical faces. Each one stacks three layers of n nodes, so n
            ' is Xyz.Count \ 3. start is True only for block 2, whose bed lies at the 12 m start
            ' depth.
            Dim b = blocks(k), n = b.Xyz.Count \ 3, face = b.Head(2), start = k = 2
            Dim top = b.Xyz.Take(n).ToList(), bottom = b.Xyz.Skip(2 * n).ToList()
            ' Every layer stands under the first, from z = 0 down to the bed.
            For i = 0 To 2
                Assert.That(b.Xyz.Skip(i * n).Take(n).Select(Function(p) $"{p(0)},{p(1)}"), [Is].EqualTo(top.Select(Function(p) $"{p(0)},{p(1)}")), face)
            Next
            Assert.That(top.Select(Function(p) p(2)), [Is].All.EqualTo(0), face)
            ' A node missing from the bed's rings would make the dictionary lookup throw instead
            ' of failing the assert.
            Assert.That(bottom.Select(Function(p) p(2)), [Is].EqualTo(bottom.Select(Function(p) If(start, -12, bed($"{p(0)},{p(1)}")))).Within(0.01), face)
            ' Element (j, i) joins nodes (j, i), (j, i + 1), (j + 1, i + 1) and (j + 1, i).
            For Each c In b.Corners
                ' Elements run along a row first, n − 1 to a row. With n = 7, element 7 gives i =
                ' 1 and j = 1, so its corners are 8, 15, 16 and 9.
                Dim i = (c.Key - 1) \ (n - 1), j = (c.Key - 1) Mod (n - 1) + 1
                Assert.That(c.Value, [Is].EqualTo({i * n + j, (i + 1) * n + j, (i + 1) * n + j + 1, i * n + j + 1}), $"{face} element {c.Key}")
            Next
            Dim xs = top.Select(Function(p) p(0)).ToList(), ys = top.Select(Function(p) p(1)).ToList()
            Select Case k
                ' Block 2, the start face, lies on x = 0 from y = 0 to 300. Block 3, the right
                ' face, runs along y = 0 from x = 0 to the quay's first node.
                Case 2 : Assert.That(xs, [Is].All.EqualTo(0)) : Assert.That(ys, [Is].Ordered.And.Contains(0.0).And.Contains(300.0))
                Case 3 : Assert.That(ys, [Is].All.EqualTo(0)) : Assert.That(xs, [Is].Ordered) : Assert.That({xs.First(), xs.Last()}, [Is].EqualTo({0, quay.First()(0)}))
                ' Block 4 is the harbour face, which is exactly the quay nodes.
                Case 4 : Assert.That(top.Select(Function(p) p.Take(2)), [Is].EqualTo(quay))
                ' Block 5, the left face, runs along y = 300 from the quay's last node back to x =
                ' 0.
                Case 5 : Assert.That(ys, [Is].All.EqualTo(300)) : Assert.That(xs, [Is].Ordered.Descending) : Assert.That({xs.First(), xs.Last()}, [Is].EqualTo({quay.Last()(0), 0}))
                Case Else : Assert.That(top.Select(Function(p) p.Take(2)), [Is].EqualTo(ring(k - 4).Concat(ring(k - 4).Take(1))), face)
            End Select
        Next
    End Sub

    <Test>
    Public Sub TheWaveModelInputSplitsKRAlongTheHarbourByTheBoxes()
        Dim w = Lines("_w3goe.in")
        Assert.That(w(0), [Is].EqualTo("12,Ho"))
        Dim harborE = CInt(Box(model, "Elm_Harbor"))
        ' The first field of each KR line, one line per harbour element.
        Dim kr = w.Where(Function(l) l.Contains(",KR(")).Select(Function(l) l.Split(","c)(0)).ToArray()
        Assert.That(kr, Has.Length.EqualTo(harborE))
        ' Four values at each end and 0.8 for the elements between. For example, harborE = 12
        ' gives four 0.8 values.
        Dim expected = {"0.2", "0.2", "0.5", "0.5"}.Concat(Enumerable.Repeat("0.8", harborE - 8)).Concat({"0.5", "0.5", "0.5", "0.2"})
        Assert.That(kr, [Is].EqualTo(expected))
        ' There is one FR line per bed element, each starting with the friction from Tb_fr.
        Assert.That(w.Where(Function(l) l.Contains(",FR(")).ToArray(), Has.Length.EqualTo(CInt(Box(model, "Elm_bed"))).And.All.StartWith("0.003,"))
        ' The open boundary: the 6 left nodes back along y = crty, the 11 offshore nodes down x = 0,
        ' then the 6 right nodes out along y = 0.
        Dim pts = w.Select(Function(l) l.Split(","c)).Where(Function(p) p.Length = 3).Select(Function(p) $"{p(0)},{p(1)}").Take(23).ToArray()
        ' 6 + 11 + 6 = 23 points. The offshore nodes step 30 px down from y = 300 to 0.
        Assert.That(pts, [Is].EqualTo({250, 200, 160, 120, 80, 40}.Select(Function(x) $"{x},300").
            Concat(Enumerable.Range(0, 11).Select(Function(k) $"0,{300 - 30 * k}")).
            Concat({40, 80, 120, 160, 200, 250}.Select(Function(x) $"{x},0"))))
    End Sub

    <Test>
    Public Sub ModelButtonsRunOnTheBuiltModel()
        Press(model, "Node_plot", "1")
        Press(model, "Any")
        ClickPicture(model, 100, 130)
        ' depth_xy is the form's field for the depth read at the click.
        Assert.That(model.depth_xy, [Is].InRange(-12, -9))
        Press(model, "Plot")
        Press(model, "EndModel")
        Assert.That(model.Visible, [Is].False)
    End Sub
End Class

''' <summary>Step 4 on the chart's surface meshed from 8 nodes up the offshore edge, 300 / 7 px apart.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class QuadFractionTests
    <Test>
    Public Sub QuadsKeepTheTriangleNodesWithTheirFractions()
        ' Only the surface is meshed here, with 8 nodes up the offshore edge, so node places such
        ' as 300 / 7 × 6 ≈ 257.142857 are not whole numbers.
        Step1()
        Step2(1, "8")
        Step3(1)
        Step4(1)
        ' xy flattens the rows with the label into one list x1, y1, x2, y2, and so on, so
        ' Take(tri.Count) covers exactly as many of the square file's first nodes.
        Dim xy = Function(suffix As String, label As String) MeshTests.Rows(suffix, label).SelectMany(Function(p) {Val(p(0)), Val(p(1))}).ToList()
        Dim tri = xy(".TriDATA_surface", "XYZ-Real")
        Assert.That(tri, Has.Some.EqualTo(300 / 7 * 6).Within(0.000001))
        ' The quads number the triangle nodes first, with their places as saved (to 0.001).
        Assert.That(xy(".SquareData_surface", "XYZ").Take(tri.Count), [Is].EqualTo(tri).Within(0.0005))
    End Sub
End Class
