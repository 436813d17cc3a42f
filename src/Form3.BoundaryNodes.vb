' Builds the boundary nodes of a mesh for one face chosen by Boundary (surface, bed, board, right
' or left). It fills the shared x, y, z arrays in one running order around that face and draws
' each node as a dot on g, with an optional number label. The surface and bed faces are made of
' four parts: an edge at x = 0, evenly spaced nodes along y = 0, the quay points read from
' Mapname_1.quaynode, and evenly spaced nodes back along y = crty. The side faces combine surface,
' sea-bed and vertical nodes, and bed depths come back from AnyDepth, AnyDepth_1 or AnyDepth_2
' through the shared depth_xy. The outer nodes go to Mapname.outerBound_* files; for surface and
' bed, the inner outlines from Mapname_2.quaynode onward are numbered after them and written per
' outline, so the quay files and quaynode_dki must be ready before the click.
Partial Public Class Form3
    Inherits Form

    Private Sub BoundaryNode_Click(sender As Object, e As EventArgs) Handles BoundaryNode.Click
        dot = 4
        pen.Color = Color.Black
        brush.Color = Color.Black
        myfont = New Font("Century", 6, FontStyle.Italic)
        ' The default answer is 0, so accepting the box unchanged leaves labels off.
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            ' An empty answer offers to quit. Choosing No carries on with Val of the empty text,
            ' which is 0.
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then Exit Sub
        End If
        ' Only the value 1 turns on the number labels; any other entry draws bare dots.
        plotYN = Val(str)
        '------------------- Outer Boundary Node -------------------------
        If Boundary = 1 Then       '水面 
            ' The edge at x = 0 gets Ny nodes from y = crty down to y = 0, spaced crty/(Ny - 1).
            ' For crty = 100 and Ny = 5 they fall at 100, 75, 50, 25 and 0.
            pseudoN1 = Ny
            For i = 1 To Ny
                x(i) = 0.0#
                y(i) = crty - ((i - 1) * crty / (Ny - 1))
                z(i) = 0.0#
                ppx = x(i)
                ppy = y(i)
                ' Model coordinates are passed straight to g as drawing positions.
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                ' outerboundNo maps each position to its node number; for outer nodes in this
                ' method the two are equal.
                outerboundNo(i) = i
            Next i

            ' quaynode_dki(1) sets how many lines are read, so the first quay file must hold at
            ' least that many x,y lines.
            harborN3 = quaynode_dki(1)
            fname8 = Mapname & "_1.quaynode"
            FileOpen(2, fname8, OpenMode.Input)

            For dki = 1 To harborN3
                str = LineInput(2)
                substr = Split(str, ",")
                x_quaynode(1, dki) = Val(substr(0))
                y_quaynode(1, dki) = Val(substr(1))
                z_quaynode(1, dki) = 0.0#
                ' The first quay point is pinned to y = 0 and the last to y = crty, so the quay
                ' meets both long edges exactly.
                If dki = 1 Then y_quaynode(1, 1) = 0.0#
                If dki = harborN3 Then y_quaynode(1, harborN3) = crty
            Next dki
            FileClose(2)

            length_right = x_quaynode(1, 1)
            brush.Color = Color.Blue
            ' These are the nodes strictly between x = 0 and the quay's first point along y = 0.
            ' For length_right = 10 and dx = 2, pseudoN2 = 4 and the nodes sit at 2, 4, 6 and 8.
            pseudoN2 = length_right / dx - 1
            ' The right and left faces count Nr and Nl the same way from the quay file.
            Nr = pseudoN2 + 2
            tmp = pseudoN1 + pseudoN2
            For ii = 1 To pseudoN2
                i = ii + pseudoN1
                x(i) = dx * ii
                y(i) = 0.0#
                z(i) = 0.0#
                If ii = pseudoN2 Then
                    ' The last of these is reset to the midpoint between its neighbour and the
                    ' quay start, so any remainder is split evenly. In the example, (6 + 10) / 2 =
                    ' 8 matches the even spacing.
                    x(tmp) = (x(tmp - 1) + x_quaynode(1, 1)) / 2
                    z(tmp) = 0.0#
                End If
                ppx = x(i)
                ppy = y(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                ' Labels on this edge are drawn at a fixed height of 10 instead of at the node.
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, 10)
                outerboundNo(i) = i
            Next ii

            brush.Color = Color.Black
            tmp = pseudoN1 + pseudoN2

            ' Quay points follow the y = 0 nodes in file order, from y = 0 to y = crty, and
            ' continue the numbering.
            For dki = 1 To harborN3
                x(dki + tmp) = x_quaynode(1, dki)
                y(dki + tmp) = y_quaynode(1, dki)
                z(dki + tmp) = 0.0#
                ppx = x(dki + tmp)
                ppy = y(dki + tmp)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                outerboundNo(dki + tmp) = dki + tmp
            Next

            brush.Color = Color.Blue
            length_left = x_quaynode(1, harborN3)
            tmp = pseudoN1 + pseudoN2 + harborN3
            pseudoN4 = length_left / dx - 1
            Nl = pseudoN4 + 2
            ' The y = crty edge runs back from the quay toward x = 0, so the loop counts down.
            ' With length_left = 10 and dx = 2, pseudoN4 = 4 and positions tmp+1 to tmp+4 get x =
            ' 8, 6, 4 and 2, which brings the ring back near node 1.
            For ii = pseudoN4 To 1 Step -1
                x(ii + tmp) = dx * (pseudoN4 - ii + 1)
                y(ii + tmp) = crty
                z(ii + tmp) = 0.0#
                If ii = 1 Then
                    ' Because this runs last, tmp + 2 already holds its x. The node beside the
                    ' quay end moves to the midpoint between that node and the last quay point at
                    ' x(tmp).
                    x(tmp + 1) = (x(tmp + 2) + x(tmp)) / 2
                    z(tmp + 1) = 0.0#
                End If
                ppx = x(ii + tmp)
                ppy = y(ii + tmp)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(ii + tmp, myfont, brush, ppx, ppy)
                outerboundNo(ii + tmp) = ii + tmp
            Next ii
            ' The ring order is the x = 0 edge, the y = 0 edge, the quay, then the y = crty edge.
            outerboundN = pseudoN1 + pseudoN2 + harborN3 + pseudoN4

        End If         '水面Boundary = 1 
        '-----------------------------------------------------------------------------------
        If Boundary = 2 Then      '水底 
            ' The bed repeats the surface layout with Nyb and dxb. The x = 0 edge sits at depth
            ' -depStart, and quay depths come from the file's third column.
            pseudoN1 = Nyb
            For i = 1 To Nyb
                x(i) = 0.0#
                y(i) = crty - ((i - 1) * crty / (Nyb - 1))
                z(i) = -depStart
                ppx = x(i)
                ppy = y(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                outerboundNo(i) = i
            Next i

            harborN3 = quaynode_dki(1)
            fname8 = Mapname & "_1.quaynode"
            FileOpen(2, fname8, OpenMode.Input)

            For dki = 1 To harborN3
                str = LineInput(2)
                substr = Split(str, ",")
                x_quaynode(1, dki) = Val(substr(0))
                y_quaynode(1, dki) = Val(substr(1))
                z_quaynode(1, dki) = Val(substr(2))
                If dki = 1 Then y_quaynode(1, 1) = 0.0#
                If dki = harborN3 Then y_quaynode(1, harborN3) = crty
            Next dki
            FileClose(2)
            length_right = x_quaynode(1, 1)
            brush.Color = Color.Blue
            pseudoN2 = length_right / dxb - 1
            tmp = pseudoN1 + pseudoN2
            For ii = 1 To pseudoN2
                x(ii + pseudoN1) = dxb * ii
                y(ii + pseudoN1) = 0.0#
                xc = x(ii + pseudoN1)
                yc = 0
                ' Depth at each node along y = 0 comes back in depth_xy. The node next to the quay
                ' uses AnyDepth_2 and the others use AnyDepth_1.
                If ii <> pseudoN2 Then Call AnyDepth_1(xc, yc)
                If ii = pseudoN2 Then Call AnyDepth_2(xc, yc)
                z(ii + pseudoN1) = depth_xy
                If ii = pseudoN2 Then
                    x(tmp) = (x(tmp - 1) + x_quaynode(1, 1)) / 2
                    ' That last node's depth, already taken from depth_xy, is then replaced by the
                    ' mean of its neighbour's depth and the quay's first depth.
                    z(tmp) = (z(tmp - 1) + z_quaynode(1, 1)) / 2
                End If
                ppx = x(ii + pseudoN1)
                ppy = y(ii + pseudoN1)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(ii + pseudoN1, myfont, brush, ppx, 10)
                outerboundNo(ii + pseudoN1) = ii + pseudoN1
            Next ii

            brush.Color = Color.Black
            tmp = pseudoN1 + pseudoN2
            For dki = 1 To harborN3
                x(dki + tmp) = x_quaynode(1, dki)
                y(dki + tmp) = y_quaynode(1, dki)
                z(dki + tmp) = z_quaynode(1, dki)
                ppx = x(dki + tmp)
                ppy = y(dki + tmp)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                outerboundNo(dki + tmp) = dki + tmp
            Next

            brush.Color = Color.Blue
            length_left = x_quaynode(1, harborN3)
            tmp = pseudoN1 + pseudoN2 + harborN3
            pseudoN4 = length_left / dxb - 1
            ' This is the same countdown as the surface top edge, with depths from AnyDepth_1. The
            ' node beside the quay end instead takes the means of its neighbours' x and z.
            For ii = pseudoN4 To 1 Step -1
                x(ii + tmp) = dxb * (pseudoN4 - ii + 1)
                y(ii + tmp) = crty
                xc = x(ii + tmp)
                yc = y(ii + tmp)
                If ii <> 1 Then Call AnyDepth_1(xc, yc)
                If ii = 1 Then Call AnyDepth_2(xc, yc)
                z(ii + tmp) = depth_xy
                If ii = 1 Then
                    x(tmp + 1) = (x(tmp + 2) + x(tmp)) / 2
                    z(tmp + 1) = (z(tmp + 2) + z(tmp)) / 2
                End If
                ppx = x(ii + tmp)
                ppy = y(ii + tmp)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(ii + tmp, myfont, brush, ppx, ppy)
                outerboundNo(ii + tmp) = ii + tmp
            Next ii
            outerboundN = pseudoN1 + pseudoN2 + harborN3 + pseudoN4

        End If         '水底Boundary = 2 
        '-----------------------------------------------------------------------------------
        If Boundary = 3 Then 'board
            ' Board nodes go around a rectangle in the y-z plane at x = 0: Nch1 along the surface,
            ' Nzone down the y = 0 side, Nch1 along the bottom at -depStart, and Nzone up the y =
            ' crty side. Nch1 = 3 and Nzone = 1 give Nboard = 8.
            Nboard = Nch1 * 2 + Nzone * 2
            For i = 1 To Nch1
                x(i) = 0
                y(i) = crty - (i - 1) * Blod
                z(i) = 0.0#
            Next i
            If Nzone <> 0 Then
                For i = 1 To Nzone
                    ii = i + Nch1
                    x(ii) = 0
                    y(ii) = 0.0#
                    ' The vertical nodes split depStart into Nzone + 1 equal steps and leave out
                    ' both ends. depStart = 8 and Nzone = 3 give z = -2, -4 and -6.
                    z(ii) = -depStart / (Nzone + 1) * i
                Next i
            End If
            For i = 1 To Nch1
                ii = i + Nch1 + Nzone
                x(ii) = 0
                ' Bottom nodes run upward from y = 0 in steps of Blod, the reverse of the surface
                ' order, so the ring stays continuous.
                y(ii) = (i - 1) * Blod
                z(ii) = -depStart
            Next i
            If Nzone <> 0 Then
                For i = 1 To Nzone
                    ii = i + Nch1 * 2 + Nzone
                    x(ii) = 0
                    y(ii) = crty
                    ' The rising side mirrors the first: with depStart = 8 and Nzone = 3, z = -6,
                    ' -4 and -2.
                    z(ii) = -depStart + depStart / (Nzone + 1) * i
                Next i
            End If
            For i = 1 To Nboard
                ppx = x(i)
                ' Face nodes are drawn with -z as the vertical position, so deeper nodes appear
                ' lower.
                ppy = -z(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                outerboundNo(i) = i
            Next i
            outerboundN = Nboard
        End If         '板樁
        '-----------------------------------------------------------------------------------
        If Boundary >= 4 Then
            ' The side faces run from x = 0 to the quay's ends with the surface's spacing dx. The
            ' ends are read afresh, as Enter has made x_quaynode anew.
            harborN3 = quaynode_dki(1)
            FileOpen(2, Mapname & "_1.quaynode", OpenMode.Input)
            For dki = 1 To harborN3
                substr = Split(LineInput(2), ",")
                x_quaynode(1, dki) = Val(substr(0))
            Next dki
            FileClose(2)
            pseudoN2 = x_quaynode(1, 1) / dx - 1
            pseudoN4 = x_quaynode(1, harborN3) / dx - 1
            ' With x_quaynode(1, 1) = 10 and dx = 2, pseudoN2 = 4 and Nr = 6.
            Nr = pseudoN2 + 2
            Nl = pseudoN4 + 2
        End If
        If Boundary = 4 Then    'right
            ' Surface nodes on the right face (y = 0) start at x = 0 with step dx. In the example,
            ' nodes 1 to 5 first get 0, 2, 4, 6 and 8.
            For i = 1 To Nr - 1
                x(i) = dx * (i - 1)
                y(i) = 0.0#
                z(i) = 0.0#
            Next i

            ' Node Nr - 1 moves to the midpoint between node Nr - 2 and the quay start, and node
            ' Nr sits on the quay start. With the example numbers they become 8 and 10.
            x(Nr - 1) = (x(Nr - 2) + x_quaynode(1, 1)) / 2
            y(Nr - 1) = 0.0#
            z(Nr - 1) = 0.0#
            x(Nr) = x_quaynode(1, 1)
            y(Nr) = 0.0#
            z(Nr) = 0.0#

            '-----------right below -------------
            For i = 1 To Nr - 1
                ' Sea bed nodes are numbered Nr+1..2Nr-1 and run back from the quay to x = 0 in
                ' steps of dx.
                ii = i + Nr
                x(ii) = dx * (Nr - 1 - i)
                y(ii) = 0.0#
                xc = x(ii)
                yc = y(ii)
                ' AnyDepth returns each bed depth through depth_xy.
                Call AnyDepth(xc, yc)
                z(ii) = depth_xy
            Next i
            If Nzone <> 0 Then
                For i = 1 To Nzone
                    ' Vertical nodes at x = 0 come after the last bed node, number 2Nr - 1, and
                    ' rise from the bottom. depStart = 8 and Nzone = 3 give -6, -4 and -2, ending
                    ' just below node 1.
                    ii = i + Nr * 2 - 1
                    x(ii) = 0.0#
                    y(ii) = 0.0#
                    z(ii) = -depStart + depStart / (Nzone + 1) * i
                Next i
            End If
            For i = 1 To Nr * 2 - 1 + Nzone
                ppx = x(i)
                ppy = -z(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                outerboundNo(i) = i
            Next i
            ' For the example, Nr = 6 and Nzone = 3 give 14 outer nodes.
            outerboundN = Nr * 2 - 1 + Nzone
        End If      'right
        '-----------------------------------------------------------------------------------
        If Boundary = 5 Then   'left
            ' The left face (y = crty) is numbered from the quay end toward x = 0. With a quay end
            ' at x = 10 and dx = 2, Nl = 6, and nodes 6 down to 1 first get 0, 2, 4, 6, 8 and 10.
            For i = Nl To 1 Step -1
                x(i) = dx * (Nl - i)
                y(i) = crty
                z(i) = 0.0#
            Next i
            ' Nodes 2 and 1 are then reset to the midpoint with node 3 and to the quay end. Here
            ' that gives (6 + 10) / 2 = 8 and 10.
            x(2) = (x(3) + x_quaynode(1, harborN3)) / 2
            y(2) = crty
            z(2) = 0.0#
            x(1) = x_quaynode(1, harborN3)
            y(1) = crty
            z(1) = 0.0#
            '-----------left below-----------------------
            If Nzone <> 0 Then
                ' Vertical nodes at x = 0 go down from the surface, the reverse of the right face,
                ' so the ring continues from node Nl.
                For i = 1 To Nzone
                    ii = i + Nl
                    x(ii) = 0.0#
                    y(ii) = crty
                    z(ii) = -depStart / (Nzone + 1) * i
                Next i
            End If
            ' Bed nodes then run out from x = 0 toward the quay, up to dx * (Nl - 2).
            For i = 1 To Nl - 1
                ii = i + Nl + Nzone
                x(ii) = dx * (i - 1)
                y(ii) = crty
                xc = x(ii)
                yc = y(ii)
                Call AnyDepth(xc, yc)
                z(ii) = depth_xy
            Next i
            For i = 1 To Nl * 2 - 1 + Nzone
                ppx = x(i)
                ppy = -z(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                outerboundNo(i) = i
            Next i
            outerboundN = Nl * 2 - 1 + Nzone
        End If       'left
        '-----------------------------------------------------------------------------------
        For i = 1 To outerboundN
            ' These copies hold the outer ring, because the inner nodes below are written into x,
            ' y, z after position outerboundN.
            x_outBound(i) = x(i)
            y_outBound(i) = y(i)
            z_outBound(i) = z(i)
        Next i
        '-----------------------------------------------------------------------------------
        If Boundary = 1 Then 'surface
            ' The file suffix follows the face chosen by Boundary.
            fname2 = Mapname & ".outerBound_surface"
        End If
        If Boundary = 2 Then 'bed
            fname2 = Mapname & ".outerBound_bed"
        End If
        If Boundary = 3 Then 'board
            fname2 = Mapname & ".outerBound_board"
        End If
        If Boundary = 4 Then 'right
            fname2 = Mapname & ".outerBound_right"
        End If
        If Boundary = 5 Then 'left
            fname2 = Mapname & ".outerBound_left"
        End If

        ' Each line is x,y,z,node, each with its fraction.
        FileOpen(2, fname2, OpenMode.Output)
        For i = 1 To outerboundN
            ppz = z_outBound(i)
            PrintLine(2, x_outBound(i) & "," & y_outBound(i) & "," & ppz & "," & i)
        Next i
        FileClose(2)

        If Boundary = 1 Then ' surface
            fname2 = Mapname & ".outerBound_No_surface"
        End If
        If Boundary = 2 Then ' bed
            fname2 = Mapname & ".outerBound_No_bed"
        End If
        If Boundary = 3 Then ' board
            fname2 = Mapname & ".outerBound_No_board"
        End If
        If Boundary = 4 Then ' right
            fname2 = Mapname & ".outerBound_No_right"
        End If
        If Boundary = 5 Then ' left
            fname2 = Mapname & ".outerBound_No_left"
        End If
        FileOpen(2, fname2, OpenMode.Output)
        For i = 1 To outerboundN
            ' Outer numbers equal their positions here, so each line repeats the index twice.
            PrintLine(2, outerboundNo(i) & "," & i)
        Next i
        FileClose(2)
        '--------inner Boundary Node --------------------------------------------------
        '----------------------------------------------------------------------------


        '-----------------------------------------------------------------------------------

        If Boundary <= 2 Then 'W.L. bed

            brush.Color = Color.Black

            If nin = 0 Then innboundtotalN = 0

            If nin > 0 Then

                tmp = 0

                ' Inner outline i is read from quay file i + 1, since file 1 holds the outer quay.
                ' Its nodes are numbered after outerboundN, and tmp carries the running count so
                ' each outline starts after the previous one.
                For i = 1 To nin
                    ii = i + 1
                    str = ii
                    fname8 = Mapname & "_" & str & ".quaynode"
                    FileOpen(2, fname8, OpenMode.Input)

                    For dki = 1 To quaynode_dki(ii)
                        j = tmp + dki

                        str = LineInput(2)
                        substr = Split(str, ",")

                        x(outerboundN + j) = Val(substr(0))
                        y(outerboundN + j) = Val(substr(1))
                        If Boundary = 1 Then z(outerboundN + j) = 0.0#
                        ' Surface inner nodes sit at z = 0; bed inner nodes take the depth from
                        ' the third column.
                        If Boundary = 2 Then z(outerboundN + j) = Val(substr(2))

                        x_innBound(i, dki) = Val(substr(0))
                        y_innBound(i, dki) = Val(substr(1))
                        If Boundary = 1 Then z_innBound(i, dki) = 0.0#
                        If Boundary = 2 Then z_innBound(i, dki) = Val(substr(2))

                        ppx = x(outerboundN + j)
                        ppy = y(outerboundN + j)
                        g.FillEllipse(brush, ppx, ppy, dot, dot)
                        If plotYN = 1 Then g.DrawString(outerboundN + j, myfont, brush, ppx, ppy)
                        ' innerboundNo records each inner node's global number. With outerboundN =
                        ' 20 and 5 nodes in outline 1, outline 2 starts at 26.
                        innerboundNo(i, dki) = outerboundN + j

                    Next
                    tmp += quaynode_dki(i + 1)
                    FileClose(2)

                Next i

            End If                             '----- NIN>0 -----
                                               '-------------------------------------------------
            If nin <> 0 Then
                For i = 1 To nin
                    str = i
                    If Boundary = 1 Then
                        ' Inner files are named by the outline index i, one less than the number
                        ' of the quay file they came from.
                        fname2 = Mapname & "_" & str & ".innerBound_surface"
                    End If
                    If Boundary = 2 Then
                        fname2 = Mapname & "_" & str & ".innerBound_bed"
                    End If
                    FileOpen(2, fname2, OpenMode.Output)
                    ' The first line gives the outline's node count, ahead of the
                    ' x,y,z,outline,node lines.
                    PrintLine(2, quaynode_dki(i + 1) & ",innerboundN(" & i & ")")

                    For dki = 1 To quaynode_dki(i + 1)
                        ppx = x_innBound(i, dki)
                        ppy = y_innBound(i, dki)
                        ppz = z_innBound(i, dki)
                        PrintLine(2, ppx & "," & ppy & "," & ppz & "," & i & "," & dki)
                    Next
                    FileClose(2)

                    If Boundary = 1 Then
                        fname3 = Mapname & "_" & str & ".innerBound_No_surface"
                    End If
                    If Boundary = 2 Then
                        fname3 = Mapname & "_" & str & ".innerBound_No_bed"
                    End If
                    FileOpen(3, fname3, OpenMode.Output)
                    For dki = 1 To quaynode_dki(i + 1)
                        ' Each line maps a global node number to its outline and its local index.
                        PrintLine(3, innerboundNo(i, dki) & "," & i & "," & dki)
                    Next
                    FileClose(3)
                Next i
            End If
        End If

        ' innboundtotalN is zeroed above when nin is 0; otherwise the value it already holds
        ' enters the total.
        boundtotalN = outerboundN + innboundtotalN
        tb_outboundN.Text = outerboundN
        tb_innboundtotalN.Text = innboundtotalN

        tb_command1.Text = "完成外內邊界節點"

    End Sub

End Class
