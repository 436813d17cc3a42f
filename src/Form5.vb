''' <summary>
''' Builds a quadrilateral mesh from a triangle mesh read from files named after the map and the
''' chosen surface, and draws, saves, smooths and queries it on a picture box. Eenter_Click sizes
''' every shared array from the dimension file and loads the chart, node and triangle data.
''' Squmesh_Click pairs triangles into quads, then splits every element into quads by adding midside
''' and centre nodes, and fills VVSQ, jnb and nei. Relocate_Click moves free nodes, SquareSave_Click
''' writes the quad mesh, and PlotSquare draws it back from that file. All routines share the public
''' fields as working state, so Eenter_Click must run first.
''' </summary>
Public Class Form5
    ''' <summary>
    ''' Form5_Load creates this once from PictureBox1.CreateGraphics. The control does not keep what
    ''' is drawn through it, so a repaint of the box erases those drawings.
    ''' </summary>
    Public g As Graphics
    Public brush As New SolidBrush(Color.Red)
    Public pen As New Pen(Color.Black, 2)
    Public myfont = New Font("Century", 8, FontStyle.Italic)
    ''' <summary>
    ''' Boundary holds the surface chosen in Eenter_Click and picks the file-name suffix for every
    ''' loader. xc and yc hold the clicked pixel, and also the point whose depth AnyDepth_1 looks
    ''' up.
    ''' </summary>
    Public xc, yc, crtx, crty, Nx, Ny, NxGrid, NyGrid, iDelaunay, jedge, Boundary As Integer
    Public dot As Integer = 1
    Public x_length, y_length, Xscale, Yscale, x1, x2 As Double
    Public y1, y2, xx, yy, depStart As Double
    Public str As String
    Public kbd1, kcm1, lte1, kte1, ked1, nelm1 As Integer
    Public inp, p, q, jnode, it, ivert, kbd, kcm, lte, NT21, ked, nin As Integer
    Public NODE, ipick, ipoly, isearch, istart, iend, iNeibor, ipush, i, j, k As Integer
    Public nb, np, nq, ma, mb, mc, ms, mp, loc, topstack, maxstk, NT, v1, v2, v3, iedge As Integer
    Public erA, erB, erL, iswap, ia, ib, jjj, ik, jk, jacia, jacib, ja, jb As Integer
    Public mstk, nbr, df, ielm, jelm, kelm, min, jr, npa, npb, nta, ntb, ltj, lhn As Integer
    Public nte, jg, vx, ips, ipg, va, vb, jvx, nnpl, nbs, ix, ncount, neibo As Integer
    Public kk, jl1, jl2, jl3, jr1, jr2, jr3, v4, jz, js, ndiv, neib, plotYN As Integer
    Public lelm, kp, kedg, ledg, inb, ka, kb, la, lb, itera, j1, j2, j3, j4, NELM As Integer
    Public v, jn, ie1, ie2, ie3, ADia, ADib, inn1, inn2, ien1, ien2, nelt, ne As Integer
    Public kxx1, kyy1, kxx2, kyy2, kxx3, kyy3, kxx4, kyy4, tmp, hsize, vsize As Integer
    Public node1, node2, node3, node4, check, m, n, kxi, kxf, kyi, kyf, axis As Integer
    Public xtemp, ytemp, eps_num0, ii, ij, jj As Integer
    Public x_plot, y_plot As Integer
    Public xpr1, ypr1, xpr2, ypr2, xpr3, ypr3, xpr4, ypr4 As Integer
    Public ni_depth, nj_depth, xgenten, ygenten, crtgx, crtgy, xcmin, xcmax, ycmin, ycmax, tmp1, near As Integer
    Public xx1, yy1, xx2, yy2, ppx, ppy, en As Integer
    Public place As Boolean
    Public alpha As Double = 3
    Public pi As Double = Math.PI
    Public pi2 As Double = pi * 2
    Public xmin, xmax, ymin, ymax, rax, ray, dmax, pxx, pyy, gx, gy, ar, zp As Double
    Public cgrax, cgray, area1, area2, range As Double
    Public px1, py1, px2, py2, px3, py3, px4, py4, tmp2, ppz As Double
    Public dltd, delta, xg, yg, xs, ys, xp, yp, xa, ya, xb, yb, see, pxa, pya, pxb, pyb, pxc, pyc As Double
    Public px12, py12, px23, py23, pl12, pl23, dpp As Double
    Public eps, eps0, epl, xx4, yy4, xc4, yc4 As Double
    Public indexXY, amean, amin, amax, r1, r2, griddata, z_xy, ds As Double
    Public sqarea, long_chart, lati_chart, long_diag, lati_diag, mscale, dep, depth_xy, xkgein, ykgein, dx As Double
    Public dy, dxGrid, dyGrid, xj, xtmp, ytmp As Double
    Public s, xxl, yyl, procedure, xy_z As Double
    Public ix_length, ppx1, ppy1, i_nin, Counter, ir, il As Integer
    Public FileName, Mapname, fname2, fname3, Harbor, Dirname, chart As String
    Public dir, fname1, fname0, fname4, fname5, fname6, fname7, fname8, fname9 As String
    Public maxlayoutline, Maxnode, Maxbound, Maxcounterline, MaxPointN, MaxcounterN, MaxAll As Integer
    Public xc1, yc1, plusPoint, dkiii, ix1, iy1, ix2, iy2, AA, BB, CC, DD, dki, dkii, xi, yi As Integer
    Public D, num_area, ratio As String
    Public substr() As String
    ''' <summary>
    ''' Depth(ix, iy) is the grid depth at pixel ((ix - 1) * dxGrid, (iy - 1) * dyGrid), counted
    ''' from 1, and TerrianGenData fills it.
    ''' </summary>
    Public Depth(,) As Double, ihen(,) As Integer, kakom(,) As Integer, iena(,) As Integer, ienb(,) As Integer
    Public enb(,) As Integer, jeea(,) As Integer, jeeb(,) As Integer, ic As Integer, nsra() As Integer, nsrb() As Integer
    Public jhen(), iad(), jstack(), matno(), khen(), ikp As Integer, start(), index(), nedg(), kstack() As Integer
    Public stack(), kv(), ibr(), adres(), mapp(), list(), ien(,) As Integer, jee(,) As Integer, mkp(3), jkp(3), jswap As Integer
    Public gridDepth(,) As Double, angl(), delx(), datax(), datay(), area(), pl(3) As Double
    Public dis, c1, c2, indexD, zz, cutoff, ave As Double, contourline, layoutline As Integer, xr_a, yr_a, tx, ty As Double
    Public xtmp1, ytmp1, xtmp2, ytmp2, x_ref, y_ref, distance As Double, totalN, outerboundN As Integer
    Public pseudoN1, pseudoN2, harborN3, pseudoN4, innboundtotalN, innertotalN, innerNodeN As Integer
    ''' <summary>
    ''' Each VV row is an element. Columns 1 to 3 hold a triangle's corners and column 4 a merged
    ''' quad's fourth corner, until Squmesh_Click spreads them over nine slots. AD holds the element
    ''' across each edge, or 0 where there is none. jnb and nei list the elements around each node.
    ''' </summary>
    Public pointN, boundtotalN, innerboundtotalN, VV(,) As Integer, AD(,) As Integer, nei(,) As Integer, jnb() As Integer
    ''' <summary>
    ''' VVSQ holds the four corners of each final quad, and id(i) records whether element i had 3 or
    ''' 4 corners. Nodes whose fix entry is nonzero are not moved by smoothing, and x, y, z are
    ''' coordinates indexed by global node number.
    ''' </summary>
    Public areaNo() As Integer, fix() As Integer, VVSQ(,) As Integer, id() As Integer, x() As Double, y() As Double, z() As Double
    Public innerboundN() As Integer, outerboundNo() As Integer, innerboundNo(,) As Integer, x_point(), y_point(), pointNo() As Double
    Public z_point() As Double, layout_dki() As Integer, contour_dki() As Integer, quaynode_dki() As Integer, innerbound_dki() As Integer
    Public x_layout(,), y_layout(,), z_layout(,), x_contour(,), y_contour(,), z_contour(,) As Double, innerNodeNo() As Integer
    Public x_innBound(,), y_innBound(,), z_innBound(,), outerbound(), x_outBound(), y_outBound(), z_outBound() As Double
    Public x_innNode(), y_innNode(), z_innNode(), x_quaynode(,), y_quaynode(,), z_quaynode(,) As Double

    ''' <summary>
    ''' MapPlot_Click has no Handles clause, so it is attached to the Plot button here, after
    ''' InitializeComponent has created the control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler Plot.Click, AddressOf MapPlot_Click
    End Sub

    Private Sub Form5_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every drawing routine reuses this one Graphics object, bound to the picture box surface
        ' as it is at load time.
        g = PictureBox1.CreateGraphics
        tb_command.Text = "四邊形元素自動生成"
    End Sub


    Private Sub Eenter_Click(sender As Object, e As EventArgs) Handles Eenter.Click
        Dim str As String
        str = Fname.Text
        ' The old image is disposed first so that its file is released. Image.FromFile throws if
        ' the path in Fname cannot be loaded as an image.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(str)

        Mapname = Map.Text
        Dirname = Folder.Text
        ' A blank or non-numeric entry ends here, as Integer.Parse would throw. Values 1 to 5 pick
        ' the file-name suffix (_surface, _bed, _board, _right, _left) used by every loader and by
        ' SquareSave.
        If Not Integer.TryParse(tb_Boundary.Text, Nothing) Then tb_command1.Text = "未輸入資料" : Exit Sub
        Boundary = Integer.Parse(tb_Boundary.Text)
        If Boundary = 1 Then
            tb_command1.Text = "選定自由水面"
        End If
        If Boundary = 2 Then
            tb_command1.Text = "選定海底"
        End If
        If Boundary = 3 Then
            tb_command1.Text = "選定起始面"
        End If
        If Boundary = 4 Then
            tb_command1.Text = "選定右邊界"
        End If
        If Boundary = 5 Then
            tb_command1.Text = "選定左邊界"
        End If

        xc = 0
        yc = 0
        nin = 0
        ' DimensionData must run before the ReDim block, because every bound below comes from it
        ' and the loaders that follow write into these arrays.
        Call DimensionData()

        ' VV is indexed by element but sized by Maxnode, and its nine columns are the corner,
        ' midside and centre slots that Squmesh_Click fills. nei allows up to 20000 elements
        ' around a single node.
        ReDim VV(Maxnode, 9)
        ReDim AD(Maxnode, 4)
        ReDim nei(Maxnode, 20000)
        ReDim jnb(Maxnode)
        ReDim areaNo(Maxnode)
        ReDim fix(Maxnode)
        ReDim VVSQ(Maxnode, 4)
        ReDim id(Maxnode)
        ReDim x_innNode(Maxbound), y_innNode(Maxbound), z_innNode(Maxbound)
        ReDim innerNodeNo(Maxbound)
        ReDim x_point(MaxPointN), y_point(MaxPointN)
        ReDim z_point(MaxPointN), pointNo(MaxPointN)
        ReDim outerbound(Maxbound)
        ReDim innerboundNo(maxlayoutline, MaxcounterN)
        ReDim innerboundN(maxlayoutline)
        ReDim outerboundNo(Maxbound)
        ReDim layout_dki(maxlayoutline), contour_dki(MaxcounterN)
        ReDim quaynode_dki(maxlayoutline), innerbound_dki(maxlayoutline)

        ReDim x_layout(maxlayoutline, Maxbound), y_layout(maxlayoutline, Maxbound), z_layout(maxlayoutline, Maxbound)
        ReDim x_contour(Maxcounterline, MaxcounterN), y_contour(Maxcounterline, MaxcounterN), z_contour(Maxcounterline, MaxcounterN)
        ReDim x_innBound(maxlayoutline, Maxbound), y_innBound(maxlayoutline, Maxbound), z_innBound(maxlayoutline, Maxbound)
        ReDim x_outBound(Maxbound), y_outBound(Maxbound), z_outBound(Maxbound)
        ReDim x_quaynode(maxlayoutline, Maxbound), y_quaynode(maxlayoutline, Maxbound), z_quaynode(maxlayoutline, Maxbound)

        ReDim x(MaxAll), y(MaxAll), z(MaxAll)

        ' The loaders run in this order because NodeGenData uses the crtx, crty, x_length and
        ' y_length that TerrianGenData sets. TriAngleData then rereads both files and finally
        ' overwrites x, y and z with the triangle mesh's own nodes.
        Call TerrianGenData()
        Call NodeGenData()
        Call TriAngleData()

        nin = layoutline - 1
        If nin <> 0 Then
            For i = 1 To nin
                innerbound_dki(i) = quaynode_dki(i + 1)
            Next i
        End If

        ' Nodes are numbered outer boundary first, then inner boundaries, inner nodes and points.
        ' These totals are therefore also the offsets that NodeGenData and Node_plot use.
        boundtotalN = outerboundN + innboundtotalN
        innertotalN = innerNodeN + pointN
        totalN = boundtotalN + innertotalN

        ' Xscale and Yscale convert chart lengths to pixels, and xkgein and ykgein convert back.
        ' With crtx = 600 and x_length = 3000, Xscale = 0.2 and xkgein = 5. dx and dy are the
        ' pixel spacings of the Nx by Ny grid from NodeGenData, and ds is their diagonal.
        Xscale = crtx / x_length
        Yscale = crty / y_length
        xkgein = x_length / crtx
        ykgein = y_length / crty
        dy = crty / (Ny - 1)
        dx = crtx / (Nx - 1)
        ds = Math.Sqrt(dx * dx + dy * dy)
        ' tb_itera must hold a whole number, because Integer.Parse throws otherwise. The value
        ' sets how many smoothing passes Relocate_Click makes.
        itera = Integer.Parse(tb_itera.Text)

        tb_element.Text = NELM
        tb_totalNode.Text = NODE
        ' NT21 = 2 * totalN + 1 (201 for 100 nodes) sizes the work arrays below. ked keeps it as
        ' the number of ihen rows that Relocate_Click clears.
        NT = totalN
        NT21 = 2 * totalN + 1
        ked = NT21

        ' ReDim without Preserve reallocates these work arrays and zeroes them every time Enter is
        ' pressed, with sizes from lte and the totals derived above.
        ReDim ihen(MaxAll, 2)
        ReDim jhen(MaxAll), khen(MaxAll)
        ReDim start(kbd + 1)
        ReDim iena(lte, 3), enb(lte, 3)
        ReDim jeea(lte, 3), jeeb(lte, 3)
        ReDim nsra(lte + 2), nsrb(lte + 2)
        ReDim iad(2 * lte + 1)
        ReDim ien(lte, 3), jee(lte, 3), jstack(lte + 2)
        ReDim nedg(NT21), kstack(NT21), stack(totalN), kv(NT21), ibr(NT21)
        ReDim adres(totalN + 3), mapp(NT21), area(totalN + 3)
        ReDim angl(NT21), list(totalN)

    End Sub

    ' &&&&&&&&&&&&&&&&&&&& Generation of Squares &&&&&&&&&&&&&&&&&&
    Private Sub Squmesh_Click(sender As Object, e As EventArgs) Handles Squmesh.Click
        Dim EleArea(,), NewNode(,) As Integer
        Dim v1, v2, v3, v4 As Integer

        ' The triangle mesh is reloaded from its file, so each run starts from the same triangles
        ' and the file's node count. NODE then grows from that count as new nodes are added.
        Call TriAngleData()

        ' -----------------------------------(Generation of TriAngle node)-------------------------------------
        ReDim EleArea(NELM, 3)
        ReDim NewNode(NELM, 3)

        ' VV columns 4 to 9 and all of VVSQ are cleared first. A nonzero slot 4 marks a merged
        ' quad, and the higher slots are filled only where they are still 0.
        For i = 1 To NELM

            AD(i, 4) = 0
            VV(i, 4) = 0
            For j = 4 To 9
                VV(i, j) = 0
            Next j

            For j = 1 To 4
                VVSQ(i, j) = 0
            Next j
        Next i

        ' First pass: triangle i is merged with the neighbour across its longest edge when that
        ' edge is also the neighbour's longest, and the resulting quad is stored in row i. v
        ' counts the merges and kv lists the absorbed rows.
        v = 0
        For i = 1 To NELM

            v1 = VV(i, 1)
            v2 = VV(i, 2)
            v3 = VV(i, 3)
            v4 = VV(i, 4)
            ' A row with v1 = 0 was absorbed or blanked, and a row with v4 <> 0 is already a quad,
            ' so both kinds are skipped.
            If v1 <> 0 And v4 = 0 Then

                ' ---check edge between element i & j
                pxa = x(v1) - x(v2)
                pya = y(v1) - y(v2)
                pxb = x(v2) - x(v3)
                pyb = y(v2) - y(v3)
                pxc = x(v3) - x(v1)
                pyc = y(v3) - y(v1)

                pl(1) = pxa * pxa + pya * pya
                pl(2) = pxb * pxb + pyb * pyb
                pl(3) = pxc * pxc + pyc * pyc

                ' Edge j runs from vertex j to vertex j Mod 3 + 1, matching the neighbour stored
                ' in AD(i, j). p is the longest edge, the first of them where two or three tie.
                For j = 1 To 3
                    ' Example: squared edge lengths (25, 9, 16) give p = 1, and a tie such as (16,
                    ' 16, 4) also gives p = 1.
                    If pl(j) >= pl(j Mod 3 + 1) And pl(j) >= pl(((j + 1) Mod 3) + 1) Then
                        p = j
                        Exit For
                    End If
                Next j

                jn = AD(i, p)

                ' jn is 0 on a boundary edge, and a neighbour that has already merged, or that
                ' RemoveOut blanked, is left alone.
                If VV(jn, 4) = 0 And jn <> 0 And VV(jn, 1) <> 0 Then
                    ' ie1 is the shared edge's number inside jn, so VV(jn, ie3) is jn's vertex off
                    ' that edge. pl12 and pl23 are jn's other two edges squared, and the merge
                    ' happens only if neither is longer than the shared edge.
                    ie1 = Quedge(jn, i)
                    ie2 = ie1 Mod 3 + 1
                    ie3 = ie2 Mod 3 + 1
                    px12 = x(VV(jn, ie2)) - x(VV(jn, ie3))
                    py12 = y(VV(jn, ie2)) - y(VV(jn, ie3))
                    px23 = x(VV(jn, ie3)) - x(VV(jn, ie1))
                    py23 = y(VV(jn, ie3)) - y(VV(jn, ie1))
                    pl12 = px12 * px12 + py12 * py12
                    pl23 = px23 * px23 + py23 * py23
                    ' Row i is rewritten as the quad (ia, ib, ic, jn's opposite vertex), keeping
                    ' the same turning order. For triangle (A, B, C) with p = 1 and jn holding B,
                    ' A, D, the quad becomes (B, C, A, D). Its edges 1 and 2 keep i's neighbours
                    ' and edges 3 and 4 take jn's.
                    If pl12 <= pl(p) And pl23 <= pl(p) Then
                        ia = VV(i, p Mod 3 + 1)
                        ib = VV(i, ((p + 1) Mod 3) + 1)
                        ic = VV(i, p)
                        jacia = AD(i, p Mod 3 + 1)
                        jacib = AD(i, ((p + 1) Mod 3) + 1)
                        VV(i, 1) = ia
                        VV(i, 2) = ib
                        VV(i, 3) = ic
                        VV(i, 4) = VV(jn, ie3)
                        AD(i, 1) = jacia
                        AD(i, 2) = jacib
                        inn1 = AD(jn, ie2)
                        inn2 = AD(jn, ie3)

                        ' The elements beyond jn's two outer edges are pointed at i instead of jn,
                        ' which keeps the adjacency symmetric. A 0 means that edge of jn lies on
                        ' the boundary.
                        If inn1 <> 0 Then
                            ien1 = Quedge(inn1, jn)
                            AD(inn1, ien1) = i
                        End If
                        If inn2 <> 0 Then
                            ien2 = Quedge(inn2, jn)
                            AD(inn2, ien2) = i
                        End If
                        AD(i, 3) = inn1
                        AD(i, 4) = inn2
                        ' jn is blanked so that later iterations skip it and the compaction below
                        ' drops it.
                        For k = 1 To 3
                            VV(jn, k) = 0
                            AD(jn, k) = 0
                        Next k
                        v += 1
                        kv(v) = jn
                    End If
                End If
            End If
        Next i

        ' -----------------------------------(Generation of Square node)-------------------------------------
        m = 0 : n = 0
        ' mapp maps old element numbers to compacted ones, with 0 for removed elements, the ones
        ' RemoveOut blanked among them. With NELM = 5 and kv = {2, 4}, mapp becomes 1, 0, 2, 0, 3.
        For i = 1 To NELM : mapp(i) = If(VV(i, 1) = 0, 0, 1) : Next i
        For i = 1 To v : mapp(kv(i)) = 0 : Next i
        For i = 1 To NELM
            If mapp(i) <> 0 Then
                m += 1 : mapp(i) = m
            End If
        Next i

        ' Rows are shifted down to their new numbers, and neighbour numbers are renumbered through
        ' mapp in the same pass.
        For i = 1 To NELM
            If mapp(i) <> 0 Then
                n += 1
                For j = 1 To 4
                    VV(n, j) = VV(i, j)
                    If AD(i, j) = 0 Then AD(n, j) = 0
                    If AD(i, j) <> 0 Then AD(n, j) = mapp(AD(i, j))
                Next j
            End If
        Next i

        ' Rows past the new count are cleared so that no stale element is left once NELM shrinks.
        For i = (n + 1) To NELM
            For j = 1 To 4
                VV(i, j) = 0
                AD(i, j) = 0
            Next j
        Next i

        NELM = m
        ' Corners are spread to the odd slots, which leaves the even slots for midside nodes. A
        ' triangle takes slots 1, 3 and 5 and its centre goes to 7. A quad takes slots 1, 3, 5 and
        ' 7 and its centre goes to 9. id(i) records 3 or 4.
        For i = 1 To NELM
            If VV(i, 4) = 0 Then
                id(i) = 3
                VV(i, 5) = VV(i, 3)
                VV(i, 3) = VV(i, 2)
                VV(i, 2) = 0
            End If

            If VV(i, 4) <> 0 Then
                id(i) = 4
                VV(i, 7) = VV(i, 4)
                VV(i, 5) = VV(i, 3)
                VV(i, 4) = 0
                VV(i, 3) = VV(i, 2)
                VV(i, 2) = 0
            End If
        Next i

        ' Each empty even slot 2j gets a new node halfway between corner slot 2j - 1 and the next
        ' corner, wrapping with Mod: for a triangle, j = 3 pairs slots 5 and 1. Edge j joins
        ' exactly these corners, so the neighbour AD(i, j) gets the same node in its own slot and
        ' each shared edge has one midside node.
        For i = 1 To NELM
            For j = 1 To id(i)
                If VV(i, 2 * j) = 0 Then
                    NODE += 1
                    VV(i, 2 * j) = NODE
                    x(NODE) = (x(VV(i, 2 * j - 1)) + x(VV(i, 2 * j Mod (2 * id(i)) + 1))) / 2
                    y(NODE) = (y(VV(i, 2 * j - 1)) + y(VV(i, 2 * j Mod (2 * id(i)) + 1))) / 2
                    z(NODE) = (z(VV(i, 2 * j - 1)) + z(VV(i, 2 * j Mod (2 * id(i)) + 1))) / 2
                    If AD(i, j) <> 0 Then
                        jn = AD(i, j)
                        en = Quedge(jn, i)
                        If VV(jn, 2 * en) = 0 Then VV(jn, 2 * en) = NODE
                    End If
                End If
            Next j

            ' The centre node is the mean of the midside nodes, which equals the mean of the
            ' corners for any triangle or quad. For corners (0,0), (2,0), (2,2), (0,2) the
            ' midpoints average to (1,1).
            NODE += 1
            VV(i, 2 * id(i) + 1) = NODE
            pxx = 0 : pyy = 0 : zp = 0

            For k = 1 To id(i)
                pxx += x(VV(i, 2 * k))
                pyy += y(VV(i, 2 * k))
                zp += z(VV(i, 2 * k))
            Next k
            x(NODE) = pxx / id(i)
            y(NODE) = pyy / id(i)
            z(NODE) = zp / id(i)
        Next i

        ' Only the surface (z = 0) and the bed (depth from the grid) set z here. For the other
        ' selections the new nodes keep the z of their edge's or element's middle.
        For ii = 1 To NODE
            If Boundary = 1 Then
                z(ii) = 0
            End If
            ' AnyDepth_1 rereads the chart and grid files on every call. Because xc and yc are
            ' Integer, it takes the depth at the node position rounded to whole pixels.
            If Boundary = 2 Then
                xc = x(ii)
                yc = y(ii)
                Call AnyDepth_1(xc, yc)
                z(ii) = depth_xy
            End If
        Next ii
        tb_node4.Text = NODE

        ' Each element is cut into id(i) quads, one per corner, each made of the previous midside,
        ' the corner, the next midside and the centre. For a triangle, j = 1 gives slots 6, 1, 2,
        ' 7, and for a quad, j = 1 gives 8, 1, 2, 9. VV(i, 9) is 0 only for triangles, which is
        ' how the case is chosen.
        nelm1 = 0
        For i = 1 To NELM
            If VV(i, 9) = 0 Then
                For j = 1 To id(i)
                    nelm1 += 1

                    VVSQ(nelm1, 1) = VV(i, (2 * j + 3) Mod 6 + 1)
                    VVSQ(nelm1, 2) = VV(i, 2 * j - 1)
                    VVSQ(nelm1, 3) = VV(i, 2 * j)
                    VVSQ(nelm1, 4) = VV(i, 7)
                Next j
            End If

            If VV(i, 9) <> 0 Then
                For j = 1 To id(i)
                    nelm1 += 1

                    VVSQ(nelm1, 1) = VV(i, (2 * j + 5) Mod 8 + 1)
                    VVSQ(nelm1, 2) = VV(i, 2 * j - 1)
                    VVSQ(nelm1, 3) = VV(i, 2 * j)
                    VVSQ(nelm1, 4) = VV(i, 9)
                Next j
            End If
        Next i

        NELM = nelm1
        ' Each node of the quad mesh lists the quads that have it as a corner; jnb(p) must stay
        ' within the second bound of nei.
        For i = 1 To NODE
            jnb(i) = 0
        Next i
        For i = 1 To NELM
            For j = 1 To 4
                p = VVSQ(i, j)
                jnb(p) = jnb(p) + 1
                nei(p, jnb(p)) = i
            Next j
        Next i
        tb_nelm4.Text = NELM
        tb_command1.Text = "四邊形元素生成完成"
    End Sub

    Private Function Quedge(j1 As Integer, kp As Integer) As Integer
        Dim i As Integer
        '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        '                      FUNCTION Quedge
        ' PURPOSE : TO FIND THE EDGE NUMBER
        ' VARIABLES :
        '     AD(N,J) : ADJACENCY OF ELEMENT AD(N,J) FOR EACH ELEMENT
        '     j1 : ELEMENT NUMBER
        '     kp : ADJACENT ELEMENT NUMBER TO element j1
        '     Quedge  : EDGE NUMBER AMONG ELEMENT j1 , This is number 1 to 4.
        '-------------------------------------------------------------------------
        For i = 1 To 4
            If AD(j1, i) = kp Then Quedge = i : Exit For
        Next i

    End Function

    ' ----------------------- Relocate - ADJUSTING A MESH BY Laplacina METHOD -----------------------------
    Private Sub Relocate_Click(sender As Object, e As EventArgs) Handles Relocate.Click
        '++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
        ' PURPOSE : TO ADJUST A MESH BY Laplacina LOCATION METHOD
        '--------------------------------------------------------------------------
        ' VARIABLES :
        '     itera  : THE NUMBER OF TIMES ADJUSTING MESH
        '     jnb(i) : NUMBER OF NEIGHBORE NODES AT NODE i
        '     nei(i,j) : NEIGHBORING NODE NUMBER j AT NODE i
        '--------------------------------------------------------------------------
        For i = 1 To 2 * NODE + 1
            For j = 1 To 4
                AD(i, j) = 0
            Next
        Next
        ix = 0
        For i = 1 To ked
            ihen(i, 1) = 0
            ihen(i, 2) = 0
            jhen(i) = 0
            khen(i) = 0
        Next i

        ' jnb and nei already list the quads around each node, as Squmesh_Click made them.

        For j = 1 To NELM
            ' Each quad edge ka to kb is searched for among recorded edges as kb to ka, the
            ' direction in which the neighbouring quad walks it. A first sighting is recorded with
            ' its quad and slot, and a second links the two quads. If quad 1 has edge 5 to 9 and
            ' quad 7 has 9 to 5, each quad's AD points at the other. The search is linear over all
            ' edges recorded so far.
            For k = 1 To 4
                ka = VVSQ(j, k)
                kb = VVSQ(j, k Mod 4 + 1)
                For i = 1 To ix
                    la = ihen(i, 1)
                    lb = ihen(i, 2)
                    If (ka = lb) And (kb = la) Then
                        GoTo L0
                    End If
                Next i
                ix += 1
                ihen(ix, 1) = ka
                ihen(ix, 2) = kb
                jhen(ix) = j
                khen(ix) = k
                GoTo L1

' i still holds the index of the matching edge, because the For loop was left by GoTo before it
' advanced.
L0:             AD(j, k) = jhen(i)
                AD(jhen(i), khen(i)) = j
L1:         Next k
        Next j

        ' An edge with no neighbour lies on the mesh boundary, so both of its nodes are held in
        ' place. Flags for the original triangle nodes were already loaded from the triangle file,
        ' and any nonzero flag keeps a node still.
        For i = 1 To NELM
            For j = 1 To 4
                If AD(i, j) = 0 Then
                    ja = VVSQ(i, j)
                    jb = VVSQ(i, j Mod 4 + 1)
                    fix(ja) = 1
                    fix(jb) = 1
                End If
            Next j
        Next i

        ' Each pass moves every free node to the area-weighted mean of the centres of the quads
        ' around it. Positions are updated in place, so nodes later in a pass already see the
        ' moved ones. Only x and y change, and z stays as Squmesh_Click set it.
        For l = 1 To itera
            For i = 1 To NODE
                If fix(i) = 0 Then
                    gx = 0 : gy = 0 : ar = 0

                    For j = 1 To jnb(i)
                        ielm = nei(i, j)
                        j1 = VVSQ(ielm, 1)
                        j2 = VVSQ(ielm, 2)
                        j3 = VVSQ(ielm, 3)
                        j4 = VVSQ(ielm, 4)

                        ' Each quad's area is the sum of the shoelace areas of triangles (j1, j2,
                        ' j3) and (j1, j3, j4), and its sign follows the turning order. When all
                        ' quads turn the same way, the sign cancels in gx / ar.
                        area1 = 0.5 * (x(j1) * y(j2) + x(j2) * y(j3) + x(j3) * y(j1) - x(j1) * y(j3) - x(j2) * y(j1) - x(j3) * y(j2))
                        area2 = 0.5 * (x(j1) * y(j3) + x(j3) * y(j4) + x(j4) * y(j1) - x(j1) * y(j4) - x(j3) * y(j1) - x(j4) * y(j3))

                        sqarea = area1 + area2
                        xc4 = (x(j1) + x(j2) + x(j3) + x(j4)) / 4
                        yc4 = (y(j1) + y(j2) + y(j3) + y(j4)) / 4

                        ar += sqarea    'area of the surrounding element
                        gx += sqarea * xc4
                        gy += sqarea * yc4
                    Next j

                    ' Example: two quads of area 1 and 3 with centres at x = 0 and x = 4 place the
                    ' node at (0 * 1 + 4 * 3) / 4 = 3.
                    cgrax = gx / ar    'x coordinate of a node i
                    cgray = gy / ar    'y coordinate of a node i
                    x(i) = cgrax
                    y(i) = cgray
                End If
            Next i
        Next l
        tb_command1.Text = "調整節點完成"

    End Sub

    ' &&&&&&&&&&&&&&&&&&&& plot of Squares &&&&&&&&&&&&&&&&&&
    Private Sub PlotSquare()
        ' The drawing comes from the saved quad file, not from the arrays in memory. Nodes moved
        ' by Relocate_Click therefore appear only after SquareSave_Click, and the file must exist
        ' for the current map and Boundary.
        Call SquareData()
        myfont = New Font("Century", 5, FontStyle.Italic)
        Dim point(0 To 3) As Point
        pen.Width = 1
        brush.Color = Color.Green

        ' A blank answer, or Cancel (which InputBox returns as an empty string), asks whether to
        ' quit. Choosing No continues with Val("") = 0, which hides the numbers, as does any value
        ' other than 1.
        str = InputBox("是否顯示元素編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim Reply As Integer
            Reply = MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問")
            If Reply = vbYes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)

        For ne = 1 To NELM
            node1 = VVSQ(ne, 1)
            node2 = VVSQ(ne, 2)
            node3 = VVSQ(ne, 3)
            node4 = VVSQ(ne, 4)

            ' Node coordinates are pixel positions in the picture box, and CInt rounds them, with
            ' halves going to the even number.
            kxx1 = CInt(x(node1))
            kyy1 = CInt(y(node1))
            point(0) = New Point(kxx1, kyy1)

            kxx2 = CInt(x(node2))
            kyy2 = CInt(y(node2))
            point(1) = New Point(kxx2, kyy2)

            kxx3 = CInt(x(node3))
            kyy3 = CInt(y(node3))
            point(2) = New Point(kxx3, kyy3)

            kxx4 = CInt(x(node4))
            kyy4 = CInt(y(node4))
            point(3) = New Point(kxx4, kyy4)

            pen.Color = Color.Gray
            brush.Color = Color.Brown
            g.DrawPolygon(pen, point)
            ' The element number is placed at the mean of the rounded corners.
            xx = (kxx1 + kxx2 + kxx3 + kxx4) / 4
            yy = (kyy1 + kyy2 + kyy3 + kyy4) / 4
            If plotYN = 1 Then
                g.DrawString(ne, myfont, brush, xx, yy)
            End If
        Next ne

        brush.Color = Color.Blue
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim Reply As Integer
            Reply = MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問")
            If Reply = vbYes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)

        For i = 1 To NODE
            kxx1 = CInt(x(i))
            kyy1 = CInt(y(i))
            If plotYN = 1 Then
                g.DrawString(i, myfont, brush, kxx1, kyy1)
            End If
        Next i
        tb_command1.Text = "四邊形元素網格繪製"

    End Sub

    Private Sub Squareplot_Click(sender As Object, e As EventArgs) Handles Squareplot.Click

        Call PlotSquare()

    End Sub


    ' ################### 2023/05/19 輸出海岸幾何四邊形元素檔 ######
    Private Sub SquareSave_Click(sender As Object, e As EventArgs) Handles SquareSave.Click

        ' The name uses the same suffix as SquareData, so the plot reads back what is saved here.
        ' File number 4 is shared with the other readers, and each one closes it.
        If Boundary = 1 Then
            fname4 = Mapname & ".SquareData_surface"
        End If
        If Boundary = 2 Then
            fname4 = Mapname & ".SquareData_bed"
        End If
        If Boundary = 3 Then
            fname4 = Mapname & ".SquareData_board"
        End If
        If Boundary = 4 Then
            fname4 = Mapname & ".SquareData_right"
        End If
        If Boundary = 5 Then
            fname4 = Mapname & ".SquareData_left"
        End If
        FileOpen(4, fname4, OpenMode.Output)

        ' Eight header lines of value and label come first, in the order SquareData reads them.
        ' Each later record adds its index and a tag, but only the leading value fields are read
        ' back.
        PrintLine(4, NODE & ",NODE")
        PrintLine(4, NELM & ",NELM")
        PrintLine(4, nin & ",nin")
        PrintLine(4, outerboundN & ",outerboundN")
        PrintLine(4, innboundtotalN & ",innboundtotalN")
        PrintLine(4, innerNodeN & ",innerNodeN")
        PrintLine(4, pointN & ",pointN")
        PrintLine(4, totalN & ",totalN")

        For i = 1 To NELM
            PrintLine(4, VVSQ(i, 1) & "," & VVSQ(i, 2) & "," & VVSQ(i, 3) & "," & VVSQ(i, 4) & "," & i & ",VVSQ")
        Next i

        For i = 1 To NODE
            ' Format gives three decimals, but the text is stored in a Double field and turned
            ' back into text, so trailing zeros are dropped: 12.34567 is written as 12.346 and
            ' 12.5 as 12.5.
            xx = Format(x(i), "0.000")
            yy = Format(y(i), "0.000")
            zz = Format(z(i), "0.000")
            PrintLine(4, xx & "," & yy & "," & zz & "," & i & ",XYZ")
        Next i

        ' Squmesh_Click fills jnb and nei with the quads around each node.
        For i = 1 To NODE
            PrintLine(4, jnb(i) & "," & i & ",JNB")
        Next i

        For i = 1 To NODE
            For j = 1 To jnb(i)
                PrintLine(4, nei(i, j) & "," & i & "," & j & ",NEIBOR")
            Next j
        Next i

        FileClose(4)

        tb_command1.Text = "四邊形元素存檔"
    End Sub

    ' ################### 2023/05/19 讀取海岸四邊形元素檔 (即可作為任意點要判斷深淺時使用)  ######
    Private Sub SquareData()

        If Boundary = 1 Then
            fname4 = Mapname & ".SquareData_surface"
        End If
        If Boundary = 2 Then
            fname4 = Mapname & ".SquareData_bed"
        End If
        If Boundary = 3 Then
            fname4 = Mapname & ".SquareData_board"
        End If
        If Boundary = 4 Then
            fname4 = Mapname & ".SquareData_right"
        End If
        If Boundary = 5 Then
            fname4 = Mapname & ".SquareData_left"
        End If
        FileOpen(4, fname4, OpenMode.Input)

        ' This reads the layout that SquareSave_Click writes, line by line. Val turns a blank or
        ' non-numeric field into 0 instead of failing, and the header values replace NODE, NELM
        ' and the node totals in memory.
        str = LineInput(4)
        substr = Split(str, ",")
        NODE = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        NELM = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        nin = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        outerboundN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        innboundtotalN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        innerNodeN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        pointN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        totalN = Val(substr(0))

        ' Eenter_Click must already have sized these arrays, and NODE, NELM and each jnb value
        ' have to fit within their bounds.
        For i = 1 To NELM
            str = LineInput(4)
            substr = Split(str, ",")
            VVSQ(i, 1) = Val(substr(0))
            VVSQ(i, 2) = Val(substr(1))
            VVSQ(i, 3) = Val(substr(2))
            VVSQ(i, 4) = Val(substr(3))
        Next i

        For i = 1 To NODE
            str = LineInput(4)
            substr = Split(str, ",")
            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
        Next i

        For i = 1 To NODE
            str = LineInput(4)
            substr = Split(str, ",")
            jnb(i) = Val(substr(0))
        Next i

        For i = 1 To NODE
            For j = 1 To jnb(i)
                str = LineInput(4)
                substr = Split(str, ",")
                nei(i, j) = Val(substr(0))
            Next j
        Next i
        FileClose(4)
    End Sub

    ' plot node , the kind of radar at sea
    Private Sub Node_plot_Click(sender As Object, e As EventArgs) Handles Node_plot.Click

        ' Only the node file is reread here. The grid spacing it computes relies on the crtx,
        ' crty, x_length and y_length left by an earlier TerrianGenData call.
        Call NodeGenData()

        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim Reply As Integer
            Reply = MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問")
            If Reply = vbYes Then
                Exit Sub
            End If
        End If
        ' Dots are 2 pixels when numbers are shown and 5 when they are not; any other answer keeps
        ' the size from the previous call.
        plotYN = Val(str)
        If plotYN = 1 Then
            dot = 2
        End If
        If plotYN = 0 Then
            dot = 5
        End If

        brush.Color = Color.Blue
        ' Outer boundary nodes are the first outerboundN entries of x and y, while the other
        ' groups are drawn from their own arrays.
        For i = 1 To outerboundN
            ppx = CInt(x(i))
            ppy = CInt(y(i))
            g.FillEllipse(brush, ppx, ppy, dot, dot)
            If plotYN = 1 Then
                g.DrawString(i, myfont, brush, ppx, ppy)
            End If
        Next i

        If nin <> 0 Then
            brush.Color = Color.Gray
            ' Layout line i is inner boundary i - 1, labelled with its number as the other steps do.
            For i = 2 To layoutline
                For dki = 1 To quaynode_dki(i)
                    ppx = CInt(x_innBound(i - 1, dki))
                    ppy = CInt(y_innBound(i - 1, dki))
                    g.FillEllipse(brush, ppx, ppy, dot, dot)
                    If plotYN = 1 Then
                        g.DrawString(i - 1, myfont, brush, ppx, ppy)
                    End If
                Next dki
            Next i
        End If

        ' Labels show the global node number: inner nodes follow all boundary nodes and points
        ' follow inner nodes. With 10 outer nodes, 7 inner-boundary nodes and 5 inner nodes, the
        ' first point is 23.
        If innerNodeN <> 0 Then
            tmp = boundtotalN
            brush.Color = Color.Brown
            For dki = 1 To innerNodeN
                ppx = CInt(x_innNode(dki))
                ppy = CInt(y_innNode(dki))
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If

        If pointN <> 0 Then
            tmp = outerboundN + innboundtotalN + innerNodeN
            brush.Color = Color.Red
            For dki = 1 To pointN
                ppx = CInt(x_point(dki))
                ppy = CInt(y_point(dki))
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If

    End Sub

    ' *****************    Any start at sea      ************************
    Private Sub AnyDepth(xc As Integer, yc As Integer)

        ' This reloads the chart and grid and redraws the chart lines. It then interpolates the
        ' depth at the clicked pixel as AnyDepth_1 does and writes the value beside a dot.
        Call TerrianGenData()
        g.Clear(PictureBox1.BackColor)
        Call ContourLayoutPlot()
        ' x1 and y1 hold the point converted to chart units.
        x1 = xc * Xscale
        y1 = yc * Yscale

        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1

        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid

        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        depth_xy = Format((r1 + ty * (r2 - r1)), "0.##")

        brush.Color = Color.Red
        myfont = New Font("Century", 10, FontStyle.Italic)
        g.DrawString(depth_xy, myfont, brush, xc, yc)
        g.FillEllipse(brush, xc, yc, dot, dot)

        myfont = New Font("Century", 10, FontStyle.Italic)
        brush.Color = Color.Blue
        ' tb_x and tb_y show the clicked pixel, and tb_z shows the depth already rounded to two
        ' decimals.
        tb_x.Text = Format((xc), "###0")
        tb_y.Text = Format((yc), "###0")
        tb_z.Text = Format((depth_xy), "###.##")
    End Sub

    Private Sub Any_Click(sender As Object, e As EventArgs) Handles Any.Click
        ' Setting procedure to 15 makes each later left click on the picture box report the depth
        ' there through AnyDepth.
        procedure = 15
        Any.Enabled = True
        Call TerrianGenData()
    End Sub

    Private Sub AnyDepth_1(xc As Integer, yc As Integer)

        Call TerrianGenData()
        ' The cell left of and above the point; a point on the far edge takes the last cell.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1

        ' Example: with dxGrid = 10, xc = 25 gives i = 3, xr_a = 5 and tx = 0.5, so Depth(3, j) =
        ' 4 and Depth(4, j) = 6 give r1 = 5. Because of the Min cap, xc = crtx gives tx = 1 in the
        ' last cell.
        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid
        ' Bilinear: along x on rows j and j + 1, then along y.
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        ' Formatting with "0.##" rounds the depth to two decimals before it is stored back as a
        ' Double; a depth of 0 gives "0", not an empty string.
        depth_xy = Format((r1 + ty * (r2 - r1)), "0.##")

    End Sub

    'A total of boundtotalN + innertotalN points, and a total of NT triangles.
    '*****************    TerrianGenData      ************************
    Private Sub TerrianGenData()

        ' The chart file holds one value per line, and only the part before the first comma is
        ' read. The lines are the two chart lengths, the picture width and height, the grid row
        ' count, a starting depth, and then the layout and contour line counts, each followed by
        ' one count per line.
        fname1 = Mapname & ".chart"

        FileOpen(1, fname1, OpenMode.Input)
        str = LineInput(1)
        substr = Split(str, ",")
        x_length = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        y_length = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        crtx = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        crty = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        NyGrid = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        depStart = Val(substr(0))

        str = LineInput(1)
        substr = Split(str, ",")
        layoutline = Val(substr(0))

        ' layout_dki and quaynode_dki must already be sized to hold layoutline entries, so
        ' Eenter_Click has to run before this.
        If layoutline <> 0 Then
            For i = 1 To layoutline
                str = LineInput(1)
                substr = Split(str, ",")
                layout_dki(i) = Val(substr(0))
            Next i

            For i = 1 To layoutline
                str = LineInput(1)
                substr = Split(str, ",")
                quaynode_dki(i) = Val(substr(0))
            Next i
        End If

        str = LineInput(1)
        substr = Split(str, ",")
        contourline = Val(substr(0))

        If contourline <> 0 Then
            For i = 1 To contourline
                str = LineInput(1)
                substr = Split(str, ",")
                contour_dki(i) = Val(substr(0))
            Next i
        End If

        FileClose(1)

        ' dyGrid splits the picture height into NyGrid - 1 steps and dxGrid starts at the same
        ' chart distance across. The \ operator works on whole numbers, and dxGrid is then reset
        ' so the x steps end exactly at crtx. Example: crty = 400 and NyGrid = 41 give dyGrid =
        ' 10, a length ratio of 1.5 gives 15, and crtx = 600 gives NxGrid = 41 with dxGrid staying
        ' at 15.
        dyGrid = crty / (NyGrid - 1)
        dxGrid = dyGrid * (x_length / y_length)
        NxGrid = (crtx \ dxGrid) + 1
        dxGrid = crtx / (NxGrid - 1)
        ReDim Depth(NxGrid, NyGrid)

        fname2 = Mapname & ".grid"

        ' The grid file must hold NxGrid * NyGrid lines, with x in the outer loop, y in the inner
        ' loop and the depth in the third field.
        FileOpen(2, fname2, OpenMode.Input)
        For ix = 1 To NxGrid
            For iy = 1 To NyGrid
                str = LineInput(2)
                substr = Split(str, ",")
                Depth(ix, iy) = Val(substr(2))
            Next iy
        Next ix
        FileClose(2)

    End Sub


    ' ###################### dimension data for generating the mesh system  ###################
    Private Sub DimensionData()
        ' The nine values, one per line, are the bounds every ReDim in Eenter_Click uses. A larger
        ' mesh needs larger values here, or later indexing goes past the arrays' ends.
        fname2 = Mapname & ".Dimension"
        FileOpen(2, fname2, OpenMode.Input)

        str = LineInput(2)
        substr = Split(str, ",")
        maxlayoutline = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxnode = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxbound = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxcounterline = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxPointN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxcounterN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxAll = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        kcm = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        lte = Val(substr(0))

        FileClose(2)
    End Sub


    '-------------------------------------------------------
    ' *****************    NodeGenData      ************************
    Private Sub NodeGenData()

        ' The data format is exported in the order of : outer boundary, inner boundary, inner points.
        If Boundary = 1 Then
            fname2 = Mapname & ".totalNode_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".totalNode_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".totalNode_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".totalNode_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".totalNode_left"
        End If
        FileOpen(2, fname2, OpenMode.Input)

        ' The header gives the counts of inner boundaries, outer boundary nodes, inner boundary
        ' nodes, inner nodes, points and layout lines. It then gives pseudoN1, pseudoN2,
        ' quaynode_dki(1), pseudoN4 and the grid row count Ny.
        str = LineInput(2)
        substr = Split(str, ",")
        nin = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        outerboundN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        innboundtotalN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        innerNodeN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        pointN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        layoutline = Val(substr(0))

        str = LineInput(2)    '---- counterline'
        substr = Split(str, ",")
        pseudoN1 = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        pseudoN2 = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        quaynode_dki(1) = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        pseudoN4 = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Ny = Val(substr(0))

        harborN3 = quaynode_dki(1)
        ' This follows the same spacing rule as TerrianGenData, using the crtx, crty and lengths
        ' that routine must already have set.
        dy = crty / (Ny - 1)
        dx = dy * (x_length / y_length)
        Nx = (crtx \ dx) + 1
        dx = crtx / (Nx - 1)

        If layoutline > 1 Then
            For i = 2 To layoutline
                str = LineInput(2)
                substr = Split(str, ",")
                quaynode_dki(i) = Val(substr(0))
            Next i
        End If

        ' These totals are recomputed from the header counts, so they match the file just opened.
        boundtotalN = outerboundN + innboundtotalN
        innertotalN = innerNodeN + pointN
        totalN = boundtotalN + innertotalN

        ' Read the output data of the outer boundary.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next i

        If layoutline > 1 Then
            For i = 2 To layoutline
                For dki = 1 To quaynode_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    innerboundNo(i - 1, dki) = Val(substr(0))
                Next dki
            Next i
        End If

        If innerNodeN <> 0 Then
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next i
        End If

        If pointN <> 0 Then
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next i
        End If

        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
        Next i

        ' Inner boundaries are stored one after another from outerboundN + 1, with ii carrying the
        ' running offset. With 10 outer nodes and inner boundaries of 4 and 3 nodes, they take 11
        ' to 14 and 15 to 17.
        If nin <> 0 Then
            tmp = outerboundN
            ii = 0
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x(dki + ii + tmp) = Val(substr(0))
                    y(dki + ii + tmp) = Val(substr(1))
                    z(dki + ii + tmp) = Val(substr(2))
                Next dki
                ii += quaynode_dki(i + 1)
            Next i
        End If

        If innerNodeN <> 0 Then
            tmp = outerboundN + innboundtotalN
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x(i + tmp) = Val(substr(0))
                y(i + tmp) = Val(substr(1))
                z(i + tmp) = Val(substr(2))
            Next i
        End If

        If pointN <> 0 Then
            tmp = outerboundN + innboundtotalN + innerNodeN
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                x(i + tmp) = Val(substr(0))
                y(i + tmp) = Val(substr(1))
                z(i + tmp) = Val(substr(2))
            Next i
        End If
        FileClose(2)

        ' The per-group files then fill the group arrays used for plotting, and outerboundNo is
        ' overwritten with the numbers from its own file.
        If Boundary = 1 Then
            fname2 = Mapname & ".outerBound_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".outerBound_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".outerBound_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".outerBound_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".outerBound_left"
        End If
        FileOpen(2, fname2, OpenMode.Input)
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x_outBound(i) = Val(substr(0))
            y_outBound(i) = Val(substr(1))
            z_outBound(i) = Val(substr(2))
        Next i
        FileClose(2)

        If Boundary = 1 Then
            fname2 = Mapname & ".outerBound_No_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".outerBound_No_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".outerBound_No_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".outerBound_No_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".outerBound_No_left"
        End If
        FileOpen(2, fname2, OpenMode.Input)
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next i
        FileClose(2)

        ' 2023/05/18
        If nin <> 0 Then
            ' Each inner boundary has its own file, named with its number after an underscore:
            ' Mapname_2.innerBound_bed holds the second inner boundary on the bed.
            For i = 1 To nin
                str = i
                If Boundary = 1 Then
                    fname2 = Mapname & "_" & str & ".innerBound_surface"
                End If
                If Boundary = 2 Then
                    fname2 = Mapname & "_" & str & ".innerBound_bed"
                End If
                FileOpen(2, fname2, OpenMode.Input)
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_innBound(i, dki) = Val(substr(0))
                    y_innBound(i, dki) = Val(substr(1))
                    z_innBound(i, dki) = Val(substr(2))
                Next dki
                FileClose(2)
            Next i
            For i = 1 To nin
                str = i
                If Boundary = 1 Then
                    fname3 = Mapname & "_" & str & ".innerBound_No_surface"
                End If
                If Boundary = 2 Then
                    fname3 = Mapname & "_" & str & ".innerBound_No_bed"
                End If
                FileOpen(3, fname3, OpenMode.Input)
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(3)
                    substr = Split(str, ",")
                    innerboundNo(i, dki) = Val(substr(0))
                Next dki
                FileClose(3)
            Next i
        End If

        If innerNodeN <> 0 Then
            If Boundary = 1 Then
                fname2 = Mapname & ".innerNode_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerNode_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerNode_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerNode_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerNode_left"
            FileOpen(2, fname2, OpenMode.Input)
            For j = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x_innNode(j) = Val(substr(0))
                y_innNode(j) = Val(substr(1))
                z_innNode(j) = Val(substr(2))
            Next j
            FileClose(2)

            If Boundary = 1 Then
                fname2 = Mapname & ".innerNode_No_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerNode_No_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerNode_No_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerNode_No_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerNode_No_left"
            FileOpen(2, fname2, OpenMode.Input)
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next i
            FileClose(2)
        End If

        If pointN <> 0 Then
            If Boundary = 1 Then
                fname2 = Mapname & ".innerPoint_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerPoint_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerPoint_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerPoint_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerPoint_left"
            FileOpen(2, fname2, OpenMode.Input)
            ' These point files begin with their own count, which replaces the pointN read from
            ' the header.
            str = LineInput(2)
            substr = Split(str, ",")
            pointN = Val(substr(0))
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                x_point(i) = Val(substr(0))
                y_point(i) = Val(substr(1))
                z_point(i) = Val(substr(2))
            Next i
            FileClose(2)

            If Boundary = 1 Then
                fname3 = Mapname & ".innerPoint_No_surface"
            End If
            If Boundary = 2 Then
                fname3 = Mapname & ".innerPoint_No_bed"
            End If
            If Boundary = 3 Then fname3 = Mapname & ".innerPoint_No_board"
            If Boundary = 4 Then fname3 = Mapname & ".innerPoint_No_right"
            If Boundary = 5 Then fname3 = Mapname & ".innerPoint_No_left"
            FileOpen(3, fname3, OpenMode.Input)
            str = LineInput(3)
            substr = Split(str, ",")
            pointN = Val(substr(0))
            For i = 1 To pointN
                str = LineInput(3)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next i
            FileClose(3)
        End If
    End Sub


    '--------------------------------------------------------------
    '                      TriAngleData
    Private Sub TriAngleData()

        ' The chart and node files are reread first, so the group arrays and counts are current
        ' before the triangle file overwrites NODE, NELM, x, y and z.
        Call TerrianGenData()
        Call NodeGenData()

        If Boundary = 1 Then
            fname4 = Mapname & ".TriDATA_surface"
        End If
        If Boundary = 2 Then
            fname4 = Mapname & ".TriDATA_bed"
        End If
        If Boundary = 3 Then
            fname4 = Mapname & ".TriDATA_board"
        End If
        If Boundary = 4 Then
            fname4 = Mapname & ".TriDATA_right"
        End If
        If Boundary = 5 Then
            fname4 = Mapname & ".TriDATA_left"
        End If
        FileOpen(4, fname4, OpenMode.Input)

        ' After nine header lines come one count per layout line, NELM vertex triples, NELM
        ' neighbour triples with 0 for no neighbour, and NELM area numbers. Then come NODE lines
        ' of x, y, z and a hold-in-place flag, NODE jnb counts, and each node's nei entries.
        str = LineInput(4)
        substr = Split(str, ",")
        NODE = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        NELM = Val(substr(0))

        str = LineInput(4)          '----must read data , becauethis data is same  as previouse data file
        substr = Split(str, ",")
        nin = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        outerboundN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        innboundtotalN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        innerNodeN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        pointN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        totalN = Val(substr(0))

        str = LineInput(4)
        substr = Split(str, ",")
        layoutline = Val(substr(0))

        ' This replaces the quaynode_dki values that NodeGenData read from the node file.
        For i = 1 To layoutline
            str = LineInput(4)
            substr = Split(str, ",")
            quaynode_dki(i) = Val(substr(0))
        Next i

        For i = 1 To NELM
            str = LineInput(4)
            substr = Split(str, ",")
            ' These fields are converted implicitly rather than with Val, so a non-numeric field
            ' throws instead of becoming 0.
            VV(i, 1) = substr(0)
            VV(i, 2) = substr(1)
            VV(i, 3) = substr(2)
        Next i

        For i = 1 To NELM
            str = LineInput(4)
            substr = Split(str, ",")

            AD(i, 1) = substr(0)
            AD(i, 2) = substr(1)
            AD(i, 3) = substr(2)
        Next i

        For i = 1 To NELM
            str = LineInput(4)
            substr = Split(str, ",")
            areaNo(i) = Val(substr(0))
        Next i

        For i = 1 To NODE
            str = LineInput(4)
            substr = Split(str, ",")

            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
            fix(i) = substr(3)
        Next i

        For i = 1 To NODE
            str = LineInput(4)
            substr = Split(str, ",")
            jnb(i) = substr(0)
        Next i
        For i = 1 To NODE
            For j = 1 To jnb(i)
                str = LineInput(4)
                substr = Split(str, ",")
                nei(i, j) = substr(0)
            Next j
        Next i
        FileClose(4)

    End Sub

    ' ##################################################################################
    '           Plot of the Triangle mesh
    ' ##################################################################################
    Private Sub TriAngleplot_Click(sender As Object, e As EventArgs) Handles Triplot.Click

        g.Clear(PictureBox1.BackColor)
        Call TriAngleData()
        ' Setting procedure to 1 turns off the depth lookup on click, which runs only when
        ' procedure is 15.
        procedure = 1

        myfont = New Font("Century", 5, FontStyle.Italic)

        Dim xx1, yy1 As Integer
        Dim point(0 To 3) As Point

        str = InputBox("是否顯示元素編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim Reply As Integer
            Reply = MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問")
            If Reply = vbYes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)

        pen.Width = 1
        brush.Color = Color.Green

        For ne = 1 To NELM

            node1 = VV(ne, 1)
            node2 = VV(ne, 2)
            node3 = VV(ne, 3)
            ' Each triangle is drawn as a closed four-point polygon by repeating its first vertex.
            node4 = VV(ne, 1)

            kxx1 = CInt(x(node1))
            kyy1 = CInt(y(node1))
            point(0) = New Point(kxx1, kyy1)

            kxx2 = CInt(x(node2))
            kyy2 = CInt(y(node2))
            point(1) = New Point(kxx2, kyy2)

            kxx3 = CInt(x(node3))
            kyy3 = CInt(y(node3))
            point(2) = New Point(kxx3, kyy3)

            kxx4 = CInt(x(node4))
            kyy4 = CInt(y(node4))
            point(3) = New Point(kxx4, kyy4)

            pen.Color = Color.Gray
            brush.Color = Color.Brown
            g.DrawPolygon(pen, point)

            ' xx1 and yy1 are Integer, so the label position at the triangle's centroid is
            ' rounded.
            xx1 = (x(node1) + x(node2) + x(node3)) / 3
            yy1 = (y(node1) + y(node2) + y(node3)) / 3

            If plotYN = 1 Then
                g.DrawString(ne, myfont, brush, xx1, yy1)
            End If
        Next ne

        brush.Color = Color.Blue
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim Reply As Integer
            Reply = MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問")
            If Reply = vbYes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)

        For i = 1 To NODE
            kxx1 = CInt(x(i))
            kyy1 = CInt(y(i))
            If plotYN = 1 Then
                g.DrawString(i, myfont, brush, kxx1, kyy1)
            End If
        Next i
        tb_command1.Text = "四邊形元素網格繪製"

    End Sub

    ''' <summary>
    ''' A right click sets xc to -1, and the next left click then only records its position. Any
    ''' other left click looks up the depth at the clicked point while procedure is 15.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then    ' 設定如果按下滑鼠右鍵
            xc = -1                 ' 將 xc 設定為「-1」（離開迴圈，不要繪製矩形）
            Exit Sub                ' 結束這個判斷
        End If

        If xc = -1 Then            ' 如果 xc 是「-1」
            xc = e.X                ' 取得滑鼠指標所在的 X 位置
            yc = e.Y                ' 取得滑鼠指標所在的 Y 位置
            Exit Sub                ' 結束
        End If

        ' ############################# area-2: Specify boundary ###########################
        ' ######## Bathymetry has been obtained for any location (if the there is no point, change to cross point) #########
        If procedure = 15 Then
            xc = e.X
            yc = e.Y
            AnyDepth(xc, yc)
        End If

    End Sub

    Private Sub EndSquare_Click(sender As Object, e As EventArgs) Handles EndSquare.Click

        ' With tb_Boundary cleared, Eenter_Click stops at its number check until a surface is
        ' entered again.
        tb_Boundary.Text = ""
        Form1.Form_Square.Hide()

    End Sub

    ' 地形繪圖: the chart's harbour and contour lines on the picture box.
    Private Sub MapPlot_Click(sender As Object, e As EventArgs)
        g.Clear(PictureBox1.BackColor)
        ContourLayoutPlot()
    End Sub

    Private Sub ContourLayoutPlot()
        ' This draws from the layout and contour counts last loaded by TerrianGenData, using the
        ' shared graphics g.
        PlotChartLines(g, Mapname, layoutline, layout_dki, contourline, contour_dki)
    End Sub
End Class
