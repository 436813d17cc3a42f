' Loads a map's chart header, depth grid and node sets from text files named after Mapname into
' form-level fields and arrays. TerrianGenData reads the .chart header and the .grid depths and
' derives the grid spacing. NodeGenData then reads node counts, coordinates and numbering for the
' boundary chosen by Boundary, using x_length, y_length, crtx and crty that TerrianGenData sets,
' so TerrianGenData must run first. Both use the fixed file numbers 1, 2 and 3 through FileOpen
' and LineInput. Apart from Depth, no array is resized here, so the others must already be large
' enough for the counts read.
Partial Public Class Form6
    Inherits Form

    ''' <summary>
    ''' Reads the chart file as one value per line in a fixed order: x_length, y_length, crtx, crty,
    ''' NyGrid, depStart and layoutline. Then come layoutline layout values, layoutline quay depths,
    ''' contourline, and contourline contour values. Val returns 0 for a line that does not start
    ''' with a number, so a malformed line reads as zero instead of raising an error.
    ''' </summary>
    Private Sub TerrianGenData()
        fname1 = Mapname & ".chart"
        FileOpen(1, fname1, OpenMode.Input)
        str = LineInput(1)
        x_length = Val(str)

        str = LineInput(1)
        y_length = Val(str)

        str = LineInput(1)
        crtx = Val(str)

        str = LineInput(1)
        crty = Val(str)

        str = LineInput(1)
        NyGrid = Val(str)

        str = LineInput(1)
        depStart = Val(str)

        str = LineInput(1)
        layoutline = Val(str)

        ' All layout values come first and all quay depths after them, in two separate runs of
        ' lines; both arrays are filled from index 1.
        If layoutline <> 0 Then
            For i = 1 To layoutline
                str = LineInput(1)
                layout_dki(i) = Val(str)
            Next i
            For i = 1 To layoutline
                str = LineInput(1)
                quaydepth_dki(i) = Val(str)
            Next i
        End If

        str = LineInput(1)
        contourline = Val(str)
        If contourline <> 0 Then
            For i = 1 To contourline
                str = LineInput(1)
                contour_dki(i) = Val(str)
            Next i
        End If

        FileClose(1)

        'Grid information
        dyGrid = crty / (NyGrid - 1)
        ' dyGrid splits crty into NyGrid-1 intervals, and dxGrid scales it by x_length/y_length.
        ' Example: crty 100 and NyGrid 11 give dyGrid 10; with x_length 200 and y_length 100,
        ' dxGrid is 20.
        dxGrid = dyGrid * (x_length / y_length)

        ' The \ operator rounds both operands to Long before integer division. dxGrid is then
        ' recomputed so that NxGrid-1 intervals span crtx exactly. Example: crtx 95 and dxGrid 20
        ' give 95\20 = 4, so NxGrid is 5 and dxGrid becomes 23.75.
        NxGrid = (crtx \ dxGrid) + 1
        dxGrid = crtx / (NxGrid - 1)
        ' ReDim discards any earlier depths; the bounds run from 0, so the 1-based indexes below
        ' fit.
        ReDim Depth(NxGrid, NyGrid)

        fname2 = Mapname & ".grid"
        FileOpen(2, fname2, OpenMode.Input)

        ' The grid file must hold NxGrid*NyGrid lines with j varying fastest inside ix. Only the
        ' third comma field (index 2) is kept as the depth, so each line needs at least three
        ' fields.
        For ix = 1 To NxGrid
            For j As Integer = 1 To NyGrid
                str = LineInput(2)
                substr = Split(str, ",")
                Depth(ix, j) = Val(substr(2))
            Next j
        Next ix
        FileClose(2)
    End Sub

    ''' <summary>
    ''' Picks the file suffix from Boundary: 1 surface, 2 bed, 3 board, 4 right, 5 left. The header
    ''' is eleven lines, and only the first field of each is used: nin, outerboundN, innboundtotalN,
    ''' innerNodeN, pointN, layoutline, pseudoN1, pseudoN2, quaynode_dki(1), pseudoN4 and Ny.
    ''' </summary>
    Private Sub NodeGenData()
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

        str = LineInput(2)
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

        'Grid information
        harborN3 = quaynode_dki(1)

        ' Repeats the spacing derivation from TerrianGenData, but with Ny from this file, and
        ' relies on x_length, y_length and crtx set there.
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

        ' Nodes share one numbering sequence: outer boundary first, then inner boundaries, inner
        ' nodes and points. Example: 10 outer, 6 inner-boundary, 20 inner and 2 point nodes give
        ' totalN 38.
        boundtotalN = outerboundN + innboundtotalN
        innertotalN = innerNodeN + pointN
        totalN = boundtotalN + innertotalN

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

        ' Coordinates follow in the same order as the numbering, and the outer-boundary x, y and z
        ' values fill positions 1 to outerboundN.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
        Next i

        ' Inner boundary i has quaynode_dki(i+1) nodes, placed after the outer boundary, with ii
        ' adding up the earlier counts. Example: outerboundN 10 with counts 4 and 3 puts boundary
        ' 1 at 11..14 and boundary 2 at 15..17. This loop runs over nin, while the numbering loop
        ' above runs over layoutline-1, so the header must have nin equal to layoutline-1 for the
        ' reads to stay in step.
        If nin <> 0 Then
            tmp = outerboundN
            ii = 0
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x(ii + dki + tmp) = Val(substr(0))
                    y(ii + dki + tmp) = Val(substr(1))
                    z(ii + dki + tmp) = Val(substr(2))
                Next dki
                ii += quaynode_dki(i + 1)
            Next i
        End If

        If innerNodeN <> 0 Then
            ' The offset uses innboundtotalN, so it must equal the sum of the inner-boundary
            ' counts for the inner nodes to start right after the last inner-boundary node.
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

        'OuterBound
        If Boundary = 1 Then
            ' Reads the outer-boundary coordinates again, this time from a separate file into the
            ' x_outBound, y_outBound and z_outBound arrays.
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
        ' This numbering replaces the outerboundNo values read from the total-node file.
        FileOpen(2, fname2, OpenMode.Input)
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next i
        FileClose(2)

        ' The file names for inner boundary i are Mapname, an underscore and i, with i converted
        ' to text through str. Only Boundary 1 and 2 choose a name in these loops.
        If nin <> 0 Then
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
            ' Reads the numbering for inner boundary i into innerboundNo(i, dki) from file number
            ' 3, replacing the values the total-node file supplied.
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

        ' Reads the inner-node coordinates into their own arrays; the numbering file that follows
        ' replaces innerNodeNo.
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

            ' The point file begins with its own count line, which replaces pointN from the
            ' total-node header; the loop then reads that many points, and a count of 0 skips it.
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

            ' pointN is overwritten again from this file's count line, so the coordinate and
            ' numbering files must carry the same count for the arrays to line up.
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
End Class
