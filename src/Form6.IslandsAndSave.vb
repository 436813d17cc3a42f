Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    Private Sub Bt_Island_Click(sender As Object, e As EventArgs) Handles Bt_Island.Click
        ' Each island stands on its breakwater's ring of the bed, which holds the depths.
        Boundary = 2
        Call NodeGenData()

        ' Sized nin, so indices run 0 to nin and only 1 to nin are used. With nin = 0 the island
        ' loop does not run. The node arrays have room for the largest ring, closed, on every
        ' layer, and keep every island.
        ReDim NxyIsland(nin)
        ReDim islandN(nin)
        ReDim islandE(nin)
        Dim most As Integer = (innboundtotalN + 1) * (zone + 1)
        ReDim island_jnb(nin, most)
        ReDim island_nei(nin, most, 4)
        ReDim x_island(nin, most)
        ReDim y_island(nin, most)
        ReDim z_island(nin, most)
        ReDim VVIsland(nin, most, 4)
        ' tmp is the node before the ring of island ii: the rings follow the outer boundary in turn.
        tmp = outerboundN
        '///Island
        For ii = 1 To nin
            ' quaydepth_dki is read at ii + 1, so it needs at least nin + 1 entries. One node is
            ' added to each layer to close the ring.
            NxyIsland(ii) = quaydepth_dki(ii + 1) + 1
            ' Nodes form zone + 1 layers of NxyIsland nodes each. For example, NxyIsland = 5 and
            ' zone = 2 give 15 nodes, numbered k = (i - 1) * 5 + j.
            islandN(ii) = NxyIsland(ii) * (zone + 1)
            ' The ring closes on its first node, so each layer has NxyIsland - 1 elements.
            islandE(ii) = (NxyIsland(ii) - 1) * zone
            Node_inn.Text = islandN(ii)
            Elm_inn.Text = islandE(ii)
            For i = 1 To zone + 1                   '///i is the layer counter
                For j = 1 To NxyIsland(ii)          '///j is the layer node counter
                    If j <> NxyIsland(ii) Then
                        k = (i - 1) * NxyIsland(ii) + j
                        x_island(ii, k) = x(tmp + j)
                        y_island(ii, k) = y(tmp + j)
                        ' Depth is scaled linearly by layer. Layer 1 sits at 0 and layer zone + 1
                        ' at the full z. With zone = 4, layer 3 is at half of z.
                        z_island(ii, k) = z(tmp + j) / zone * (i - 1)
                    End If
                    ' On every layer the last node repeats the coordinates of the ring's first
                    ' node.
                    If j = NxyIsland(ii) Then
                        k = (i - 1) * NxyIsland(ii) + j
                        x_island(ii, k) = x(tmp + 1)
                        y_island(ii, k) = y(tmp + 1)
                        z_island(ii, k) = z(tmp + 1) / zone * (i - 1)
                    End If
                    ' jnb counts the elements around a node. The four corners of the layered strip
                    ' get 1, nodes inside the first and last layers and the two end columns get 2,
                    ' and all others keep 4.
                    island_jnb(ii, k) = 4
                    If k = 1 Or k = NxyIsland(ii) Then
                        island_jnb(ii, k) = 1
                    End If
                    If k = ((NxyIsland(ii) * zone) + 1) Or k = NxyIsland(ii) * (zone + 1) Then
                        island_jnb(ii, k) = 1
                    End If
                    If k > 1 And k < NxyIsland(ii) Then
                        island_jnb(ii, k) = 2
                    End If
                    If k > ((NxyIsland(ii) * zone) + 1) And k < (NxyIsland(ii) * (zone + 1)) Then
                        island_jnb(ii, k) = 2
                    End If
                    If (j = 1 Or j = NxyIsland(ii)) And i > 1 And i < zone + 1 Then
                        island_jnb(ii, k) = 2
                    End If

                Next j
            Next i
            For i = 1 To zone                                      '///i is the element layer counter
                For j = 1 To NxyIsland(ii) - 1                     '///j is the element layer node counter
                    ' Elements are numbered layer by layer with NxyIsland - 1 per layer. With
                    ' NxyIsland = 5, layer 1 holds elements 1 to 4 and layer 2 holds 5 to 8.
                    k = (i - 1) * (NxyIsland(ii) - 1) + j          '///k is the element counter

                    ' For j = 1 and i = 1 with NxyIsland = 5, the corners are i1 = 1, i2 = 6, i3 =
                    ' 7, i4 = 2.
                    i1 = j + (i - 1) * NxyIsland(ii)         '///i1 is the bottom left corner node number
                    i2 = j + i * NxyIsland(ii)               '///i2 is the bottom right corner node number
                    i3 = j + 1 + i * NxyIsland(ii)           '///i3 is the top right arner node number
                    i4 = j + 1 + (i - 1) * NxyIsland(ii)     '///i4 is the top left cornerr node number

                    VVIsland(ii, k, 1) = i1
                    VVIsland(ii, k, 2) = i2
                    VVIsland(ii, k, 3) = i3
                    VVIsland(ii, k, 4) = i4
                Next j
            Next i

            For i = 1 To zone + 1
                For j = 1 To NxyIsland(ii)
                    k = (i - 1) * NxyIsland(ii) + j

                    For kk = 1 To island_jnb(ii, k)

                        ' Interior nodes list four element numbers, using the same NxyIsland - 1
                        ' stride as the element numbering above.
                        If i > 1 And i < zone + 1 And j > 1 And j < NxyIsland(ii) Then     '// top left element's top right node
                            island_nei(ii, k, 1) = j + (NxyIsland(ii) - 1) * (i - 1)
                            island_nei(ii, k, 2) = j + (NxyIsland(ii) - 1) * (i - 2)        '/// top right element
                            island_nei(ii, k, 3) = j - 1 + (NxyIsland(ii) - 1) * (i - 2)     '/// right element 
                            island_nei(ii, k, 4) = j - 1 + (NxyIsland(ii) - 1) * (i - 1)        '/// bottom right element  
                        End If
                        '// boundary one point
                        If (i > 1 And i < zone + 1 And j = 1) Then
                            island_nei(ii, k, 1) = (i - 1) * (NxyIsland(ii) - 1) + 1  '/// right
                            island_nei(ii, k, 2) = (i - 2) * (NxyIsland(ii) - 1) + 1  '/// top right
                        End If
                        If (i > 1 And i < zone + 1 And j = NxyIsland(ii)) Then
                            island_nei(ii, k, 1) = (i) * (NxyIsland(ii) - 1)  '/// left 
                            island_nei(ii, k, 2) = (i - 1) * (NxyIsland(ii) - 1) '/// bottom left
                        End If
                        If j > 1 And j < NxyIsland(ii) And i = 1 Then
                            island_nei(ii, k, 1) = j      '/// bottom left 
                            island_nei(ii, k, 2) = j - 1  '/// left
                        End If
                        If j > 1 And j < NxyIsland(ii) And i = zone + 1 Then
                            island_nei(ii, k, 1) = (NxyIsland(ii) - 1) * (zone - 1) + j      '/// top right
                            island_nei(ii, k, 2) = (NxyIsland(ii) - 1) * (zone - 1) + j - 1  '/// top left 
                        End If
                        '// end loop kk
                    Next kk

                    ' The four corner nodes are set after the kk loop, so their single element
                    ' overwrites entry 1 whatever the edge cases wrote.
                    If k = 1 Then
                        island_nei(ii, k, 1) = 1    '/// left 
                    End If
                    If k = NxyIsland(ii) Then
                        island_nei(ii, k, 1) = NxyIsland(ii) - 1    '/// right 
                    End If
                    If k = (zone * NxyIsland(ii)) + 1 Then
                        island_nei(ii, k, 1) = (zone - 1) * (NxyIsland(ii) - 1) + 1 '/// bottom  left node 
                    End If
                    If k = (zone + 1) * NxyIsland(ii) Then
                        island_nei(ii, k, 1) = zone * (NxyIsland(ii) - 1)  '/// bottom  right node 
                    End If

                Next j
            Next i

            tmp += NxyIsland(ii) - 1
        Next ii
        tb_command1.Text = "離岸堤邊界綱格製作完成"
    End Sub

    Private Sub ModelSave_Click(sender As Object, e As EventArgs) Handles ModelSave.Click

        fname1 = Mapname + ".Model"

        ' Output mode replaces any existing file of this name. The file stays open under number 1
        ' until FileClose, and an exception before then leaves it open.
        FileOpen(1, fname1, OpenMode.Output)
        ' The reader depends on this order: NyStart, zone, then the surface, bed, start, right,
        ' harbor and left blocks, and the islands last.
        PrintLine(1, NyStart & ",NyStart")
        PrintLine(1, zone & ",zone")

        ' Each block is a "Node,Element" count line, then one xyz line per node, one jnb line per
        ' node, one line per neighbour, and four corner lines per element.
        PrintLine(1, surfaceN & "," & surfaceE & ",surface Node,Element")
        ' Each loop indexes its arrays directly, so every zone must have been built before saving.
        For i = 1 To surfaceN
            PrintLine(1, x_surface(i) & "," & y_surface(i) & "," & z_surface(i) & "," & i & ",xyz_surface")
        Next
        For i = 1 To surfaceN
            PrintLine(1, surface_jnb(i) & "," & i & ",surface_jnb")
        Next
        For i = 1 To surfaceN
            For j = 1 To surface_jnb(i)
                PrintLine(1, surface_nei(i, j) & "," & i & "," & j & ",surface_nei")
            Next

        Next
        For i = 1 To surfaceE
            For j = 1 To 4
                PrintLine(1, VVSurface(i, j) & "," & i & "," & j & ",VVSurface")
            Next
        Next

        PrintLine(1, bedN & "," & bedE & ",bed Node,Element")
        For i = 1 To bedN
            PrintLine(1, x_bed(i) & "," & y_bed(i) & "," & z_bed(i) & "," & i & ",xyz_bed")
        Next
        For i = 1 To bedN
            PrintLine(1, bed_jnb(i) & "," & i & ",bed_jnb")
        Next
        For i = 1 To bedN
            For j = 1 To bed_jnb(i)
                PrintLine(1, bed_nei(i, j) & "," & i & "," & j & ",bed_nei")
            Next
        Next
        For i = 1 To bedE
            For j = 1 To 4
                PrintLine(1, VVBed(i, j) & "," & i & "," & j & ",VVbed")
            Next
        Next

        PrintLine(1, startN & "," & startE & ",start Node,Element")
        For i = 1 To startN
            PrintLine(1, x_start(i) & "," & y_start(i) & "," & z_start(i) & "," & i & ",xyz_start")
        Next
        For i = 1 To startN
            PrintLine(1, start_jnb(i) & "," & i & ",start_jnb")
        Next
        For i = 1 To startN
            For j = 1 To start_jnb(i)
                PrintLine(1, start_nei(i, j) & "," & i & "," & j & ",start_nei")
            Next
        Next

        For i = 1 To startE
            For j = 1 To 4
                PrintLine(1, VVStart(i, j) & "," & i & "," & j & ",VVstart")
            Next
        Next

        PrintLine(1, rightN & "," & rightE & ",right Node,Element")
        For i = 1 To rightN
            PrintLine(1, x_right(i) & "," & y_right(i) & "," & z_right(i) & "," & i & ",xyz_right")
        Next
        For i = 1 To rightN
            PrintLine(1, right_jnb(i) & "," & i & ",right_jnb")
        Next
        For i = 1 To rightN
            For j = 1 To right_jnb(i)
                PrintLine(1, right_nei(i, j) & "," & i & "," & j & ",right_nei")
            Next
        Next

        For i = 1 To rightE
            For j = 1 To 4
                PrintLine(1, VVRight(i, j) & "," & i & "," & j & ",VVright")
            Next
        Next

        PrintLine(1, harborN & "," & harborE & ",harbor Node,Element")
        For i = 1 To harborN
            PrintLine(1, x_harbor(i) & "," & y_harbor(i) & "," & z_harbor(i) & "," & i & ",xyz_harbor")
        Next
        For i = 1 To harborN
            PrintLine(1, harbor_jnb(i) & "," & i & ",harbor_jnb")
        Next
        For i = 1 To harborN
            For j = 1 To harbor_jnb(i)
                PrintLine(1, harbor_nei(i, j) & "," & i & "," & j & ",harbor_nei")
            Next
        Next

        For i = 1 To harborE
            For j = 1 To 4
                PrintLine(1, VVHarbor(i, j) & "," & i & "," & j & ",VVharbor")
            Next
        Next

        PrintLine(1, leftN & "," & leftE & ",left Node,Element")
        For i = 1 To leftN
            PrintLine(1, x_left(i) & "," & y_left(i) & "," & z_left(i) & "," & i & ",xyz_left")
        Next
        For i = 1 To leftN
            PrintLine(1, left_jnb(i) & "," & i & ",left_jnb")
        Next
        For i = 1 To leftN
            For j = 1 To left_jnb(i)
                PrintLine(1, left_nei(i, j) & "," & i & "," & j & ",left_nei")
            Next
        Next

        For i = 1 To leftE
            For j = 1 To 4
                PrintLine(1, VVLeft(i, j) & "," & i & "," & j & ",VVleft")
            Next
        Next

        ' The island blocks are written only when islands exist. Each of their lines carries the
        ' island number ii after the value.
        If nin <> 0 Then
            For ii = 1 To nin
                PrintLine(1, islandN(ii) & "," & islandE(ii) & "," & ii & ",islandN(ii) Node,Element")
                For i = 1 To islandN(ii)
                    ' This line has the layout x,y,z,ii, an empty field, then i and the tag.
                    PrintLine(1, x_island(ii, i) & "," & y_island(ii, i) & "," & z_island(ii, i) & "," & ii & ",," & i & ",xyz_islandN")
                Next
                For i = 1 To islandN(ii)
                    PrintLine(1, island_jnb(ii, i) & "," & ii & "," & i & ",islandN(ii)_jnb")
                Next
                For i = 1 To islandN(ii)
                    For j = 1 To island_jnb(ii, i)
                        PrintLine(1, island_nei(ii, i, j) & "," & ii & "," & i & "," & j & ",islandN(ii)_nei")
                    Next
                Next
                For i = 1 To islandE(ii)
                    For j = 1 To 4
                        PrintLine(1, VVIsland(ii, i, j) & "," & ii & "," & i & "," & j & ",VVislandN(ii)")
                    Next
                Next
            Next
        End If

        FileClose(1)
    End Sub

    Private Sub DimensionData()
        fname2 = Mapname & ".Dimension"

        ' File number 2 keeps this read apart from file number 1, which the model write uses.
        FileOpen(2, fname2, OpenMode.Input)
        ' The dimension file has nine lines in fixed order, and only the first comma field of each
        ' is read. A file with fewer lines makes LineInput throw past the end, and file 2 stays
        ' open.
        str = LineInput(2)
        substr = Split(str, ",")
        ' Val returns 0 for text that does not start with a number, so a bad line gives a limit of
        ' 0 instead of an error. The Integer fields round halves to even, so 2.5 becomes 2.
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

End Class
