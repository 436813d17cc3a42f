' Builds a triangle mesh of the node set, with regions, by inserting nodes one at a time.
' SuperTriangle scales the nodes and seeds one covering triangle. The click handler then inserts
' the outer ring, each inner ring, the interior nodes and the extra points, in that order, each
' into the region of the triangle that holds it. For each ring, BoundaryGen inserts the nodes;
' where a side is missing, Search collects a chain of triangles between its ends, and Polygon
' rebuilds them through Pick and Subdiv so the side becomes an edge. The routines share class
' arrays and pass p, q, jz, v and kv through fields, so call order matters: VV holds each
' triangle's nodes, AD(t,k) the triangle across the side from VV(t,k) to VV(t,k Mod 3 + 1), nei
' and jnb the triangles around each node, areaNo each triangle's region, and adres with ringEnd
' the ring sides that Delaunay's flips and Search's walk do not cross.
Option Strict Off
Option Explicit On
Imports System.Drawing.Drawing2D
Imports VB = Microsoft.VisualBasic

Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs NodeGenData, clears the mesh tables, scales every real node, seeds the mesh with one
    ''' triangle on three extra nodes and writes the scaled nodes to a text file.
    ''' </summary>
    Private Sub SuperTriangle()
        '****************************************
        'SUPER TRIANGLE

        NodeGenData()

        ' All NT21 triangle slots are cleared, areaNo included, so the seed triangle starts in
        ' region 0 with no neighbours.
        For i = 1 To NT21
            areaNo(i) = 0
            For j = 1 To 3
                VV(i, j) = 0 : AD(i, j) = 0
            Next j
        Next i

        For i = 1 To totalN
            jnb(i) = 0
            For j = 1 To kcm
                nei(i, j) = 0
            Next j
        Next i

        For i = 1 To totalN
            fix(i) = 0
        Next i

        xmin = x(1) : xmax = xmin : ymin = y(1) : ymax = ymin
        For i = 2 To totalN
            If x(i) < xmin Then
                xmin = x(i)
            End If
            If x(i) > xmax Then
                xmax = x(i)
            End If
            If y(i) < ymin Then
                ymin = y(i)
            End If
            If y(i) > ymax Then
                ymax = y(i)
            End If
        Next i

        ' Both axes are divided by the larger extent so the shape is kept: extents 200 by 50 give
        ' dmax = 200, so x spans 0 to 1 and y spans 0 to 0.25.
        rax = xmax - xmin : ray = ymax - ymin
        dmax = rax
        If ray > dmax Then dmax = ray

        For i = 1 To totalN
            x(i) = (x(i) - xmin) / dmax
            y(i) = (y(i) - ymin) / dmax
        Next i

        ' The extra nodes take the three numbers above totalN, so every real node keeps its own
        ' number; x, y and z must hold totalN + 3 entries.
        v1 = totalN + 1
        v2 = totalN + 2
        v3 = totalN + 3
        NELM = 1
        VV(NELM, 1) = v1 : VV(NELM, 2) = v2 : VV(NELM, 3) = v3
        AD(NELM, 1) = 0 : AD(NELM, 2) = 0 : AD(NELM, 3) = 0


        ' At y = 1 the left and right sides of this triangle lie near x = -0.37 and x = 1.37, so
        ' the whole scaled unit square, and with it every node, lies inside.
        x(v1) = -1.23 : y(v1) = -0.5
        x(v2) = 2.23 : y(v2) = -0.5
        x(v3) = 0.5 : y(v3) = 2.5

        'CHECK

        fname6 = Mapname & ".xyzNormal"
        ' One line per node with x, y, z and its number, written after scaling and including the
        ' three extra nodes.
        FileOpen(6, fname6, OpenMode.Output)
        For i = 1 To totalN + 3
            PrintLine(6, x(i) & "," & y(i) & "," & z(i) & "," & i)
        Next i
        FileClose(6)

    End Sub

    ''' <summary>
    ''' Inserts node p: the triangle Locate returns is split into three that share p, then a stack
    ''' of triangles is worked off, each with p at position 1, whose side 2 faces p and may need
    ''' flipping. jz is the region the host triangle must be in, and the new triangles take it.
    ''' </summary>
    Private Sub Delaunay(ByVal jz As Integer, ByVal p As Integer)
        'if jz=0 全部

        topstack = 0 : maxstk = totalN
        xp = x(p) : yp = y(p)
        it = Locate(xp, yp)

        ' Inserting outside region jz is treated as an error: a message is shown and the form is
        ' closed.
        If areaNo(it) <> jz Then
            tb_command1.Text = "發生錯誤中止執行Delaunay  areaNo(it) <> jz" : Me.Close()
        End If
        ia = AD(it, 1) : ib = AD(it, 2) : ic = AD(it, 3)
        v1 = VV(it, 1) : v2 = VV(it, 2) : v3 = VV(it, 3)
        ' The host becomes (p, v1, v2) and keeps ia across v1-v2; the two new triangles below are
        ' (p, v2, v3) and (p, v3, v1), linked in a ring through their sides 1 and 3.
        VV(it, 1) = p : VV(it, 2) = v1 : VV(it, 3) = v2
        AD(it, 1) = NELM + 2 : AD(it, 2) = ia : AD(it, 3) = NELM + 1

        NELM += 1 : areaNo(NELM) = jz
        VV(NELM, 1) = p : VV(NELM, 2) = v2 : VV(NELM, 3) = v3
        AD(NELM, 1) = it : AD(NELM, 2) = ib : AD(NELM, 3) = NELM + 1

        NELM += 1 : areaNo(NELM) = jz
        VV(NELM, 1) = p : VV(NELM, 2) = v3 : VV(NELM, 3) = v1
        AD(NELM, 1) = NELM - 1 : AD(NELM, 2) = ic : AD(NELM, 3) = it

        '89.2.20 ADDED
        Incr(v1, NELM) : Incr(v2, NELM - 1) : If v3 <= totalN Then iNeibor = Neibor(v3, it) : nei(v3, iNeibor) = NELM - 1
        Incr(v3, NELM) : jnb(p) = 3 : nei(p, 1) = it
        nei(p, 2) = NELM - 1 : nei(p, 3) = NELM

        ' ia still borders it across v1-v2, so only the flip test is needed; ib and ic below also
        ' have their back pointers moved to the new triangles.
        If ia <> 0 Then
            ' An edge is queued for a flip test only when the opposite triangle is in the same
            ' region and the edge is not a constrained boundary edge. Positions 4 and 5, or a ring's
            ' first and last node, block the flip; positions 4 and 6, or 4 and 0, do not.
            ms = adres(v1) * adres(v2) : df = Math.Abs(adres(v1) - adres(v2))
            'v1v2edge
            If areaNo(ia) = jz And (ms = 0 Or df <> 1 And ringEnd(v1) <> v2) Then topstack += 1 : stack(topstack) = Push(it)
        End If

        If ib <> 0 Then
            iedge = Edge(ib, it) : AD(ib, iedge) = NELM - 1
            ms = adres(v2) * adres(v3) : df = Math.Abs(adres(v2) - adres(v3))
            ' And binds tighter than Or here, so the test reads ms = 0 Or (df <> 1 And
            ' ringEnd(...) <> ...): a side is queued unless both ends are consecutive ring nodes.
            If areaNo(ib) = jz And (ms = 0 Or df <> 1 And ringEnd(v2) <> v3) Then topstack += 1 : stack(topstack) = Push(NELM - 1)
        End If

        If ic <> 0 Then
            iedge = Edge(ic, it) : AD(ic, iedge) = NELM
            ms = adres(v3) * adres(v1) : df = Math.Abs(adres(v3) - adres(v1))
            If areaNo(ic) = jz And (ms = 0 Or df <> 1 And ringEnd(v3) <> v1) Then topstack += 1 : stack(topstack) = Push(NELM)
        End If

        Do While topstack > 0
            il = stack(topstack) : topstack -= 1
            ' erL is ir's side shared with il, so v1 to v2 runs along it in ir's order, il is (p,
            ' v2, v1) and v3 is ir's node facing p.
            ir = AD(il, 2) : erL = Edge(ir, il) : erA = erL Mod 3 + 1 : erB = erA Mod 3 + 1
            v1 = VV(ir, erL) : v2 = VV(ir, erA) : v3 = VV(ir, erB)
            iswap = Swap(x(v1), y(v1), x(v2), y(v2), x(v3), y(v3), xp, yp)

            ' A flip turns il into (p, v2, v3) and ir into (p, v3, v1), replacing side v1-v2 by
            ' p-v3; ia and ib are ir's old neighbours across v2-v3 and v3-v1, and ic is il's
            ' across v1-p.
            If iswap = 1 Then
                ia = AD(ir, erA) : ib = AD(ir, erB) : ic = AD(il, 3)
                VV(il, 3) = v3 : AD(il, 2) = ia : AD(il, 3) = ir
                VV(ir, 1) = p : VV(ir, 2) = v3 : VV(ir, 3) = v1
                AD(ir, 1) = il : AD(ir, 2) = ib : AD(ir, 3) = ic
                ' v1 leaves il, v2 leaves ir, and p and v3 each gain the triangle they now touch.
                Decr(v1, il) : Decr(v2, ir) : Incr(p, ir)
                Incr(v3, il)

                ' The two new sides facing p, v2-v3 in il and v3-v1 in ir, are queued under the
                ' same ring rule; ib already pointed to ir, so only ia and ic need new back
                ' pointers.
                If ia <> 0 Then
                    iedge = Edge(ia, ir) : AD(ia, iedge) = il
                    ms = adres(v2) * adres(v3) : df = Math.Abs(adres(v2) - adres(v3))
                    If areaNo(ia) = jz And (ms = 0 Or df <> 1 And ringEnd(v2) <> v3) Then topstack += 1 : stack(topstack) = Push(il)
                End If

                If ib <> 0 Then
                    ms = adres(v3) * adres(v1) : df = Math.Abs(adres(v3) - adres(v1))
                    'v3v1edge
                    If areaNo(ib) = jz And (ms = 0 Or df <> 1 And ringEnd(v3) <> v1) Then topstack += 1 : stack(topstack) = Push(ir)
                End If

                If ic <> 0 Then
                    iedge = Edge(ic, il) : AD(ic, iedge) = ir

                End If
            End If
        Loop

    End Sub

    ''' <summary>
    ''' Runs the whole meshing in a fixed order: seed triangle, outer ring as region 0, each inner
    ''' ring, interior nodes, extra points, then clears the ring marks.
    ''' </summary>
    Private Sub Trimesh_Boundary_Click(sender As Object, e As EventArgs) Handles Trimesh_Boundary.Click
        SuperTriangle()

        tb_command1.Text = "完成超級三角形"

        '89.1.31 MODIFIED

        '1 外邊界
        '**************************************
        jz = 0 : nq = outerboundN
        ' list is the node sequence BoundaryGen reads; the outer ring uses the numbers held in
        ' outerboundNo.
        For jj = 1 To outerboundN
            list(jj) = outerboundNo(jj)
        Next jj

        BoundaryGen(jz, nq)
        tb_command1.Text = "完成外領域邊界"

        For kk = 1 To NELM
            '89.6.14外領域area=0
            If areaNo(kk) = jz Then
                ma = adres(VV(kk, 1)) : mb = adres(VV(kk, 2)) : mc = adres(VV(kk, 3))
                '90.11.11 CHANGE 0<(side&side1) TO 0<side&side1
                ms = ma * mb * mc : mp = (mb - ma) * (mc - mb) * (ma - mc)
                ' ms is nonzero only when all three corners have ring positions in adres, and mp >
                ' 0 only when their cyclic order runs against the list, as the example at the
                ' inner-ring test shows.
                If ms <> 0 And 0 < mp Then areaNo(kk) = 0
            End If
        Next kk

        '2 內邊界
        '*************************************
        If nin <> 0 Then
            '89.0818修改
            For iBound As Integer = 1 To nin
                ' Each inner ring's nodes are numbered right after NODE, so NODE must be the count
                ' left by BoundaryGen for the ring before.
                nq = innerbound_dki(iBound)
                For jj = 1 To innerbound_dki(iBound)
                    list(jj) = NODE + jj
                Next jj

                istart = list(1) : xs = x(istart) : ys = y(istart)
                ' The ring is built inside the region of the triangle that holds its first node.
                it = Locate(xs, ys) : jz = areaNo(it)
                str = iBound

                BoundaryGen(jz, nq)
                tb_command1.Text = "完成內領域邊界"

                For kk = 1 To NELM
                    If areaNo(kk) = jz Then
                        ma = adres(VV(kk, 1)) : mb = adres(VV(kk, 2)) : mc = adres(VV(kk, 3))
                        '90.11.11 CHANGE 0>(side&side1)  TO 0>side&side1
                        ms = ma * mb * mc : mp = (mb - ma) * (mc - mb) * (ma - mc)
                        ' mp is the product of the cyclic position differences: positions 5, 6, 7
                        ' give (1)(1)(-2) = -2 and 7, 6, 5 give (-1)(-1)(2) = 2; a rotation keeps
                        ' the sign, so mp < 0 means the corners follow list order.
                        If ms <> 0 And mp < 0 Then areaNo(kk) = 0
                    End If
                Next kk
            Next iBound
        End If

        '3  網格點
        '************************************
        If innerNodeN <> 0 Then
            ' NODE restarts at the count of all ring nodes, so interior nodes and then extra
            ' points are taken from the numbers that follow.
            tmp = 0 : For iCount As Integer = 1 To nin : tmp = tmp + innerbound_dki(iCount) : Next iCount
            NODE = outerboundN + tmp
            For iNode As Integer = 1 To innerNodeN
                ' Each node is inserted into the region of the triangle that already holds it.
                NODE = NODE + 1 : xa = x(NODE) : ya = y(NODE) : it = Locate(xa, ya) : jz = areaNo(it) : Delaunay(jz, NODE)
            Next iNode
            tb_command1.Text = "完成綱格點"
        End If

        '4 加強點
        '***********************************
        If pointN <> 0 Then
            For iPoint As Integer = 1 To pointN
                NODE = NODE + 1 : xa = x(NODE) : ya = y(NODE)
                it = Locate(xa, ya) : jz = areaNo(it) : Delaunay(jz, NODE)
            Next iPoint
            tb_command1.Text = "完成加強點"
        End If

        ' Ring marks are cleared for all totalN + 3 nodes, and every inserted node, 1 to NODE, is
        ' flagged with 1.
        For ii = 1 To totalN + 3
            adres(ii) = 0
        Next ii

        For ii = 1 To NODE
            fix(ii) = 1
        Next ii
        tb_command1.Text = "完成邊界Delaunay三角形分割"
    End Sub

    ''' <summary>
    ''' Inserts the ring in list into region jz and makes each side list(j) to list(j+1), plus the
    ''' closing side, an edge of the mesh.
    ''' </summary>
    Private Sub BoundaryGen(ByVal jz As Integer, ByVal np As Integer)
        Dim jstart As Integer

        ' The nodes go in by number, so the count goes on from the last node of the boundary before.
        inp = NODE
        ' Nodes above NODE are not inserted yet; earlier rings keep their adres and ringEnd marks.
        For jstart = NODE + 1 To totalN + 3
            adres(jstart) = 0 : ringEnd(jstart) = 0
        Next jstart
        For jstart = 1 To np
            ' adres gives each boundary node its position in list, 2 * inp on, and 0 to every
            ' other node; the boundaries before keep theirs, at least 2 apart from these.
            ' Delaunay and Search read it to keep consecutive boundary nodes joined, and ringEnd
            ' to keep the closing side, from the last node back to the first, joined as well.
            adres(list(jstart)) = jstart + 2 * inp
        Next jstart
        ringEnd(list(1)) = list(np) : ringEnd(list(np)) = list(1)

        ' Delaunay is given js but NODE becomes inp, so the ring's new nodes must be numbered NODE
        ' + 1, NODE + 2 and on in list order; a node at or below NODE is not inserted again.
        js = list(1) : If NODE < js Then inp = inp + 1 : NODE = inp : Delaunay(jz, js)

        For jstart = 1 To np
            ' When jstart = np, p wraps to list(1), which closes the ring.
            p = list(jstart Mod np + 1) : q = list(jstart)
            If p > NODE Then inp = inp + 1 : NODE = inp : Delaunay(jz, p)

            ' Two nodes of one triangle are always joined by an edge, so finding p in any triangle
            ' around q means the side already exists and Search and Polygon are skipped.
            For j = 1 To jnb(q)
                For k = 1 To 3
                    If VV(nei(q, j), k) = p Then GoTo 1
                Next k
            Next j

            Search() : Polygon()
1:      Next jstart
    End Sub

    ''' <summary>
    ''' Walks the triangles of region jz outward from q's fan, never across a ring side, until one
    ''' holding p is found, then walks back to fill kv(1..v) from the p end to the q end.
    ''' </summary>
    Private Sub Search()
        Dim jstart As Integer

        v = 0 : mstk = 0 : nbr = 0


        For jstart = 1 To NELM
            kv(jstart) = 0 : ibr(jstart) = 0
        Next jstart

        For jstart = 1 To totalN
            stack(jstart) = 0
        Next jstart

        ' ibr holds visit order; q's triangles get 1 to jnb(q), so any number up to jnb(q) later
        ' marks a triangle around q.
        For jstart = 1 To jnb(q)
            nbr += 1 : ibr(nei(q, jstart)) = nbr
        Next jstart

        For jstart = 1 To jnb(q)
            ielm = nei(q, jstart) : j = Vert(ielm, q) : ja = j Mod 3 + 1 : jb = ja Mod 3 + 1
            ' From each triangle around q the search steps across the edge opposite q, unless that
            ' edge joins consecutive boundary nodes or a ring's first and last node.
            ia = VV(ielm, ja) : ib = VV(ielm, jb) : df = Math.Abs(adres(ia) - adres(ib)) : ms = adres(ia) * adres(ib)

            If df <> 1 And ringEnd(ia) <> ib Or ms = 0 Then
                jelm = AD(ielm, ja)

                If jelm <> 0 Then
                    If areaNo(jelm) = jz Then
                        nbr += 1 : ibr(jelm) = nbr
                        If VV(jelm, 1) = p Or VV(jelm, 2) = p Or VV(jelm, 3) = p Then GoTo 100
                        mstk += 1 : stack(mstk) = jelm
                    End If
                End If
            End If
        Next jstart

        '''10000*********************************************
        Do
            ' The queue ran empty without reaching p: a message is shown and the form closes.
            If mstk = 0 Then
                tb_command1.Text = "發生錯誤中止執行Search" : Me.Close() : Exit Sub
            End If

            ' Taking stack(1) and shifting the rest makes this a first-in, first-out queue, so
            ' triangles are numbered breadth first.
            ielm = stack(1) : mstk -= 1

            For jstart = 1 To mstk
                stack(jstart) = stack(jstart + 1)
            Next jstart

            stack(mstk + 1) = 0

            For j = 1 To 3
                ja = j Mod 3 + 1 : ia = VV(ielm, j) : ib = VV(ielm, ja) : df = Math.Abs(adres(ia) - adres(ib)) : ms = adres(ia) * adres(ib)

                If df <> 1 And ringEnd(ia) <> ib Or ms = 0 Then
                    jelm = AD(ielm, j)

                    If jelm <> 0 Then
                        If ibr(jelm) = 0 Then
                            If areaNo(jelm) = jz Then
                                nbr += 1 : ibr(jelm) = nbr
                                If VV(jelm, 1) = p Or VV(jelm, 2) = p Or VV(jelm, 3) = p Then GoTo 100
                                mstk += 1 : stack(mstk) = jelm
                            End If
                        End If
                    End If
                End If
            Next j
        Loop

100:    v += 1 : kv(v) = jelm
        ' The walk back ends on a triangle around q, so kv(1) holds p and kv(v) touches q.
        If ibr(jelm) <= jnb(q) Then GoTo 1
        ' Sentinel; if it survives, no numbered neighbour across an open side was found.
        min = NT21 + 1
        For j = 1 To 3
            jr = AD(jelm, j)

            If jr <> 0 Then
                If ibr(jr) <> 0 Then
                    ja = j Mod 3 + 1 : ia = VV(jelm, j) : ib = VV(jelm, ja) : df = Math.Abs(adres(ia) - adres(ib)) : ms = adres(ia) * adres(ib)

                    If df <> 1 And ringEnd(ia) <> ib Or ms = 0 Then
                        ' The smallest visit number is chosen, so each step moves to a triangle
                        ' reached earlier, toward q's fan.
                        If ibr(jr) < min Then
                            kelm = jr : min = ibr(jr)
                        End If
                    End If
                End If
            End If
        Next j
        If min = NT21 + 1 Then
            tb_command1.Text = "發生錯誤中止執行Search" : Me.Close() : Exit Sub
        End If
        jelm = kelm : GoTo 100
1:      Return
    End Sub

    ''' <summary>
    ''' Rebuilds the triangles Search put in kv so that side p-q exists, keeping their slot numbers.
    ''' </summary>
    Private Sub Polygon()
        ' With kv(1) = (a, b, p) read from position ia and kv(2) = (b, a, q) from ja, the shared
        ' side is flipped to give (a, q, p) and (b, p, q); ir and jr, across b-p and a-q, change
        ' owners.
        If v = 2 Then
            '89.2.19 ADDED
            'Insert new edges pq
            ia = Edge(kv(1), kv(2)) : ja = Edge(kv(2), kv(1))
            ir = AD(kv(1), ia Mod 3 + 1) : jr = AD(kv(2), ja Mod 3 + 1)
            VV(kv(1), ia Mod 3 + 1) = q : AD(kv(1), ia) = jr : AD(kv(1), ia Mod 3 + 1) = kv(2)
            VV(kv(2), ja Mod 3 + 1) = p : AD(kv(2), ja) = ir : AD(kv(2), ja Mod 3 + 1) = kv(1)

            If ir <> 0 Then
                iedge = Edge(ir, kv(1)) : AD(ir, iedge) = kv(2)
            End If

            If jr <> 0 Then
                iedge = Edge(jr, kv(2)) : AD(jr, iedge) = kv(1)
            End If

            ' v1 is a, which leaves kv(2), and v2 is b, which leaves kv(1); q joins kv(1) and p
            ' joins kv(2).
            v1 = VV(kv(1), ia)
            v2 = VV(kv(2), ja)
            ' '90.5.9
            Decr(v1, kv(2)) : Decr(v2, kv(1)) : Incr(q, kv(1)) : Incr(p, kv(2))
        End If

        If v <> 2 Then
            npa = 0 : npb = 0 : ltj = lte + 2 : lhn = 2 * lte + 1

            For i = 1 To ltj
                nsra(i) = 0 : nsrb(i) = 0
            Next i

            '90.2.13修改
            For i = 1 To NELM
                mapp(i) = 0
            Next i

            ' mapp marks the triangles being replaced so Pick can tell inner sides from outer
            ' ones.
            For i = 1 To v
                mapp(kv(i)) = 1
            Next i

            ' The old triangles are taken off their nodes' lists before being rewritten.
            For i = 1 To v
                ielm = kv(i)
                For j = 1 To 3
                    vx = VV(ielm, j)
                    Decr(vx, ielm)
                Next j
            Next i

            ' Subdiv writes into the arrays passed as its ien and jee and deletes corners from the
            ' chain it is given, so nsra is used up; nte returns the triangle count.
            Pick() : Subdiv(npa, nsra, iena, jeea) : nta = nte

            For i = 1 To nta
                For j = 1 To 3 : iena(i, j) = ien(i, j) : jeea(i, j) = jee(i, j) : Next j
            Next i

            Subdiv(npb, nsrb, ienb, jeeb)
            ntb = nte
            For i = 1 To ntb
                For j = 1 To 3
                    ienb(i, j) = ien(i, j) : jeeb(i, j) = jee(i, j)
                Next j
            Next i

            ' A chain of n nodes yields n - 2 triangles, and Pick checked v = npa + npb - 4, so
            ' the halves should refill exactly v slots: v = 3 with npa = 4 and npb = 3 gives 2 +
            ' 1.
            If v <> nta + ntb Then
                tb_command1.Text = "發生錯誤中止執行Polygon" : Me.Close()
            End If

            For i = 1 To v
                For j = 1 To 3
                    AD(kv(i), j) = 0
                Next j
            Next i

            ' Side A's triangles go into kv(1..nta) and side B's into the slots after them; their
            ' local neighbour numbers are turned into slots through kv.
            For i = 1 To nta
                ielm = kv(i)
                For j = 1 To 3
                    VV(ielm, j) = iena(i, j)
                    If jeea(i, j) <> 0 Then
                        AD(ielm, j) = kv(jeea(i, j))
                    End If
                Next j
            Next i

            For i = 1 To ntb
                ielm = kv(nta + i)
                For j = 1 To 3
                    VV(ielm, j) = ienb(i, j)
                    If jeeb(i, j) <> 0 Then
                        AD(ielm, j) = kv(nta + jeeb(i, j))
                    End If
                Next j
            Next i

            For i = 1 To v
                ielm = kv(i)
                For j = 1 To 3
                    vx = VV(ielm, j) : Incr(vx, ielm)
                Next j
            Next i

            ' A side still 0 borders a triangle outside the cavity or lies on p-q between the
            ' halves; it is matched by finding the same side run from ipg to ips around ipg, and
            ' both ends are linked. A side with no match stays 0.
            For i = 1 To v
                ielm = kv(i)
                For j = 1 To 3
                    jelm = AD(ielm, j)

                    If jelm = 0 Then
                        ips = VV(ielm, j) : ipg = VV(ielm, j Mod 3 + 1)
                        For k = 1 To jnb(ipg) : kelm = nei(ipg, k)
                            For ii = 1 To 3
                                va = VV(kelm, ii) : vb = VV(kelm, ii Mod 3 + 1)
                                If va = ipg And vb = ips Then AD(ielm, j) = kelm : AD(kelm, ii) = ielm : GoTo 1
                            Next ii
                        Next k
                    End If
1:              Next j
            Next i
        End If
    End Sub

    ''' <summary>
    ''' Collects the outline of the cavity as two node chains: nsra from p to q along one side of
    ''' the triangle chain, nsrb from q back to p along the other.
    ''' </summary>
    Private Sub Pick()
        npa = 1 : nsra(npa) = p

        vx = Vert(kv(1), p) : npa += 1 : nsra(npa) = VV(kv(1), vx Mod 3 + 1)

        For i = 2 To v - 1
            ' In kv(i) the side leaving the last collected node is followed; its far node is
            ' collected only when that side has no neighbour or faces a triangle outside the
            ' cavity.
            jvx = Vert(kv(i), nsra(npa))
            jelm = AD(kv(i), jvx)

            If jelm = 0 Then
                npa += 1 : nsra(npa) = VV(kv(i), jvx Mod 3 + 1)
            Else

                If mapp(jelm) = 0 Then npa += 1 : nsra(npa) = VV(kv(i), jvx Mod 3 + 1)
            End If
        Next i

        npa += 1 : nsra(npa) = q : npb = 1 : nsrb(npb) = q : vx = Vert(kv(v), q)
        npb += 1 : nsrb(npb) = VV(kv(v), vx Mod 3 + 1)

        For i = v - 1 To 2 Step -1
            jvx = Vert(kv(i), nsrb(npb)) : jelm = AD(kv(i), jvx)
            If jelm = 0 Then
                npb += 1 : nsrb(npb) = VV(kv(i), jvx Mod 3 + 1)
            Else

                If mapp(jelm) = 0 Then npb += 1 : nsrb(npb) = VV(kv(i), jvx Mod 3 + 1)
            End If
        Next i

        npb += 1 : nsrb(npb) = p

        ' The chains must satisfy v = npa + npb - 4; otherwise a message is shown and the form
        ' closes.
        If v <> npa + npb - 4 Then
            tb_command1.Text = "發生錯誤中止執行Pick" : Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Triangulates the node chain nsr by cutting off corners, links neighbours by matching shared
    ''' sides, then flips sides by Swap until the stack empties.
    ''' </summary>
    Private Sub Subdiv(ByVal npl As Integer, ByVal [nsr] As Integer(), ByVal ien As Integer(,),
    ByVal jee As Integer(,))
        Dim i1 As Integer, i3 As Integer
        nte = 0 : nnpl = npl
        For k = 1 To lte
            For j = 1 To 3
                ien(k, j) = 0 : jee(k, j) = 0
            Next j
        Next k

        Do
            If nnpl >= 3 Then
                nbs = 1
                Do
                    If nbs <= nnpl - 1 Then

                        ia = nsr(nbs)
                        ib = nsr(nbs + 1)
                        ' When nbs + 1 = nnpl, (nbs + 1) Mod nnpl + 1 = 1, so the last corner
                        ' wraps to the first.
                        ic = nsr((nbs + 1) Mod nnpl + 1)
                        xa = x(ib) - x(ia)
                        ya = y(ib) - y(ia)
                        xb = x(ic) - x(ia)
                        yb = y(ic) - y(ia)
                        ' see is twice the signed area: a = (0,0), b = (1,0), c = (0,1) gives 1 >
                        ' 0, c lies left of a to b, and (a, b, c) is cut off, removing b; values
                        ' up to 5e-11, collinear ones included, are passed over.
                        see = xa * yb - xb * ya

                        If see > 0.00000000005 Then
                            nte += 1
                            ien(nte, 1) = ia : ien(nte, 2) = ib : ien(nte, 3) = ic
                            nnpl -= 1
                            For kk = nbs + 1 To nnpl
                                [nsr](kk) = [nsr](kk + 1)
                            Next kk
                        End If
                    Else
                        Exit Do
                    End If

                    ' nbs advances after a cut too, and the outer loop repeats the scan until
                    ' fewer than three nodes remain.
                    nbs += 1
                Loop
            Else
                Exit Do
            End If
        Loop

        ix = 0 : lhn = 2 * lte + 1

        For i = 1 To lhn
            ihen(i, 1) = 0 : ihen(i, 2) = 0 : jhen(i) = 0 : iad(i) = 0
        Next i

        For i = 1 To nte
            For i1 = 1 To 3
                ia = ien(i, i1) : ib = ien(i, i1 Mod 3 + 1)

                For i3 = 1 To ix
                    ' Side a to b matches an earlier side b to a; both triangles are linked and
                    ' nothing is stored, so each shared side is stored once.
                    If ihen(i3, 1) = ib And ihen(i3, 2) = ia Then
                        jee(i, i1) = jhen(i3) : jee(jhen(i3), iad(i3)) = i : GoTo 40
                    End If

                Next i3

                ix += 1 : ihen(ix, 1) = ia : ihen(ix, 2) = ib : jhen(ix) = i : iad(ix) = i1
40:         Next i1
        Next i
        topstack = 0 : maxstk = npl

        ncount = 0
        ' Every triangle is queued once; maxstk is set from the chain length.
        For i = 1 To nte : ielm = i : topstack += 1 : jstack(topstack) = Push(ielm) : Next i

        Do While topstack > 0
            ncount += 1
            ' More than lte pops is treated as an error: a message is shown and the form closes.
            If ncount > lte Then
                tb_command1.Text = "發生錯誤中止執行Lawson" : Me.Close()
            End If

            il = jstack(topstack) : topstack -= 1

            For i1 = 1 To 3
                jl1 = i1 : jl2 = jl1 Mod 3 + 1 : jl3 = jl2 Mod 3 + 1 : ir = jee(il, jl1)

                If ir <> 0 Then
                    v1 = ien(il, jl1) : v2 = ien(il, jl2) : v3 = ien(il, jl3)
                    ' xxl, yyl is v3, il's node facing the shared side, and v4 is ir's node facing
                    ' it; Swap decides from v2, v1, v4 and v3 whether side v1-v2 becomes v3-v4.
                    xxl = x(ien(il, jl3)) : yyl = y(ien(il, jl3)) : jr1 = Jdge(ir, il) : jr2 = jr1 Mod 3 + 1
                    jr3 = jr2 Mod 3 + 1 : v4 = ien(ir, jr3)
                    iswap = Swap(x(v2), y(v2), x(v1), y(v1), x(v4), y(v4), xxl, yyl)

                    ' il (v1, v2, v3) becomes (v1, v4, v3) and ir (v2, v1, v4) becomes (v2, v3,
                    ' v4); ia, il's old neighbour across v2-v3, moves to ir, and ib, ir's across
                    ' v1-v4, moves to il.
                    If iswap = 1 Then
                        ia = jee(il, jl2) : ib = jee(ir, jr2)
                        ien(il, jl2) = v4 : jee(il, jl1) = ib : jee(il, jl2) = ir
                        ien(ir, jr2) = v3 : jee(ir, jr1) = ia : jee(ir, jr2) = il

                        If ia <> 0 Then
                            iedge = Jdge(ia, il) : jee(ia, iedge) = ir
                        End If

                        If ib <> 0 Then
                            iedge = Jdge(ib, ir) : jee(ib, iedge) = il
                        End If

                        ' Only il is pushed again and its remaining sides are skipped, since its
                        ' nodes have changed.
                        topstack += 1 : jstack(topstack) = Push(il) : GoTo 50
                    End If
                End If
            Next i1
50:     Loop
    End Sub

End Class
