' Builds the interior nodes of a mesh for the face chosen by Boundary, and loads extra user
' points, drawing each on the form's Graphics g. For Boundary 1 or 2 it reads the quay polylines
' from Mapname_<n>.quaynode files and places a node at each sharp corner of the first one. It then
' walks a dx by dy grid and keeps the points that lie inside the first layout, outside every other
' layout, away from every quay node and corner, and at or below zero depth. Boundaries 3 to 5 lay
' out Nzone rows of evenly spaced nodes on a vertical section; the last two are filtered against
' the x-z ring of outerboundN nodes. Every node goes into the x/y/z_innNode arrays from slot 1,
' numbered after the boundtotalN boundary nodes, and the count is left in innerNodeN, which
' Innpoint_Click later reads to redraw them.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the inner-node arrays in one pass per face type; jnode is the running slot count that
    ''' ends up in innerNodeN.
    ''' </summary>
    Private Sub Innnode_Click(sender As Object, e As EventArgs) Handles Innnode.Click
        procedure = 4     'program flow
        innerNodeN = 0
        tb_command.Text = "內部網格節點"
        ' Asks whether to label nodes with their numbers (1 yes, 0 no). On a blank answer the user
        ' may quit; choosing to go on leaves Val to give 0, so numbers are hidden.
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then Exit Sub
        End If
        plotYN = Val(str)
        ' Any answer other than 1 or 0 leaves dot unchanged; in this handler every drawing branch
        ' sets dot again before it draws.
        If plotYN = 1 Then dot = 2
        If plotYN = 0 Then dot = 5
        '********************find the corner of quaywall*****************
        '****************************************************************
        If Boundary <= 2 Then
            ' Layout 1 is the quay line, read as quaynode_dki(1) lines of "x,y,z"; the file needs
            ' at least that many lines or LineInput reads past its end.
            fname8 = Mapname & "_1.quaynode"
            FileOpen(2, fname8, OpenMode.Input)
            For dki = 1 To quaynode_dki(1)
                str = LineInput(2)
                substr = Split(str, ",")
                x_quaynode(1, dki) = Val(substr(0))
                y_quaynode(1, dki) = Val(substr(1))
                z_quaynode(1, dki) = Val(substr(2))
                If Boundary = 1 Then z_quaynode(1, dki) = 0.0
                ' The ends are pinned so that the quay polyline runs from y = 0 to y = crty, the
                ' span that the grid rows below fall within.
                If dki = 1 Then y_quaynode(1, 1) = 0.0
                If dki = quaynode_dki(1) Then y_quaynode(1, quaynode_dki(1)) = crty
            Next dki
            FileClose(2)

            Dim m As Integer = 0
            ' Starts at node 3 so that both the triangle (dki-1, dki, dki+1) and the one before it
            ' (dki-2, dki-1, dki) exist.
            For dki = 3 To quaynode_dki(1) - 1
                x1 = x_quaynode(1, dki - 1)
                x2 = x_quaynode(1, dki)
                x3 = x_quaynode(1, dki + 1)
                y1 = y_quaynode(1, dki - 1)
                y2 = y_quaynode(1, dki)
                y3 = y_quaynode(1, dki + 1)
                ' xs is half the shoelace sum, the signed area of the triangle; it is positive
                ' when the three nodes turn counterclockwise in x-y axes.
                Dim xs As Double = ((x1 * y2 - x2 * y1) + (x2 * y3 - x3 * y2) + (x3 * y1 - x1 * y3)) / 2
                Dim side1 As Double = Math.Sqrt((x2 - x3) * (x2 - x3) + (y2 - y3) * (y2 - y3))
                Dim side2 As Double = Math.Sqrt((x3 - x1) * (x3 - x1) + (y3 - y1) * (y3 - y1))
                Dim side3 As Double = Math.Sqrt((x1 - x2) * (x1 - x2) + (y1 - y2) * (y1 - y2))
                ' psi1 is the angle at the middle node dki in degrees, from the half-angle rule
                ' tan(B/2) = sqrt((s-a)(s-c)/(s(s-b))) with b = side2 opposite it. Example: (0,0),
                ' (1,0), (1,1) gives sides 1, √2, 1, a ratio of 1, atan 45°, so psi1 = 90 and xs =
                ' 0.5.
                Dim psi1 As Double = Math.Atan(Math.Sqrt(((side1 + side2 - side3) * (side2 + side3 - side1)) / (side1 + side2 + side3) / (side1 + side3 - side2))) * 2 / Math.PI * 180
                Dim psi2 As Double
                ' psi2 is the same angle one node back, at dki-1; this test always holds since dki
                ' starts at 3.
                If dki >= 3 Then
                    x1n = x_quaynode(1, dki - 2)
                    x2n = x_quaynode(1, dki - 1)
                    x3n = x_quaynode(1, dki)
                    y1n = y_quaynode(1, dki - 2)
                    y2n = y_quaynode(1, dki - 1)
                    y3n = y_quaynode(1, dki)
                    Dim xsn As Double = ((x1n * y2n - x2n * y1n) + (x2n * y3n - x3n * y2n) + (x3n * y1n - x1n * y3n)) / 2
                    Dim side1n As Double = Math.Sqrt((x2n - x3n) * (x2n - x3n) + (y2n - y3n) * (y2n - y3n))
                    Dim side2n As Double = Math.Sqrt((x3n - x1n) * (x3n - x1n) + (y3n - y1n) * (y3n - y1n))
                    Dim side3n As Double = Math.Sqrt((x1n - x2n) * (x1n - x2n) + (y1n - y2n) * (y1n - y2n))
                    psi2 = Math.Atan(Math.Sqrt(((side1n + side2n - side3n) * (side2n + side3n - side1n)) / (side1n + side2n + side3n) / (side1n + side3n - side2n))) * 2 / Math.PI * 180
                End If
                ' A corner is where the angle at dki is under 120° with xs > 0 while the angle at
                ' dki-1 is over 120°, so a run of sharp angles yields one corner at its first
                ' node. The node is set on the chord midpoint of nodes dki-1 and dki+1, and its
                ' depth is read from depth_xy after AnyDepth_2.
                If psi1 < 120 And xs > 0 AndAlso psi2 > 120 Then
                    m += 1
                    x_corner(m) = (x1 + x3) / 2
                    y_corner(m) = (y1 + y3) / 2
                    xc = x_corner(m)
                    yc = y_corner(m)
                    Call AnyDepth_2(xc, yc)
                    z_corner(m) = depth_xy
                End If
            Next dki

            ' Corners are drawn red and fill inner slots 1 to m; adding boundtotalN places inner
            ' node numbers after the boundary nodes in one numbering.
            brush.Color = Color.Red
            myfont = New Font("Century", 6, FontStyle.Italic)
            dot = 4
            For jnode = 1 To m
                x_innNode(jnode) = x_corner(jnode)
                ppx = x_innNode(jnode)
                y_innNode(jnode) = y_corner(jnode)
                ppy = y_innNode(jnode)
                z_innNode(jnode) = z_corner(jnode)
                If Boundary = 1 Then z_innNode(jnode) = 0.0
                innerNodeNo(jnode) = jnode + boundtotalN
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(jnode, myfont, brush, ppx, ppy)
            Next jnode
            ' The grid nodes below follow the corners from slot m + 1 on.
            jnode = m

            'invalid grid are detect in the following procedure
            '        quay
            '  A-----------------H  
            '    \              / \
            '     \            /   \
            '      \   pool   /     \
            '       \        /       \
            '        \      /         \
            '  layout1\    /layout  
            '          \  /   2   
            '           \/
            '            I
            ' A-H: quay
            ' A-I-H: edge of layout
            ' grid in the layout
            ' 1, inside the quay 
            ' 2, inside the edges
            ' 3, outside the deepest layout edge (#0), otherwise grid points could be more numbers in polygain
            '****************find grid inside layout*************
            If layoutline > 1 Then
                ' Layouts 2 to layoutline are read the same way into row i of the quay arrays,
                ' without pinning their ends; the test below treats them as closed rings.
                For i = 2 To layoutline
                    str = i    'number to be converted to string 
                    fname8 = Mapname & "_" & str & ".quaynode"
                    FileOpen(2, fname8, OpenMode.Input)
                    For dki = 1 To quaynode_dki(i)
                        str = LineInput(2)
                        substr = Split(str, ",")
                        x_quaynode(i, dki) = Val(substr(0))
                        y_quaynode(i, dki) = Val(substr(1))
                        z_quaynode(i, dki) = Val(substr(2))
                        If Boundary = 1 Then z_quaynode(i, dki) = 0.0  'first layout for surface
                    Next dki
                    FileClose(2)
                Next i
            End If
            '*******for bed layout*************************************
            indexXY = Math.Sqrt(dx * dx + dy * dy)
            ' Only interior grid columns and rows are visited: x runs from dx to dx*(Nx-2), and y
            ' runs downward from crty - dy, so no point lands on x = 0 or y = crty.
            For ii = 2 To Nx - 1
                ppx = dx * (ii - 1)
                xc = ppx
                For jj = 2 To Ny - 1 'Ny layers
                    jjj = Ny - jj
                    ppy = crty - dy * (jj - 1)
                    yc = ppy
                    'x:0-crtx,y:0-crty
                    If Boundary = 1 Then ppz = 0.0    'for surface case
                    ' On the bed face each point's depth is read from depth_xy after AnyDepth_2 is
                    ' called at it.
                    If Boundary = 2 Then
                        Call AnyDepth_2(xc, yc)
                        ppz = depth_xy
                    End If
                    tmp = 1
                    Counter = 0   'couuter is number of crossing line
                    kk = 1  'layout number
                    ' Ray test against layout 1 as an open polyline: Counter counts edges crossing
                    ' the line y = ppy to the right of the point. The half-open y test keeps a
                    ' vertex the path passes through from counting twice and never picks a
                    ' horizontal edge, so the division is never by zero.
                    For k = 1 To quaynode_dki(kk) - 1 'layout in the deepste layout.
                        xtmp1 = x_quaynode(kk, k)
                        ytmp1 = y_quaynode(kk, k)
                        xtmp2 = x_quaynode(kk, k + 1)
                        ytmp2 = y_quaynode(kk, k + 1)
                        If (ppy >= ytmp1 And ppy < ytmp2) Or (ppy < ytmp1 And ppy >= ytmp2) Then
                            ratio = (xtmp2 - xtmp1) / (ytmp2 - ytmp1)
                            x_ref = xtmp1 + ratio * (ppy - ytmp1)
                            If ppx < x_ref Then
                                Counter += 1
                                'check if the grid point located within the layout1
                            End If
                        End If
                    Next k
                    ' An even count (0, 2, …) marks the point outside and clears tmp; one crossing
                    ' to its right keeps tmp = 1.
                    If (Counter + 1) Mod 2 = 1 Then tmp = 0 'the grid is outside the quaywall

                    ' tmp1 ends as 1 when the point lies inside any of layouts 2 onward; such
                    ' points are dropped below.
                    tmp1 = 0
                    If layoutline > 1 Then
                        For kk = 2 To layoutline
                            ' The ring is given by its corners, so the last edge closes it on
                            ' the first.
                            For k = 1 To quaynode_dki(kk)
                                xtmp1 = x_quaynode(kk, k)
                                ytmp1 = y_quaynode(kk, k)
                                xtmp2 = x_quaynode(kk, k Mod quaynode_dki(kk) + 1)
                                ytmp2 = y_quaynode(kk, k Mod quaynode_dki(kk) + 1)
                                ' This is the cross-product sign of the point against edge k.
                                ' Negative puts the point outside this layout; on the edge it
                                ' counts as inside, as the mesh takes no node on a boundary edge.
                                ' Exit For leaves only this edge loop, so later layouts are still
                                ' scanned.
                                If (ytmp1 - ppy) * (xtmp2 - ppx) < (xtmp1 - ppx) * (ytmp2 - ppy) Then
                                    Exit For
                                End If
                            Next k
                            ' No edge put it outside: the point lies inside this layout.
                            If k > quaynode_dki(kk) Then tmp1 = 1
                        Next kk
                    End If
                    '*************************************end

                    check = 1
                    ' Clearance test: a point closer than indexXY * cutoff to any node of any
                    ' layout gets check = 0 and jumps to L0, skipping the corner scan. indexXY is
                    ' the cell diagonal, so dx = 3, dy = 4 gives 5, and cutoff = 0.5 drops points
                    ' within 2.5.
                    For kk = 1 To layoutline
                        For k = 1 To quaynode_dki(kk)
                            xtmp = x_quaynode(kk, k)
                            ytmp = y_quaynode(kk, k)
                            tmp2 = Math.Sqrt((xtmp - ppx) * (xtmp - ppx) + (ytmp - ppy) * (ytmp - ppy))
                            If tmp2 < indexXY * cutoff Then
                                check = 0
                                GoTo L0
                            End If
                        Next k
                    Next kk
                    'for corner node define only
                    check = 1
                    ' Reached only when no quay node is too near; the same radius is then applied
                    ' to the m corner nodes.
                    For k = 1 To m
                        xtmp = x_corner(k)
                        ytmp = y_corner(k)

                        tmp2 = Math.Sqrt((xtmp - ppx) * (xtmp - ppx) + (ytmp - ppy) * (ytmp - ppy))
                        If tmp2 < indexXY * cutoff Then
                            check = 0
                            Exit For
                        End If
                    Next k
' Both paths meet here with check, tmp and tmp1 set for the current point.
L0:
                    ' With inner layouts, a point must also lie outside all of them. ppz <= 0
                    ' keeps only points at or below zero, which always holds on the surface face,
                    ' where ppz is 0.
                    If layoutline > 1 Then
                        If ppz <= 0.0 And check = 1 And tmp = 1 And tmp1 = 0 Then
                            ' Grid nodes continue the numbering after the m corners and are drawn
                            ' as smaller blue dots.
                            jnode += 1
                            brush.Color = Color.Blue
                            myfont = New Font("Century", 6, FontStyle.Italic)
                            dot = 3
                            g.FillEllipse(brush, ppx, ppy, dot, dot) 'Blue, 
                            If plotYN = 1 Then g.DrawString(jnode, myfont, brush, ppx, ppy)
                            x_innNode(jnode) = ppx
                            y_innNode(jnode) = ppy
                            z_innNode(jnode) = ppz
                            innerNodeNo(jnode) = jnode + boundtotalN
                        End If
                    End If
                    ' With only the quay layout there is no inner-layout test; the other
                    ' conditions match the branch above.
                    If layoutline = 1 Then
                        If ppz <= 0.0 And check = 1 And tmp = 1 Then
                            jnode += 1
                            brush.Color = Color.Blue
                            myfont = New Font("Century", 6, FontStyle.Italic)
                            dot = 3
                            g.FillEllipse(brush, ppx, ppy, dot, dot) 'Blue, 
                            If plotYN = 1 Then g.DrawString(jnode, myfont, brush, ppx, ppy)
                            x_innNode(jnode) = ppx
                            y_innNode(jnode) = ppy
                            z_innNode(jnode) = ppz
                            innerNodeNo(jnode) = jnode + boundtotalN
                        End If
                    End If
                Next jj
            Next ii
        End If

        '*********************************for canal section case*******
        If Boundary = 3 Then
            ' Canal section: a fixed lattice with no inside or clearance test and no drawing,
            ' starting again at slot 1; with Nzone = 0 no nodes are made and innerNodeN ends at 0.
            jnode = 0
            If Nzone = 0 Then GoTo L1
            For i = 1 To Nzone
                For j = 1 To Nch - 1
                    ' Numbering is zone by zone, e.g. Nch = 4 puts zone 2 at slots 4 to 6.
                    jnode = (Nch - 1) * (i - 1) + j
                    x_innNode(jnode) = 0
                    ' Gives Nch - 1 evenly spaced y values and Nzone depths strictly between 0 and
                    ' -depStart. With crty = 100, Nch = 4, depStart = 20 and Nzone = 3, y is 25,
                    ' 50, 75 and z is -5, -10, -15.
                    y_innNode(jnode) = crty / Nch * j
                    z_innNode(jnode) = -depStart / (Nzone + 1) * i
                    innerNodeNo(jnode) = jnode + boundtotalN
                Next j
            Next i
        End If
L1:
        'end of canal section 

        '******************for slot case***********************
        If Boundary = 4 Then
            ' Slot face: Nzone depth rows by Nx - 1 columns in the x-z plane at y = 0; a point is
            ' kept only if it is inside the ring x(), z() of outerboundN nodes and clear of its
            ' nodes.
            indexXY = Math.Sqrt(dx * dx + dy * dy)
            jnode = 0
            If Nzone = 0 Then GoTo L2
            ppy = 0 '(i-1:canal section toe)
            For i = 1 To Nzone
                ppz = -depStart / (Nzone + 1) * i
                For j = 1 To Nx - 1
                    ' x steps by crtx / Nx, so the columns stop one step short of both ends: crtx
                    ' = 50 and Nx = 5 give x = 10, 20, 30, 40.
                    ppx = crtx / Nx * j
                    tmp1 = 1
                    ' Every side of the face's ring is tested, the last closing on the first node.
                    For k = 1 To outerboundN
                        xtmp1 = x(k)
                        ztmp1 = z(k)
                        xtmp2 = x(k Mod outerboundN + 1)
                        ztmp2 = z(k Mod outerboundN + 1)
                        ' This is the same cross-product side test as the layout check, here
                        ' against the x-z ring, which runs clockwise: a node left of (or on) a
                        ' side lies outside the face. Only a node inside every side is kept.
                        If (ztmp1 - ppz) * (xtmp2 - ppx) <= (xtmp1 - ppx) * (ztmp2 - ppz) Then
                            tmp1 = 0
                            Exit For
                        End If
                        'end of grid point checking
                        check = 1
                        ' The clearance scan sits inside the side loop, so it runs again after
                        ' each side that passes. The first ring node closer than indexXY * cutoff
                        ' sets check = 0 and jumps to L5 with tmp1 still 1, and the point is still
                        ' dropped.
                        For kp As Integer = 1 To outerboundN
                            xtmp = x(kp)
                            ytmp = z(kp)
                            tmp2 = Math.Sqrt((xtmp - ppx) * (xtmp - ppx) + (ytmp - ppz) * (ytmp - ppz))
                            If tmp2 < indexXY * cutoff Then
                                check = 0
                                GoTo L5
                            End If
                        Next kp
                    Next k
L5:
                    ' Kept points continue jnode from 1 and record y = 0 for the whole slot face.
                    If ppz <= 0.0 And check = 1 And tmp1 = 1 Then
                        jnode += 1
                        brush.Color = Color.Blue
                        myfont = New Font("Century", 6, FontStyle.Italic)
                        dot = 3
                        ppz1 = ppz
                        g.FillEllipse(brush, ppx, ppz1, dot, dot) 'Blue, 
                        If plotYN = 1 Then g.DrawString(jnode, myfont, brush, ppx, -ppz)
                        x_innNode(jnode) = ppx
                        y_innNode(jnode) = ppy
                        z_innNode(jnode) = ppz
                        innerNodeNo(jnode) = jnode + boundtotalN
                    End If
                Next j
            Next i
        End If
L2:
        'End of slot case*****************************

        '*********************for Xsection***
        If Boundary = 5 Then
            ' Xsection face: the same lattice and tests as the slot face, but at y = crty and with
            ' the ring read in the opposite winding.
            indexXY = Math.Sqrt(dx * dx + dy * dy)
            jnode = 0
            If Nzone = 0 Then GoTo L3
            ppy = crty '1(i-1:canal section toe)
            For i = 1 To Nzone
                ppz = -depStart / (Nzone + 1) * i
                For j = 1 To Nx - 1
                    ppx = crtx / Nx * j
                    'boundary checking: this ring runs counterclockwise, so a node right of (or on)
                    'a side lies outside the face.
                    tmp1 = 1
                    For k = 1 To outerboundN
                        xtmp1 = x(k)
                        ztmp1 = z(k)
                        xtmp2 = x(k Mod outerboundN + 1)
                        ztmp2 = z(k Mod outerboundN + 1)
                        If (ztmp1 - ppz) * (xtmp2 - ppx) >= (xtmp1 - ppx) * (ztmp2 - ppz) Then
                            tmp1 = 0
                            Exit For
                        End If
                        check = 1
                        ' As on the slot face, a node too near any ring node sets check = 0 and
                        ' leaves through L6.
                        For kp As Integer = 1 To outerboundN
                            xtmp = x(kp)
                            ytmp = z(kp)
                            tmp2 = Math.Sqrt((xtmp - ppx) * (xtmp - ppx) + (ytmp - ppz) * (ytmp - ppz))
                            If tmp2 < indexXY * cutoff Then
                                check = 0
                                GoTo L6
                            End If
                        Next kp
                    Next k
L6:
                    If ppz <= 0.0 And check = 1 And tmp1 = 1 Then
                        jnode += 1
                        brush.Color = Color.Blue
                        myfont = New Font("Century", 6, FontStyle.Italic)
                        dot = 3
                        ppz1 = ppz
                        g.FillEllipse(brush, ppx, ppz1, dot, dot) 'Blue, 
                        If plotYN = 1 Then g.DrawString(jnode, myfont, brush, ppx, -ppz)
                        x_innNode(jnode) = ppx
                        y_innNode(jnode) = ppy
                        z_innNode(jnode) = ppz
                        innerNodeNo(jnode) = jnode + boundtotalN
                    End If
                Next j
            Next i
        End If
L3:
        'end of z-x plane    
        innerNodeN = jnode
        ' The count shown here includes the m corner nodes for the quay faces, and Innpoint_Click
        ' relies on innerNodeN to redraw the nodes.
        tb_innerNodeN.Text = innerNodeN
        tb_command1.Text = "完成內部網格點"
    End Sub

    ''' <summary>
    ''' Redraws the inner nodes made by Innnode_Click. Unless this is the first entry of extra
    ''' points, it also loads the saved extra points and their node numbers for the current face.
    ''' </summary>
    Private Sub Innpoint_Click(sender As Object, e As EventArgs) Handles Innpoint.Click
        procedure = 5       'program flow
        MsgBox("在內部加強節點，依序按滑鼠取得該點座標")
        ' plusPoint 0 means a first entry: pointN is reset and no file is read; any other value
        ' loads the saved lists. A blank answer gives 0 if the user chooses to go on.
        str = InputBox("第1次鍵入加強節點？：", "是：0    不是：1", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then Exit Sub
        End If
        plusPoint = Val(str)
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then Exit Sub
        End If
        plotYN = Val(str)
        ' dot is 2 with labels or 3 without; any other answer keeps the previous dot for the blue
        ' redraw.
        If plotYN = 1 Then dot = 2
        If plotYN = 0 Then dot = 3
        myfont = New Font("Century", 6, FontStyle.Italic)
        brush.Color = Color.Blue

        For i = 1 To innerNodeN
            ppx = x_innNode(i)
            ppy = y_innNode(i)
            g.FillEllipse(brush, ppx, ppy, dot, dot) 'Blue, 
            If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
        Next i
        If plusPoint = 0 Then pointN = 0
        If plusPoint <> 0 Then
            ' The file suffix follows the face: surface, bed, board, right and left for Boundary 1
            ' to 5.
            If Boundary = 1 Then fname2 = Mapname & ".innerPoint_surface"
            If Boundary = 2 Then fname2 = Mapname & ".innerPoint_bed"
            If Boundary = 3 Then fname2 = Mapname & ".innerPoint_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerPoint_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerPoint_left"
            FileOpen(2, fname2, OpenMode.Input)
            ' The first line holds the point count, then comes one "x,y,z" line per point; each
            ' point is drawn as a red dot of size 4, labelled by its place in the list.
            str = LineInput(2)
            substr = Split(str, ",")
            pointN = Val(substr(0)) 'number of inner additional node
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                x_point(i) = Val(substr(0))
                y_point(i) = Val(substr(1))
                z_point(i) = Val(substr(2))
                brush.Color = Color.Red
                dot = 4
                ppx = x_point(i)
                ppy = y_point(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
            Next i
            FileClose(2)
            ' The number file repeats the count on its first line, then gives one node number per
            ' line for pointNo. pointN is taken again from this header, so it bounds pointNo and
            ' is the value tb_point shows.
            If Boundary = 1 Then fname3 = Mapname & ".innerPoint_No_surface"
            If Boundary = 2 Then fname3 = Mapname & ".innerPoint_No_bed"
            If Boundary = 3 Then fname3 = Mapname & ".innerPoint_No_board"
            If Boundary = 4 Then fname3 = Mapname & ".innerPoint_No_right"
            If Boundary = 5 Then fname3 = Mapname & ".innerPoint_No_left"
            FileOpen(3, fname3, OpenMode.Input)
            str = LineInput(3)
            substr = Split(str, ",")
            pointN = Val(substr(0)) 'number of inner additional node
            For i = 1 To pointN
                str = LineInput(3)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next i
            FileClose(3)
        End If
        tb_point.Text = pointN
        tb_command1.Text = "完成加強點"
    End Sub

End Class
