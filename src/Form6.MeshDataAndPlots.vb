' Loads a triangular or square mesh from a text file into the form's shared arrays, plots node
' positions and reads off the depth at a clicked point. TriAngleData and SquareData pick the file
' suffix from Boundary and read file number 4 one section at a time, so the read order must match
' the file's layout exactly. Once Any has set procedure to 15, a later left click on PictureBox1
' redraws the chart through ContourLayoutPlot and interpolates the Depth grid at the cursor. The
' drawing methods share g, brush, myfont and dot with the rest of the class.
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills header counts, then VV, AD, areaNo, node coordinates and neighbour lists from the
    ''' triangular mesh file; TerrianGenData and NodeGenData run before the file is opened.
    ''' </summary>
    Private Sub TriAngleData()
        TerrianGenData()
        ' With a Boundary other than 1 or 2, fname4 keeps whatever name it last held.
        If Boundary = 1 Then
            fname4 = Mapname + ".TriDATA_surface"
        End If
        If Boundary = 2 Then
            fname4 = Mapname + ".TriDATA_bed"
        End If
        FileOpen(4, fname4, OpenMode.Input)
        Try
            NodeGenData()

            ' The header is nine lines, each giving one count in its first comma field, in the
            ' fixed order NODE, NELM, nin, outerboundN, innboundtotalN, innerNodeN, pointN,
            ' totalN, layoutline; Val turns a non-numeric field into 0 rather than failing.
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
            str = LineInput(4)
            substr = Split(str, ",")
            layoutline = Val(substr(0))

            ' These counts bound every loop that follows; for example, NELM = 120 means 120 lines
            ' each for VV, AD and areaNo.
            For i = 1 To layoutline Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                quaydepth_dki(i) = Val(substr(0))
            Next i

            For i = 1 To NELM Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                VV(i, 1) = substr(0)
                VV(i, 2) = substr(1)
                VV(i, 3) = substr(2)

            Next i

            For i = 1 To NELM Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                AD(i, 1) = substr(0)
                AD(i, 2) = substr(1)
                AD(i, 3) = substr(2)
            Next i

            For i = 1 To NELM Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                areaNo(i) = Val(substr(0))
            Next i

            For i = 1 To NODE Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                ' CInt rounds the coordinates to whole numbers and throws on text that isn't
                ' numeric, whereas SquareData reads them with Val.
                x(i) = CInt(substr(0))
                y(i) = CInt(substr(1))
                z(i) = CInt(substr(2))
                fix(i) = substr(3)
            Next i


            For i = 1 To NODE Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                jnb(i) = substr(0)
            Next i

            For i = 1 To NODE Step 1
                ' Node i has jnb(i) lines after the count section, one neighbour per line, so a
                ' node with jnb 0 takes no lines.
                For j = 1 To jnb(i) Step 1
                    str = LineInput(4)
                    substr = Split(str, ",")
                    nei(i, j) = substr(0)
                Next j
            Next i

        Finally
            ' A short or malformed file still frees file number 4.
            FileClose(4)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the same file layout as TriAngleData, but with no layoutline or quaydepth section, four
    ''' values per element in VVSQ, no AD, areaNo or fix, and no prior TerrianGenData or NodeGenData
    ''' call.
    ''' </summary>
    Private Sub SquareData()
        If Boundary = 1 Then
            fname4 = Mapname + ".SquareData_surface"
        End If
        If Boundary = 2 Then
            fname4 = Mapname + ".SquareData_bed"
        End If
        FileOpen(4, fname4, OpenMode.Input)
        Try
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

            For i = 1 To NELM Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                VVSQ(i, 1) = Val(substr(0))
                VVSQ(i, 2) = Val(substr(1))
                VVSQ(i, 3) = Val(substr(2))
                VVSQ(i, 4) = Val(substr(3))
            Next i

            For i = 1 To NODE Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                x(i) = Val(substr(0))
                y(i) = Val(substr(1))
                z(i) = Val(substr(2))
            Next i

            For i = 1 To NODE Step 1
                str = LineInput(4)
                substr = Split(str, ",")
                jnb(i) = Val(substr(0))
            Next i

            For i = 1 To NODE Step 1
                For j = 1 To jnb(i) Step 1
                    str = LineInput(4)
                    substr = Split(str, ",")
                    nei(i, j) = Val(substr(0))
                Next j
            Next i

        Finally
            ' A short or malformed file still frees file number 4.
            FileClose(4)
        End Try
    End Sub

#Region " 滑鼠事件 - 游標點選"
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        ' xc = -1 marks that no point is picked: a right click resets it, the next left click only
        ' records the position, and only later clicks with procedure 15 interpolate.
        If e.Button = MouseButtons.Right Then
            xc = -1
        ElseIf xc = -1 Then
            xc = e.X
            yc = e.Y
        ElseIf procedure = 15 Then
            xc = e.X
            yc = e.Y
            AnyDepth(xc, yc)
        End If
    End Sub
    Private Sub Any_Click(sender As Object, e As EventArgs) Handles Any.Click
        ' Loads terrain data before any click reaches AnyDepth.
        procedure = 15
        Any.Enabled = True
        TerrianGenData()
    End Sub
#End Region
#Region " 任意點水深內插"

    Private Sub AnyDepth(ByVal xc As Integer, ByVal yc As Integer)
        TerrianGenData()
        ' Redrawing the chart first wipes any earlier depth label, so only one reading shows at a
        ' time.
        g.Clear(PictureBox1.BackColor)
        ContourLayoutPlot()
        x1 = xc * Xscale
        y1 = yc * Yscale
        ' Grid cell indices are 1-based, the last cell for a point on the far edge. For example,
        ' xc = 37 and dxGrid = 10 give i = 4, xr_a = 7 and tx = 0.7.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
        xr_a = xc - ((i - 1) * dxGrid)
        yr_a = yc - ((j - 1) * dyGrid)
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid
        ' This is bilinear interpolation: r1 and r2 interpolate along x on rows j and j + 1, then
        ' ty blends them. With Depth(4,j) = 10, Depth(5,j) = 20 and tx = 0.7, r1 = 17; if r2 = 27
        ' and ty = 0.5, the depth is 22.
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        ' "0.##" keeps at most two decimals and drops trailing zeros, so 22.0 shows as "22".
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")
        brush.Color = System.Drawing.Color.Red
        myfont = New Font("Century", 10, FontStyle.Italic)

        g.DrawString(depth_xy, myfont, brush, xc, yc)
        g.FillEllipse(brush, xc, yc, dot, dot)

        ' The brush goes back to blue for whatever draws next.
        myfont = New Font("Century", 10, FontStyle.Italic)
        brush.Color = System.Drawing.Color.Blue
    End Sub


#End Region

#Region " 標示節點位置"
    Private Sub Node_plot_Click_1(sender As Object, e As EventArgs) Handles Node_plot.Click
        NodeGenData()

        ' The input box asks whether to show node numbers, with 1 for yes and 0 for no.
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        ' An empty answer asks whether to quit; choosing No carries on with Val("") = 0, which
        ' gives unlabelled dots. Values other than 1 or 0 leave dot at its previous size.
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)
        If plotYN = 1 Then
            dot = 2
        End If
        If plotYN = 0 Then
            dot = 5
        End If
        brush.Color = System.Drawing.Color.Blue
        ' Outer boundary nodes are the first outerboundN entries of x and y and take labels from 1
        ' upward.
        For i = 1 To outerboundN Step 1
            ppx = x(i)
            ppy = y(i)
            g.FillEllipse(brush, ppx, ppy, dot, dot)
            If plotYN = 1 Then
                g.DrawString(i, myfont, brush, ppx, ppy)
            End If
        Next i
        If nin <> 0 Then
            brush.Color = System.Drawing.Color.Gray
            ' Layout line i is inner boundary i - 1, labelled with its number as the other steps do.
            For i = 2 To layoutline Step 1
                For dki = 1 To quaydepth_dki(i)
                    ppx = x_innBound(i - 1, dki)
                    ppy = y_innBound(i - 1, dki)
                    g.FillEllipse(brush, ppx, ppy, dot, dot)
                    If plotYN = 1 Then
                        g.DrawString(i - 1, myfont, brush, ppx, ppy)
                    End If
                Next dki
            Next i
        End If
        'Inner Node information
        If innerNodeN <> 0 Then
            ' Inner node labels start after boundtotalN; for example, boundtotalN = 40 labels the
            ' first inner node 41.
            tmp = boundtotalN
            brush.Color = System.Drawing.Color.Brown
            For dki = 1 To innerNodeN Step 1
                ppx = x_innNode(dki)
                ppy = y_innNode(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If
        'Point information
        If pointN <> 0 Then
            ' Point labels follow the outer, inner-boundary and inner-node counts; for example, 30
            ' + 10 + 5 gives the first point the label 46.
            tmp = outerboundN + innboundtotalN + innerNodeN
            brush.Color = System.Drawing.Color.Red
            For dki = 1 To pointN
                ppx = x_point(dki)
                ppy = y_point(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If

    End Sub
#End Region

    ' 地形繪圖: the chart's harbour and contour lines on the picture box.
    Private Sub Plot_Click(sender As Object, e As EventArgs) Handles Plot.Click
        ' Clearing before drawing removes lines from earlier plots and any depth markers.
        g.Clear(PictureBox1.BackColor)
        ContourLayoutPlot()
    End Sub

    Private Sub ContourLayoutPlot()
        ' The chart lines come from the layout and contour arrays held by the form.
        PlotChartLines(g, Mapname, layoutline, layout_dki, contourline, contour_dki)
    End Sub
End Class
