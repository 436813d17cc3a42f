' Builds the boundary meshes of a 3D harbour model, one button per face. Eenter_Click loads the
' map picture, reads the number of depth layers into zone, sizes the shared global arrays and
' derives grid spacings; the face handlers read zone and those arrays afterwards. The surface and
' seabed handlers set Boundary, call SquareData and copy the quadrilateral mesh it leaves in the
' shared x, y, z, jnb, nei and VVSQ arrays into arrays of their own. The start, right, harbour and
' left handlers call NodeGenData, take a line of nodes and extrude it downward into zone + 1
' layers, giving a structured quad mesh with node coordinates, element corners and the elements
' next to each node. The right, harbour and left faces read consecutive runs of the same node
' numbers, so neighbouring faces share their end columns.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Private Sub Form6_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Drawing through this Graphics object goes straight onto the control and is not kept in
        ' PictureBox1.Image, so it is lost whenever the control repaints.
        g = PictureBox1.CreateGraphics 'PictureBox1畫布
        tb_command.Text = "港灣附近3D港形生成"
    End Sub

    Private Sub Eenter_Click(sender As Object, e As EventArgs) Handles Eenter.Click
        Dim a As String
        a = Fname.Text
        ' The previous picture is disposed before the new one is loaded, releasing its memory and
        ' the file that Image.FromFile keeps open for the life of the image.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(a)
        Mapname = Map.Text
        Dirname = Folder.Text
        xc = 0
        yc = 0
        ' Every side face gets zone + 1 node layers and zone element rows, so zone must be at
        ' least 1. Integer.Parse throws if the text is not a whole number.
        zone = Integer.Parse(tb_Zone.Text) 'Z軸分割層數
        ' The ReDim statements below take their bounds from the limits DimensionData sets, so it
        ' must run first. Because ReDim has no Preserve, a second click also clears whatever the
        ' last one built.
        Call DimensionData() '製作維度陣列
        ' Arrays indexed by node use Maxnode. Boundary, layout and contour arrays use Maxbound,
        ' maxlayoutline, MaxcounterN and Maxcounterline. The coordinates of all nodes (x, y, z)
        ' and their conditions use MaxAll.
        ReDim VV(Maxnode, 9), AD(Maxnode, 4), nei(Maxnode, 100), jnb(Maxnode), areaNo(Maxnode), fix(Maxnode),
              VVSQ(Maxnode, 4), id(Maxnode)
        ReDim x_innNode(Maxbound), y_innNode(Maxbound), z_innNode(Maxbound), innerNodeNo(Maxbound),
              x_point(MaxPointN), y_point(MaxPointN), z_point(MaxPointN), pointNo(MaxPointN),
              outerbound(Maxbound)
        ReDim innerboundNo(maxlayoutline, MaxcounterN), innerboundN(maxlayoutline), outerboundNo(Maxbound),
              layout_dki(maxlayoutline), contour_dki(MaxcounterN), quaydepth_dki(maxlayoutline), innerbound_dki(maxlayoutline) '宣告維度6
        ReDim x_layout(maxlayoutline, Maxbound), y_layout(maxlayoutline, Maxbound), z_layout(maxlayoutline, Maxbound),
              x_contour(Maxcounterline, MaxcounterN), y_contour(Maxcounterline, MaxcounterN), z_contour(Maxcounterline, MaxcounterN),
              x_innBound(maxlayoutline, Maxbound), y_innBound(maxlayoutline, Maxbound), z_innBound(maxlayoutline, Maxbound),
              x_outBound(Maxbound), y_outBound(Maxbound), z_outBound(Maxbound),
              x_quaynode(maxlayoutline, Maxbound), y_quaynode(maxlayoutline, Maxbound), z_quaynode(maxlayoutline, Maxbound) '宣告維度2
        ReDim x(MaxAll), y(MaxAll), z(MaxAll) '宣告所有網格節點位置
        ReDim xm(Maxbound), ym(Maxbound), zm(Maxbound), KR(Maxbound)
        ReDim FR(MaxAll), UC(MaxAll), VC(MaxAll) '宣告網格邊界條件與流速
        ReDim quaynode_dki(maxlayoutline)
        Call TerrianGenData() '母圖讀取
        ' Xscale and Yscale turn x_length and y_length units into crtx and crty units, and xkgein
        ' and ykgein are their inverses. With crtx 1000 and x_length 500, Xscale is 2 and xkgein
        ' 0.5.
        Xscale = crtx / x_length
        Yscale = crty / y_length
        xkgein = x_length / crtx
        ykgein = y_length / crty
        ' NxGrid and NyGrid count points, so the extent is split into one fewer interval. crtx
        ' 1000 with NxGrid 11 gives dxGrid 100, and with dyGrid also 100 the cell diagonal dsGrid
        ' is about 141.4.
        dyGrid = crty / (NyGrid - 1)
        dxGrid = crtx / (NxGrid - 1)
        dsGrid = Math.Sqrt(dxGrid * dxGrid + dyGrid * dyGrid)
        nin = layoutline - 1
        tb_command.Text = "港灣附近海域網格模型建立"
    End Sub

    ''' <summary>
    ''' Builds the water-surface face from what SquareData leaves in NODE, NELM and the shared
    ''' arrays when Boundary is 1. The copies below read those arrays from 1 to NODE, so the counts
    ''' must fit the Maxnode and MaxAll sizes set in Eenter_Click.
    ''' </summary>
    Private Sub Bt_surface_Click(sender As Object, e As EventArgs) Handles Bt_surface.Click
        Boundary = 1
        SquareData() '計算邊界三角網格點數與三角形數量
        surfaceN = NODE
        Node_surface.Text = surfaceN
        surfaceE = NELM
        Elm_surface.Text = surfaceE
        ReDim surface_jnb(surfaceN), surface_nei(surfaceN, 20), x_surface(surfaceN),
              y_surface(surfaceN), z_surface(surfaceN), VVSurface(surfaceE, 4)
        For i = 1 To surfaceN
            x_surface(i) = x(i)
            y_surface(i) = y(i)
            ' Depth is dropped: every surface node is placed at z = 0, whatever SquareData left in
            ' z.
            z_surface(i) = 0

            surface_jnb(i) = jnb(i)
            ' surface_nei keeps 20 slots per node while nei allows 100, so jnb(i) must not exceed
            ' 20 here.
            For j = 1 To jnb(i)
                surface_nei(i, j) = nei(i, j)
            Next
        Next
        ' Each element keeps its four corner nodes in the same order as VVSQ.
        For i = 1 To surfaceE
            For j = 1 To 4
                VVSurface(i, j) = VVSQ(i, j)
            Next
        Next
        tb_command1.Text = "水面邊界綱格製作完成"
    End Sub

    Private Sub Bt_seabed_Click(sender As Object, e As EventArgs) Handles Bt_seabed.Click
        ' This is the same copy as the surface face, but with Boundary 2, and it keeps the node
        ' depths from z, which gives the seabed.
        Boundary = 2
        SquareData() '計算邊界三角網格點數與三角形數量
        bedN = NODE
        Node_bed.Text = bedN
        bedE = NELM
        Elm_bed.Text = bedE
        ReDim bed_jnb(bedN), bed_nei(bedN, 20), x_bed(bedN),
              y_bed(bedN), z_bed(bedN), VVBed(bedE, 4)
        For i = 1 To bedN
            x_bed(i) = x(i)
            y_bed(i) = y(i)
            z_bed(i) = z(i)
            bed_jnb(i) = jnb(i)
            For j = 1 To jnb(i)
                bed_nei(i, j) = nei(i, j)
            Next
        Next
        For i = 1 To bedE
            For j = 1 To 4
                VVBed(i, j) = VVSQ(i, j)
            Next
        Next
        tb_command1.Text = "海底邊界綱格製作完成"
    End Sub

    Private Sub Bt_start_Click(sender As Object, e As EventArgs) Handles Bt_start.Click
        ' Builds the start face in the plane x = 0 from NyStart columns across the width and zone
        ' + 1 layers. With NyStart 5 and zone 3 it has 20 nodes and 12 elements.
        Boundary = 3
        Call NodeGenData() '計算二維平面網格的Nx與Ny方向點數
        NyStart = Integer.Parse(tb_NyStart.Text)
        startN = NyStart * (zone + 1)
        startE = (NyStart - 1) * zone
        Node_start.Text = startN
        Elm_start.Text = startE
        ReDim start_jnb(startN), start_nei(startN, 4), x_start(startN),
              y_start(startN), z_start(startN), VVStart(startN, 4)
        ' NyStart must be at least 2, because the width crty is split into NyStart - 1 intervals.
        ' Layer 1 sits at depth 0 and layer zone + 1 at the start depth below it.
        dy = crty / (NyStart - 1)
        ' dz is negative, so each layer lies deeper. With depStart 12 and zone 3, the layers sit
        ' at 0, -4, -8 and -12.
        dz = -depStart / zone
        For i = 1 To zone + 1
            For j = 1 To NyStart
                ' Nodes are numbered layer by layer with stride NyStart, so with NyStart 5, column
                ' 3 of layer 2 is node 8.
                k = (i - 1) * NyStart + j
                x_start(k) = 0
                y_start(k) = dy * (j - 1)
                z_start(k) = dz * (i - 1)

                ' A node gets 1 neighbouring element at the four corners of the bottom and top
                ' layers, 2 along the rest of those two layers and of the two side columns, and 4
                ' everywhere else. The neighbour loop below runs this many times per node.
                start_jnb(k) = 4
                ' The checks run in order and a later match overwrites an earlier one. Their
                ' ranges exclude corners from rows and side columns, so no node matches two
                ' different counts.
                If (k = 1 Or k = NyStart) Then start_jnb(k) = 1
                If (k = NyStart * zone + 1 Or k = NyStart * (zone + 1)) Then start_jnb(k) = 1
                If (k > 1 And k < NyStart) Then start_jnb(k) = 2
                If (k > NyStart * zone + 1 And k < NyStart * (zone + 1)) Then start_jnb(k) = 2
                If ((j = 1 Or j = NyStart) And i > 1 And i < zone + 1) Then start_jnb(k) = 2
            Next
        Next
        For i = 1 To zone
            For j = 1 To NyStart - 1
                ' Elements are numbered layer by layer with NyStart - 1 per layer. With NyStart 5,
                ' the element in layer 2, column 3 is number 7. Its four corners are the nodes
                ' (j, i), (j, i + 1), (j + 1, i + 1) and (j + 1, i), numbered with the stride NyStart.
                k = (i - 1) * (NyStart - 1) + j '節點編號
                i1 = j + (i - 1) * NyStart
                i2 = j + i * NyStart
                i3 = j + 1 + i * NyStart
                i4 = j + 1 + (i - 1) * NyStart
                VVStart(k, 1) = i1 '節點逆時針儲存
                VVStart(k, 2) = i2
                VVStart(k, 3) = i3
                VVStart(k, 4) = i4
            Next
        Next
        For i = 1 To zone + 1
            For j = 1 To NyStart
                k = (i - 1) * NyStart + j
                For kk = 1 To start_jnb(k) '計算相鄰元素
                    ' An interior node's slots hold, in order, the element in its own row and
                    ' column, the one in the row above, the row above one column left, and its own
                    ' row one column left. With NyStart 5 and zone 3, node 8 gets 7, 3, 2 and 6.
                    If (i > 1 And i < zone + 1 And (j > 1 And j < NyStart)) Then
                        start_nei(k, 1) = j + (NyStart - 1) * (i - 1)
                        start_nei(k, 2) = j + (NyStart - 1) * (i - 2)
                        start_nei(k, 3) = j - 1 + (NyStart - 1) * (i - 2)
                        start_nei(k, 4) = j - 1 + (NyStart - 1) * (i - 1)
                    End If
                    ' A side-column node touches the first element of the element rows below and
                    ' above it, or the last one at 164. With NyStart 5, node 6 gets elements 5 and
                    ' 1, and node 10 gets 8 and 4.
                    If (i > 1 And i < zone + 1 And j = 1) Then
                        start_nei(k, 1) = (i - 1) * (NyStart - 1) + 1
                        start_nei(k, 2) = (i - 2) * (NyStart - 1) + 1
                    End If
                    If (i > 1 And i < zone + 1 And j = NyStart) Then
                        start_nei(k, 1) = i * (NyStart - 1)
                        start_nei(k, 2) = (i - 1) * (NyStart - 1)
                    End If
                    ' A node inside the first layer touches elements j and j - 1 of the first
                    ' element row, and one in the last layer touches the same columns of row zone.
                    ' With NyStart 5 and zone 3, node 18 gets 11 and 10.
                    If (j > 1 And j < NyStart And i = 1) Then
                        start_nei(k, 1) = j
                        start_nei(k, 2) = j - 1
                    End If
                    If (j > 1 And j < NyStart And i = zone + 1) Then
                        start_nei(k, 1) = (NyStart - 1) * (zone - 1) + j
                        start_nei(k, 2) = (NyStart - 1) * (zone - 1) + j - 1
                    End If
                Next

                ' Corner nodes touch a single element, so only slot 1 is set after the loop. With
                ' NyStart 5 and zone 3, node 1 gets element 1, node 5 element 4, node 16 element
                ' 9 and node 20 element 12.
                If (k = 1) Then start_nei(k, 1) = 1
                If (k = NyStart) Then start_nei(k, 1) = NyStart - 1
                If (k = zone * NyStart + 1) Then start_nei(k, 1) = (zone - 1) * (NyStart - 1) + 1
                If (k = (zone + 1) * NyStart) Then start_nei(k, 1) = zone * (NyStart - 1)
            Next
        Next
        tb_command1.Text = "起始邊界綱格製作完成"
    End Sub

    ''' <summary>
    ''' Builds the face at y = 0 from NxRight consecutive plan nodes starting at pseudoN1, numbered
    ''' like the start face. With pseudoN1 10 and pseudoN2 6, NxRight is 8 and the face reads nodes
    ''' 10 to 17.
    ''' </summary>
    Private Sub Bt_right_Click(sender As Object, e As EventArgs) Handles Bt_right.Click
        ' The side faces stand on the bed's outer ring, which holds the depths.
        Boundary = 2
        Call NodeGenData() '計算二維平面網格的Nx與Ny方向點數
        NxRight = pseudoN2 + 2
        rightN = NxRight * (zone + 1)
        rightE = (NxRight - 1) * zone
        Node_right.Text = rightN
        Elm_right.Text = rightE
        ReDim right_jnb(rightN), right_nei(rightN, 4), x_right(rightN),
              y_right(rightN), z_right(rightN), VVRight(rightN, 4)
        For i = 1 To zone + 1
            For j = 1 To NxRight
                k = (i - 1) * NxRight + j
                ' Only x comes from the plan node. y is pinned to 0 for every column.
                x_right(k) = x(pseudoN1 - 1 + j)
                y_right(k) = 0
                ' Each layer takes the fraction (i - 1) / zone of the node's depth. For a depth of
                ' -12 and zone 3, the layers sit at 0, -4, -8 and -12.
                z_right(k) = z(pseudoN1 - 1 + j) / zone * (i - 1)

                ' Neighbour counts, element corners and adjacent elements use the start face's
                ' formulas, with NxRight in place of NyStart.
                right_jnb(k) = 4
                If (k = 1 Or k = NxRight) Then right_jnb(k) = 1
                If (k = NxRight * zone + 1 Or k = NxRight * (zone + 1)) Then right_jnb(k) = 1
                If (k > 1 And k < NxRight) Then right_jnb(k) = 2
                If (k > NxRight * zone + 1 And k < NxRight * (zone + 1)) Then right_jnb(k) = 2
                If ((j = 1 Or j = NxRight) And i > 1 And i < zone + 1) Then right_jnb(k) = 2
            Next
        Next
        For i = 1 To zone
            For j = 1 To NxRight - 1
                k = (i - 1) * (NxRight - 1) + j '節點編號
                i1 = j + (i - 1) * NxRight
                i2 = j + i * NxRight
                i3 = j + 1 + i * NxRight
                i4 = j + 1 + (i - 1) * NxRight
                VVRight(k, 1) = i1 '節點逆時針儲存
                VVRight(k, 2) = i2
                VVRight(k, 3) = i3
                VVRight(k, 4) = i4
            Next
        Next
        For i = 1 To zone + 1
            For j = 1 To NxRight
                k = (i - 1) * NxRight + j
                For kk = 1 To right_jnb(k) '計算相鄰元素
                    If (i > 1 And i < zone + 1 And (j > 1 And j < NxRight)) Then
                        right_nei(k, 1) = j + (NxRight - 1) * (i - 1)
                        right_nei(k, 2) = j + (NxRight - 1) * (i - 2)
                        right_nei(k, 3) = j - 1 + (NxRight - 1) * (i - 2)
                        right_nei(k, 4) = j - 1 + (NxRight - 1) * (i - 1)
                    End If
                    If (i > 1 And i < zone + 1 And j = 1) Then
                        right_nei(k, 1) = (i - 1) * (NxRight - 1) + 1
                        right_nei(k, 2) = (i - 2) * (NxRight - 1) + 1
                    End If
                    If (i > 1 And i < zone + 1 And j = NxRight) Then
                        right_nei(k, 1) = i * (NxRight - 1)
                        right_nei(k, 2) = (i - 1) * (NxRight - 1)
                    End If
                    If (j > 1 And j < NxRight And i = 1) Then
                        right_nei(k, 1) = j
                        right_nei(k, 2) = j - 1
                    End If
                    If (j > 1 And j < NxRight And i = zone + 1) Then
                        right_nei(k, 1) = (NxRight - 1) * (zone - 1) + j
                        right_nei(k, 2) = (NxRight - 1) * (zone - 1) + j - 1
                    End If
                Next

                If (k = 1) Then right_nei(k, 1) = 1
                If (k = NxRight) Then right_nei(k, 1) = NxRight - 1
                If (k = zone * NxRight + 1) Then right_nei(k, 1) = (zone - 1) * (NxRight - 1) + 1
                If (k = (zone + 1) * NxRight) Then right_nei(k, 1) = zone * (NxRight - 1)
            Next
        Next
        tb_command1.Text = "右邊界綱格製作完成"
    End Sub

    ''' <summary>
    ''' Builds the harbour face from the harborN3 plan nodes after the right face's run, keeping
    ''' both x and y so the face follows the plan outline. Its first node is the right face's last
    ''' one, so with pseudoN1 10 and pseudoN2 6 both faces use node 17.
    ''' </summary>
    Private Sub Bt_Harbor_Click(sender As Object, e As EventArgs) Handles Bt_Harbor.Click
        Boundary = 2
        Call NodeGenData() '計算二維平面網格的Nx與Ny方向點數
        NxyHarbor = harborN3
        harborN = harborN3 * (zone + 1)
        ' No element exists unless harborN3 is at least 2, since each element row holds harborN3 -
        ' 1 elements.
        harborE = (harborN3 - 1) * zone
        Node_Harbor.Text = harborN
        Elm_Harbor.Text = harborE
        ReDim harbor_jnb(harborN), harbor_nei(harborN, 4), x_harbor(harborN),
              y_harbor(harborN), z_harbor(harborN), VVHarbor(harborN, 4)
        For i = 1 To zone + 1
            For j = 1 To NxyHarbor
                k = (i - 1) * NxyHarbor + j
                x_harbor(k) = x(pseudoN1 + pseudoN2 + j)
                y_harbor(k) = y(pseudoN1 + pseudoN2 + j)
                z_harbor(k) = z(pseudoN1 + pseudoN2 + j) / zone * (i - 1)

                ' The numbering, element corners and adjacency again follow the start face's
                ' formulas, with NxyHarbor columns.
                harbor_jnb(k) = 4
                If (k = 1 Or k = NxyHarbor) Then harbor_jnb(k) = 1
                If (k = NxyHarbor * zone + 1 Or k = NxyHarbor * (zone + 1)) Then harbor_jnb(k) = 1
                If (k > 1 And k < NxyHarbor) Then harbor_jnb(k) = 2
                If (k > NxyHarbor * zone + 1 And k < NxyHarbor * (zone + 1)) Then harbor_jnb(k) = 2
                If ((j = 1 Or j = NxyHarbor) And i > 1 And i < zone + 1) Then harbor_jnb(k) = 2
            Next
        Next
        For i = 1 To zone
            For j = 1 To NxyHarbor - 1
                k = (i - 1) * (NxyHarbor - 1) + j '節點編號
                i1 = j + (i - 1) * NxyHarbor
                i2 = j + i * NxyHarbor
                i3 = j + 1 + i * NxyHarbor
                i4 = j + 1 + (i - 1) * NxyHarbor
                VVHarbor(k, 1) = i1 '節點逆時針儲存
                VVHarbor(k, 2) = i2
                VVHarbor(k, 3) = i3
                VVHarbor(k, 4) = i4
            Next
        Next
        For i = 1 To zone + 1
            For j = 1 To NxyHarbor
                k = (i - 1) * NxyHarbor + j
                For kk = 1 To harbor_jnb(k) '計算相鄰元素
                    If (i > 1 And i < zone + 1 And (j > 1 And j < NxyHarbor)) Then
                        harbor_nei(k, 1) = j + (NxyHarbor - 1) * (i - 1)
                        harbor_nei(k, 2) = j + (NxyHarbor - 1) * (i - 2)
                        harbor_nei(k, 3) = j - 1 + (NxyHarbor - 1) * (i - 2)
                        harbor_nei(k, 4) = j - 1 + (NxyHarbor - 1) * (i - 1)
                    End If
                    If (i > 1 And i < zone + 1 And j = 1) Then
                        harbor_nei(k, 1) = (i - 1) * (NxyHarbor - 1) + 1
                        harbor_nei(k, 2) = (i - 2) * (NxyHarbor - 1) + 1
                    End If
                    If (i > 1 And i < zone + 1 And j = NxyHarbor) Then
                        harbor_nei(k, 1) = i * (NxyHarbor - 1)
                        harbor_nei(k, 2) = (i - 1) * (NxyHarbor - 1)
                    End If
                    If (j > 1 And j < NxyHarbor And i = 1) Then
                        harbor_nei(k, 1) = j
                        harbor_nei(k, 2) = j - 1
                    End If
                    If (j > 1 And j < NxyHarbor And i = zone + 1) Then
                        harbor_nei(k, 1) = (NxyHarbor - 1) * (zone - 1) + j
                        harbor_nei(k, 2) = (NxyHarbor - 1) * (zone - 1) + j - 1
                    End If
                Next

                ' As on the start face, each of the four corner nodes takes the single element it
                ' touches.
                If (k = 1) Then harbor_nei(k, 1) = 1
                If (k = NxyHarbor) Then harbor_nei(k, 1) = NxyHarbor - 1
                If (k = zone * NxyHarbor + 1) Then harbor_nei(k, 1) = (zone - 1) * (NxyHarbor - 1) + 1
                If (k = (zone + 1) * NxyHarbor) Then harbor_nei(k, 1) = zone * (NxyHarbor - 1)
            Next
        Next
        tb_command1.Text = "港池邊界綱格製作完成"
    End Sub

    ''' <summary>
    ''' Builds the face at y = crty from pseudoN4 plan nodes plus two end columns. Its first column
    ''' reads node pseudoN1 + pseudoN2 + harborN3, the harbour face's last node. With pseudoN1 10,
    ''' pseudoN2 6, harborN3 5 and pseudoN4 4, NxLeft is 6 and the face reads nodes 21 to 25 before
    ''' the closing column.
    ''' </summary>
    Private Sub Bt_left_Click(sender As Object, e As EventArgs) Handles Bt_left.Click
        Boundary = 2
        Call NodeGenData() '計算二維平面網格的Nx與Ny方向點數
        NxLeft = pseudoN4 + 2
        leftN = NxLeft * (zone + 1)
        leftE = (NxLeft - 1) * zone
        Node_left.Text = leftN
        Elm_left.Text = leftE
        ReDim left_jnb(leftN), left_nei(leftN, 4), x_left(leftN),
              y_left(leftN), z_left(leftN), VVLeft(leftN, 4)
        For i = 1 To zone + 1
            For j = 1 To NxLeft
                k = (i - 1) * NxLeft + j
                ' From the quay's end along y = crty back to x = 0.
                If (j <> NxLeft) Then '計算外海邊界上 Left
                    x_left(k) = x(pseudoN1 + pseudoN2 + harborN3 - 1 + j)
                    z_left(k) = z(pseudoN1 + pseudoN2 + harborN3 - 1 + j) / zone * (i - 1)
                End If
                ' The last column is tied to x(1). Its depth per layer is -depStart / zone * (i -
                ' 1), the same depth the start boundary gives each layer.
                If (j = NxLeft) Then '計算左上角節點
                    x_left(k) = x(1)
                    z_left(k) = -depStart / zone * (i - 1)
                End If
                ' Every column is pinned to y = crty, including the one shared with the harbour
                ' face.
                y_left(k) = crty

                ' Neighbour counts, element corners and adjacent elements follow the start face's
                ' formulas, with NxLeft columns.
                left_jnb(k) = 4
                If (k = 1 Or k = NxLeft) Then left_jnb(k) = 1
                If (k = NxLeft * zone + 1 Or k = NxLeft * (zone + 1)) Then left_jnb(k) = 1
                If (k > 1 And k < NxLeft) Then left_jnb(k) = 2
                If (k > NxLeft * zone + 1 And k < NxLeft * (zone + 1)) Then left_jnb(k) = 2
                If ((j = 1 Or j = NxLeft) And i > 1 And i < zone + 1) Then left_jnb(k) = 2
            Next
        Next
        For i = 1 To zone
            For j = 1 To NxLeft - 1
                k = (i - 1) * (NxLeft - 1) + j '節點編號
                i1 = j + (i - 1) * NxLeft
                i2 = j + i * NxLeft
                i3 = j + 1 + i * NxLeft
                i4 = j + 1 + (i - 1) * NxLeft
                VVLeft(k, 1) = i1 '節點逆時針儲存
                VVLeft(k, 2) = i2
                VVLeft(k, 3) = i3
                VVLeft(k, 4) = i4
            Next
        Next
        For i = 1 To zone + 1
            For j = 1 To NxLeft
                k = (i - 1) * NxLeft + j
                For kk = 1 To left_jnb(k) '計算相鄰元素
                    If (i > 1 And i < zone + 1 And (j > 1 And j < NxLeft)) Then
                        left_nei(k, 1) = j + (NxLeft - 1) * (i - 1)
                        left_nei(k, 2) = j + (NxLeft - 1) * (i - 2)
                        left_nei(k, 3) = j - 1 + (NxLeft - 1) * (i - 2)
                        left_nei(k, 4) = j - 1 + (NxLeft - 1) * (i - 1)
                    End If
                    If (i > 1 And i < zone + 1 And j = 1) Then
                        left_nei(k, 1) = (i - 1) * (NxLeft - 1) + 1
                        left_nei(k, 2) = (i - 2) * (NxLeft - 1) + 1
                    End If
                    If (i > 1 And i < zone + 1 And j = NxLeft) Then
                        left_nei(k, 1) = i * (NxLeft - 1)
                        left_nei(k, 2) = (i - 1) * (NxLeft - 1)
                    End If
                    If (j > 1 And j < NxLeft And i = 1) Then
                        left_nei(k, 1) = j
                        left_nei(k, 2) = j - 1
                    End If
                    If (j > 1 And j < NxLeft And i = zone + 1) Then
                        left_nei(k, 1) = (NxLeft - 1) * (zone - 1) + j
                        left_nei(k, 2) = (NxLeft - 1) * (zone - 1) + j - 1
                    End If
                Next
                ' With NxLeft 6 and zone 3, node 1 gets element 1, node 6 gets element 5, node 19
                ' gets element 11 and node 24 gets element 15.
                If (k = 1) Then left_nei(k, 1) = 1
                If (k = NxLeft) Then left_nei(k, 1) = NxLeft - 1
                If (k = zone * NxLeft + 1) Then left_nei(k, 1) = (zone - 1) * (NxLeft - 1) + 1
                If (k = (zone + 1) * NxLeft) Then left_nei(k, 1) = zone * (NxLeft - 1)
            Next
        Next
        tb_command1.Text = "左邊界綱格製作完成"
    End Sub
End Class
