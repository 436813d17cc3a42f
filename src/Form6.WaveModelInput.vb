' Builds the wave model's input from mesh data that other parts of Form6 have already filled, plus
' wall and bed coefficients typed into text boxes. It writes that input as two comma-separated
' text files named from Mapname. The click handler first sets the header counts and fills KR. It
' then merges three edge node lists into xm/ym/zm before writing anything. The left, start, right,
' harbor, surface and bed sections, and the island blocks, go out in the same order in both files,
' so any reader must expect exactly that order. The two files differ only in their header lines
' and in whether the merged node list is written.
Partial Public Class Form6
    Inherits Form

    ''' <summary>
    ''' Runs in one pass with no checks of its own. The text boxes are parsed before either file is
    ''' opened, so bad input stops the handler before anything is written.
    ''' </summary>
    Private Sub CalcuData_Click(sender As Object, e As EventArgs) Handles CalcuData.Click

        ' Ho is stored as a positive depth even when depStart is negative; for example, depStart =
        ' -12.5 gives Ho = 12.5.
        Ho = Math.Abs(depStart)
        NDZ = zone

        ' The merged node count is the three edge counts times the zone count. For example,
        ' pseudoN4 = 5, Ny = 11, pseudoN2 = 6 and zone = 3 give MALL = 5 + 10 + 6 = 21 and N1 =
        ' 63.
        M1 = pseudoN4
        M2 = Ny - 1
        M3 = pseudoN2
        MALL = M1 + M2 + M3
        N1 = MALL * NDZ


        N2 = surfaceE
        N3 = harborE
        N4 = bedE

        ' Double.Parse follows the current culture's decimal separator and throws on empty or
        ' non-numeric text.
        kr_quay = Double.Parse(Tb_krquay.Text)
        kr_coastR = Double.Parse(Tb_krcoastR.Text)
        No_coastR = Double.Parse(Tb_NocoastR.Text)
        kr_breakR = Double.Parse(Tb_krbreakR.Text)
        No_breakR = Double.Parse(Tb_NobreakR.Text)

        kr_coastL = Double.Parse(Tb_krcoastL.Text)
        No_coastL = Double.Parse(Tb_NocoastL.Text)
        kr_breakL = Double.Parse(Tb_krbreakL.Text)
        No_breakL = Double.Parse(Tb_NobreakL.Text)

        FR_bed = Double.Parse(Tb_fr.Text)
        UV_index = Double.Parse(Tb_uv.Text)


        ' KR is filled in five consecutive runs over the harbor elements: right coast, right
        ' breakwater, quay, left breakwater, left coast. For example, with harborE = 20, No_coastR
        ' = 3, No_breakR = 2, No_breakL = 1 and No_coastL = 4, elements 1-3, 4-5, 6-15, 16 and
        ' 17-20 get the five values in that order.
        For i = 1 To No_coastR
            KR(i) = kr_coastR
        Next i
        For i = 1 + No_coastR To No_coastR + No_breakR
            KR(i) = kr_breakR
        Next i
        ' The quay run takes whatever lies between the right-side and left-side runs. If the four
        ' counts add up to more than harborE, this loop runs zero times and the later left-side
        ' loops overwrite entries already set.
        For i = 1 + No_coastR + No_breakR To harborE - No_coastL - No_breakL
            KR(i) = kr_quay
        Next i
        For i = 1 + harborE - No_coastL - No_breakL To harborE - No_coastL
            KR(i) = kr_breakL
        Next i
        For i = 1 + harborE - No_coastL To harborE
            KR(i) = kr_coastL
        Next i


        ' Fills positions 1 to pseudoN4 from x entries offset by pseudoN1 + pseudoN2 + harborN3.
        ' The descending step does not change the result, because each position maps to a fixed
        ' source index.
        For ii = pseudoN4 To 1 Step -1
            tmp = pseudoN1 + pseudoN2 + harborN3
            xm(ii) = x(ii + tmp)
            ym(ii) = y(ii + tmp)
            zm(ii) = z(ii + tmp)
        Next ii
        ' The offshore edge follows the left side, and the right side follows the offshore edge.
        For ii = 1 To pseudoN1
            i = ii + pseudoN4
            xm(i) = x(ii)
            ym(i) = y(ii)
            zm(i) = z(ii)
        Next ii
        ' Source indices continue after the first pseudoN1 entries. With pseudoN4 = 5 and pseudoN1
        ' = 30, x(31) lands in xm(36), so these loops set pseudoN4 + pseudoN1 + pseudoN2 positions
        ' in all.
        For ii = 1 To pseudoN2
            i = ii + pseudoN1
            xm(i + pseudoN4) = x(i)
            ym(i + pseudoN4) = y(i)
            zm(i + pseudoN4) = z(i)
        Next ii


        ' File number 1 is used for both outputs, so it must be closed between them.
        ' OpenMode.Output creates the file or truncates an existing one.
        fname8 = Mapname + "_w3goe.in"
        FileOpen(1, fname8, OpenMode.Output)

        ' Each header line holds one value, then a comma and a text label.
        PrintLine(1, Ho & ",Ho")
        PrintLine(1, zone & ",zone")

        PrintLine(1, M1 & ",M1")
        PrintLine(1, M2 & ",M2")
        PrintLine(1, M3 & ",M3")

        PrintLine(1, N1 & ",N1")
        ' N2 to N4 are written straight from surfaceE, harborE and bedE, which hold the same
        ' values as the fields assigned from them above.
        PrintLine(1, surfaceE & ",N2")
        PrintLine(1, harborE & ",N3")
        PrintLine(1, bedE & ",N4")

        ' nin sets how many island blocks follow at the end of the file. This label and the next
        ' one are written as literal text.
        PrintLine(1, nin & ",離岸堤數")
        PrintLine(1, UV_index & ",有無潮流")



        ' One coefficient per harbor element, in the run order built above.
        For i = 1 To harborE
            PrintLine(1, KR(i) & ",KR(" & i & ")")
        Next i
        ' Every bed element gets the same FR_bed value. FR is filled here as a side effect and
        ' filled again with the same values for the second file.
        For i = 1 To bedE
            FR(i) = FR_bed
            PrintLine(1, FR(i) & ",FR(" & i & ")")
        Next i

        ' The merged node rows carry no label or index. The loop reads N1 entries of xm, ym and
        ' zm, so N1 must stay within their declared length.
        For i = 1 To N1
            PrintLine(1, xm(i) & "," & ym(i) & "," & zm(i))
        Next i

        ' Each section follows one layout: a line with node and element counts, one coordinate
        ' line per node, one neighbour-count line per node, one line per neighbour entry, then
        ' four lines per element.
        PrintLine(1, leftN & "," & leftE & ",left Node,Element")
        For i = 1 To leftN
            PrintLine(1, x_left(i) & "," & y_left(i) & "," & z_left(i) & "," & i & ",xyz_left")
        Next i
        For i = 1 To leftN
            PrintLine(1, left_jnb(i) & "," & i & ",left_jnb")
        Next i
        ' The inner bound comes from left_jnb, so each node writes exactly as many neighbour lines
        ' as its count line announced; a count of zero writes none.
        For i = 1 To leftN
            For j = 1 To left_jnb(i)
                PrintLine(1, left_nei(i, j) & "," & i & "," & j & ",left_nei")
            Next j
        Next i
        ' Every element writes four lines, indexed by element number and by position 1 to 4.
        For i = 1 To leftE
            For j = 1 To 4
                PrintLine(1, VVLeft(i, j) & "," & i & "," & j & ",VVleft")
            Next j
        Next i



        PrintLine(1, startN & "," & startE & ",start Node,Element")
        For i = 1 To startN
            PrintLine(1, x_start(i) & "," & y_start(i) & "," & z_start(i) & "," & i & ",xyz_start")
        Next i
        For i = 1 To startN
            PrintLine(1, start_jnb(i) & "," & i & ",start_jnb")
        Next i
        For i = 1 To startN
            For j = 1 To start_jnb(i)
                PrintLine(1, start_nei(i, j) & "," & i & "," & j & ",start_nei")
            Next j
        Next i
        For i = 1 To startE
            For j = 1 To 4
                PrintLine(1, VVStart(i, j) & "," & i & "," & j & ",VVstart")
            Next j
        Next i


        PrintLine(1, rightN & "," & rightE & ",right Node,Element")
        For i = 1 To rightN
            PrintLine(1, x_right(i) & "," & y_right(i) & "," & z_right(i) & "," & i & ",xyz_right")
        Next i
        For i = 1 To rightN
            PrintLine(1, right_jnb(i) & "," & i & ",right_jnb")
        Next i
        For i = 1 To rightN
            For j = 1 To right_jnb(i)
                PrintLine(1, right_nei(i, j) & "," & i & "," & j & ",right_nei")
            Next j
        Next i
        For i = 1 To rightE
            For j = 1 To 4
                PrintLine(1, VVRight(i, j) & "," & i & "," & j & ",VVright")
            Next j
        Next i


        PrintLine(1, harborN & "," & harborE & ",harbor Node,Element")
        For i = 1 To harborN
            PrintLine(1, x_harbor(i) & "," & y_harbor(i) & "," & z_harbor(i) & "," & i & ",xyz_harbor")
        Next i
        For i = 1 To harborN
            PrintLine(1, harbor_jnb(i) & "," & i & ",harbor_jnb")
        Next i
        For i = 1 To harborN
            For j = 1 To harbor_jnb(i)
                PrintLine(1, harbor_nei(i, j) & "," & i & "," & j & ",harbor_nei")
            Next j
        Next i
        ' Harbor element lines use harborE, the same count that sized the KR block above.
        For i = 1 To harborE
            For j = 1 To 4
                PrintLine(1, VVHarbor(i, j) & "," & i & "," & j & ",VVharbor")
            Next j
        Next i


        PrintLine(1, surfaceN & "," & surfaceE & ",surface Node,Element")
        For i = 1 To surfaceN
            PrintLine(1, x_surface(i) & "," & y_surface(i) & "," & z_surface(i) & "," & i & ",xyz_surface")
        Next i
        ' The surface section writes its element lines before the neighbour counts and lists,
        ' unlike the other sections, and the second file keeps this order.
        For i = 1 To surfaceE
            For j = 1 To 4
                PrintLine(1, VVSurface(i, j) & "," & i & "," & j & ",VVSurface")
            Next j
        Next i
        For i = 1 To surfaceN
            PrintLine(1, surface_jnb(i) & "," & i & ",surface_jnb")
        Next i
        For i = 1 To surfaceN
            For j = 1 To surface_jnb(i)
                PrintLine(1, surface_nei(i, j) & "," & i & "," & j & ",surface_nei")
            Next j
        Next i


        PrintLine(1, bedN & "," & bedE & ",bed Node,Element")
        For i = 1 To bedN
            PrintLine(1, x_bed(i) & "," & y_bed(i) & "," & z_bed(i) & "," & i & ",xyz_bed")
        Next i
        For i = 1 To bedN
            PrintLine(1, bed_jnb(i) & "," & i & ",bed_jnb")
        Next i
        For i = 1 To bedN
            For j = 1 To bed_jnb(i)
                PrintLine(1, bed_nei(i, j) & "," & i & "," & j & ",bed_nei")
            Next j
        Next i
        For i = 1 To bedE
            For j = 1 To 4
                PrintLine(1, VVBed(i, j) & "," & i & "," & j & ",VVbed")
            Next j
        Next i

        ' Island blocks go one level deeper. Each island ii has its own node and element counts,
        ' and every line carries ii before the node or element index.
        If nin <> 0 Then
            For ii = 1 To nin
                PrintLine(1, islandN(ii) & "," & islandE(ii) & "," & ii & ",islandN(ii) Node,Element")
                For i = 1 To islandN(ii)
                    ' The doubled comma leaves an empty field between ii and i, so this line has
                    ' one more column than the coordinate lines of the other sections.
                    PrintLine(1, x_island(ii, i) & "," & y_island(ii, i) & "," & z_island(ii, i) & "," & ii & ",," & i & ",xyz_islandN")
                Next i
                For i = 1 To islandN(ii)
                    PrintLine(1, island_jnb(ii, i) & "," & ii & "," & i & ",islandN(ii)_jnb")
                Next i
                For i = 1 To islandN(ii)
                    For j = 1 To island_jnb(ii, i)
                        PrintLine(1, island_nei(ii, i, j) & "," & ii & "," & i & "," & j & ",islandN(ii)_nei")
                    Next j
                Next i
                For i = 1 To islandE(ii)
                    For j = 1 To 4
                        PrintLine(1, VVIsland(ii, i, j) & "," & ii & "," & i & "," & j & ",VVislandN(ii)")
                    Next j
                Next i
            Next ii

        End If

        ' Closing here flushes the first file and frees number 1 for the next FileOpen.
        FileClose(1)

        ' The second file repeats every section in the same order. It replaces the M counts and
        ' the merged node list with each section's node count.
        fname8 = Mapname + "_w3goe_time.in"
        FileOpen(1, fname8, OpenMode.Output)

        PrintLine(1, Ho & ",Ho")
        PrintLine(1, zone & ",zone")

        ' N1 to N6 here are the node counts of surface, start, left, right, harbor and bed, not
        ' the N values assigned at the top of the handler.
        PrintLine(1, surfaceN & ",N1")
        PrintLine(1, startN & ",N2")
        PrintLine(1, leftN & ",N3")
        PrintLine(1, rightN & ",N4")
        PrintLine(1, harborN & ",N5")
        PrintLine(1, bedN & ",N6")


        PrintLine(1, nin & ",離岸堤數")
        PrintLine(1, UV_index & ",有無潮流")

        For i = 1 To harborE
            PrintLine(1, KR(i) & ",KR(" & i & ")")
        Next i
        ' FR_bed has not changed since the first file, so this writes the same values again.
        For i = 1 To bedE
            FR(i) = FR_bed
            PrintLine(1, FR(i) & ",FR(" & i & ")")
        Next i

        PrintLine(1, leftN & "," & leftE & ",left Node,Element")
        For i = 1 To leftN
            PrintLine(1, x_left(i) & "," & y_left(i) & "," & z_left(i) & "," & i & ",xyz_left")
        Next i
        For i = 1 To leftN
            PrintLine(1, left_jnb(i) & "," & i & ",left_jnb")
        Next i
        For i = 1 To leftN
            For j = 1 To left_jnb(i)
                PrintLine(1, left_nei(i, j) & "," & i & "," & j & ",left_nei")
            Next j
        Next i
        For i = 1 To leftE
            For j = 1 To 4
                PrintLine(1, VVLeft(i, j) & "," & i & "," & j & ",VVleft")
            Next j
        Next i


        PrintLine(1, startN & "," & startE & ",start Node,Element")
        For i = 1 To startN
            PrintLine(1, x_start(i) & "," & y_start(i) & "," & z_start(i) & "," & i & ",xyz_start")
        Next i
        For i = 1 To startN
            PrintLine(1, start_jnb(i) & "," & i & ",start_jnb")
        Next i
        For i = 1 To startN
            For j = 1 To start_jnb(i)
                PrintLine(1, start_nei(i, j) & "," & i & "," & j & ",start_nei")
            Next j
        Next i
        For i = 1 To startE
            For j = 1 To 4
                PrintLine(1, VVStart(i, j) & "," & i & "," & j & ",VVstart")
            Next j
        Next i


        PrintLine(1, rightN & "," & rightE & ",right Node,Element")
        For i = 1 To rightN
            PrintLine(1, x_right(i) & "," & y_right(i) & "," & z_right(i) & "," & i & ",xyz_right")
        Next i
        For i = 1 To rightN
            PrintLine(1, right_jnb(i) & "," & i & ",right_jnb")
        Next i
        For i = 1 To rightN
            For j = 1 To right_jnb(i)
                PrintLine(1, right_nei(i, j) & "," & i & "," & j & ",right_nei")
            Next j
        Next i
        For i = 1 To rightE
            For j = 1 To 4
                PrintLine(1, VVRight(i, j) & "," & i & "," & j & ",VVright")
            Next j
        Next i


        PrintLine(1, harborN & "," & harborE & ",harbor Node,Element")
        For i = 1 To harborN
            PrintLine(1, x_harbor(i) & "," & y_harbor(i) & "," & z_harbor(i) & "," & i & ",xyz_harbor")
        Next i
        For i = 1 To harborN
            PrintLine(1, harbor_jnb(i) & "," & i & ",harbor_jnb")
        Next i
        For i = 1 To harborN
            For j = 1 To harbor_jnb(i)
                PrintLine(1, harbor_nei(i, j) & "," & i & "," & j & ",harbor_nei")
            Next j
        Next i
        For i = 1 To harborE
            For j = 1 To 4
                PrintLine(1, VVHarbor(i, j) & "," & i & "," & j & ",VVharbor")
            Next j
        Next i

        ' The surface section again puts its element lines before the neighbour data, matching the
        ' first file.
        PrintLine(1, surfaceN & "," & surfaceE & ",surface Node,Element")
        For i = 1 To surfaceN
            PrintLine(1, x_surface(i) & "," & y_surface(i) & "," & z_surface(i) & "," & i & ",xyz_surface")
        Next i
        For i = 1 To surfaceE
            For j = 1 To 4
                PrintLine(1, VVSurface(i, j) & "," & i & "," & j & ",VVSurface")
            Next j
        Next i
        For i = 1 To surfaceN
            PrintLine(1, surface_jnb(i) & "," & i & ",surface_jnb")
        Next i
        For i = 1 To surfaceN
            For j = 1 To surface_jnb(i)
                PrintLine(1, surface_nei(i, j) & "," & i & "," & j & ",surface_nei")
            Next j
        Next i

        PrintLine(1, bedN & "," & bedE & ",bed Node,Element")
        For i = 1 To bedN
            PrintLine(1, x_bed(i) & "," & y_bed(i) & "," & z_bed(i) & "," & i & ",xyz_bed")
        Next i
        For i = 1 To bedN
            PrintLine(1, bed_jnb(i) & "," & i & ",bed_jnb")
        Next i
        For i = 1 To bedN
            For j = 1 To bed_jnb(i)
                PrintLine(1, bed_nei(i, j) & "," & i & "," & j & ",bed_nei")
            Next j
        Next i
        For i = 1 To bedE
            For j = 1 To 4
                PrintLine(1, VVBed(i, j) & "," & i & "," & j & ",VVbed")
            Next j
        Next i

        ' Same island layout as the first file, so both files stay aligned when nin is nonzero.
        If nin <> 0 Then
            For ii = 1 To nin
                PrintLine(1, islandN(ii) & "," & islandE(ii) & "," & ii & ",islandN(ii) Node,Element")
                For i = 1 To islandN(ii)
                    PrintLine(1, x_island(ii, i) & "," & y_island(ii, i) & "," & z_island(ii, i) & "," & ii & ",," & i & ",xyz_islandN")
                Next i
                For i = 1 To islandN(ii)
                    PrintLine(1, island_jnb(ii, i) & "," & ii & "," & i & ",islandN(ii)_jnb")
                Next i
                For i = 1 To islandN(ii)
                    For j = 1 To island_jnb(ii, i)
                        PrintLine(1, island_nei(ii, i, j) & "," & ii & "," & i & "," & j & ",islandN(ii)_nei")
                    Next j
                Next i
                For i = 1 To islandE(ii)
                    For j = 1 To 4
                        PrintLine(1, VVIsland(ii, i, j) & "," & ii & "," & i & "," & j & ",VVislandN(ii)")
                    Next j
                Next i
            Next ii
        End If
        ' Last statement of the handler, so reaching it means both files were written in full.
        FileClose(1)

    End Sub

End Class
