Partial Public Class Form3
    Inherits System.Windows.Forms.Form


    Private Sub AnyDepth(ByVal xc As Integer, ByVal yc As Integer)
        ' Its own cell indices, so the node loops that call it keep theirs.
        Dim i, j As Integer

        ' Redrawing first leaves only the newest clicked point marked.
        g.Clear(PictureBox1.BackColor)
        Call ContourLayoutPlot()

        x1 = xc * Xscale
        y1 = yc * Yscale

        ' Grid indices are 1-based, and the cell is the one left of and above the click; a click
        ' on the far edge takes the last cell. For example, xc=250 with dxGrid=100 gives i=3,
        ' xr_a=50 and tx=0.5.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1

        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid

        ' To find the depth at the POSITION (xr_a, 0) and (xr_a, dyGrid) of the cell
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))

        ' To find the depth at the POSITION ( xr_a, yr_a )
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")

        'Draw the depth value at the POSITION (xc, yc) and also a dot.
        brush.Color = Drawing.Color.Red
        If myfont IsNot Nothing Then myfont.Dispose()
        myfont = New Font("Century", 10, FontStyle.Italic)
        g.DrawString(depth_xy, myfont, brush, xc, yc)
        g.FillEllipse(brush, xc, yc, dot, dot)

        If myfont IsNot Nothing Then myfont.Dispose()
        myfont = New Font("Century", 10, FontStyle.Italic)
        brush.Color = Drawing.Color.Blue
        tb_x.Text = Format(xc, "###0")
        tb_y.Text = Format(yc, "###0")
        tb_z.Text = Format(depth_xy, "###.##")
    End Sub

    Private Sub TerrianGenData()
        fname1 = Me.Mapname & ".chart"
        ' The chart file is read strictly line by line in this fixed order, taking only the first
        ' field of each line.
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
        ' All layout values come first, then the same number of quay node values. The arrays must
        ' already hold layoutline+1 entries.
        If (Me.layoutline <> 0) Then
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
        If (Me.contourline <> 0) Then
            For i = 1 To contourline
                str = LineInput(1)
                substr = Split(str, ",")
                contour_dki(i) = Val(substr(0))
            Next i
        End If
        FileClose(1)

        ' NyGrid must be at least 2. For example, crty=400 with NyGrid=5 gives dyGrid=100, and a
        ' chart of 1.5 times its height gives dxGrid=150. The grid is computed as Form2 wrote it.
        dyGrid = Me.crty / (Me.NyGrid - 1)
        dxGrid = dyGrid * (x_length / y_length)

        Me.NxGrid = crtx \ Me.dxGrid + 1
        ' dxGrid is recomputed so that NxGrid-1 cells span crtx exactly. For example,
        ' crtx=600 gives NxGrid=5 and dxGrid=150.
        dxGrid = Me.crtx / (Me.NxGrid - 1)


        ' Index 0 of each dimension stays unused because all loops start at 1.
        ReDim Depth(Me.NxGrid, Me.NyGrid)

        'Reading the data in the file fname.grid
        fname2 = Me.Mapname + ".grid"
        FileOpen(2, fname2, OpenMode.Input)
        ' The grid file must hold NxGrid*NyGrid lines with x as the outer loop, and the depth in
        ' the third comma field.
        For ix = 1 To NxGrid

            For j As Integer = 1 To NyGrid
                str = LineInput(2)
                substr = Split(str, ",")
                Me.Depth(ix, j) = Val(substr(2))
            Next j
        Next ix
        FileClose(2)


    End Sub

#Region "QuayNode"
    Private Sub EndNode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndNode.Click

        tb_Boundary.Text = ""
        tb_Ny.Text = ""
        Form1.Form_Node.Hide()

    End Sub
#End Region

    ' 地形繪圖: the chart's harbour and contour lines on the picture box.
    Private Sub Plot_Click(sender As Object, e As EventArgs) Handles Plot.Click
        g.Clear(PictureBox1.BackColor)
        ContourLayoutPlot()
    End Sub

    Private Sub ContourLayoutPlot()
        PlotChartLines(g, Mapname, layoutline, layout_dki, contourline, contour_dki)
    End Sub
End Class
