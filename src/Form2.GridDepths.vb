' Builds a grid of water depths from a chart's contour lines and reads depths back from that grid.
' TerrianGenData reads the .chart file named by Mapname and derives the grid counts and spacing.
' PlotContour loads the chart picture, reads the layout and contour polylines into shared arrays
' and draws them. Grid_Click then fills Depth from the contour points and writes the .grid file,
' which Any_Click reads back. AnyDepth interpolates any pixel's depth from Depth. All state lives
' in form fields, including file names, grid counts and spacing, arrays, and the shared graphics,
' pen, brush and font, so the call order matters.
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Partial Public Class Form2

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the .chart header one value per line, keeping only the first comma field: x_length,
    ''' y_length, crtx, crty, NyGrid, depStart and the layout count. Then come each layout's point
    ''' count and quay node, and finally the contour count and each contour's point count. Mapname
    ''' must be set before this runs.
    ''' </summary>
    Private Sub TerrianGenData()

        ' Terrian data (.chart)から読み込み
        fname1 = Mapname + ".chart"
        FileOpen(1, fname1, OpenMode.Input)

        'Reading Terr data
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

        'read layout
        If layoutline <> 0 Then
            ' All layout point counts come first, then all quay node lines, both layoutline long;
            ' the file must follow this order.
            For i = 1 To layoutline
                str = LineInput(1)
                substr = Split(str, ",")
                layout_dki(i) = Val(substr(0))
            Next

            For i = 1 To layoutline
                str = LineInput(1)
                substr = Split(str, ",")
                quaynode_dki(i) = Val(substr(0))
            Next
        End If

        'Reading Contour data
        str = LineInput(1)
        substr = Split(str, ",")
        contourline = Val(substr(0))
        If contourline <> 0 Then
            For i = 1 To contourline
                str = LineInput(1)
                substr = Split(str, ",")
                contour_dki(i) = Val(substr(0))
            Next
        End If
        FileClose(1)

        ' The row spacing is fixed by NyGrid and the column spacing follows the x_length:y_length
        ' ratio. NxGrid is then rounded down and dxGrid stretched so NxGrid-1 cells span crtx
        ' exactly. Example: crty=400, NyGrid=21, ratio 1.5 and crtx=610 give dyGrid=20, dxGrid=30,
        ' NxGrid=21, then dxGrid=30.5. NyGrid must be at least 2.
        dyGrid = crty / (NyGrid - 1)   '網格間隔
        dxGrid = dyGrid * (x_length / y_length)
        NxGrid = crtx \ dxGrid + 1
        dxGrid = crtx / (NxGrid - 1)

        GridY.Text = CStr(NyGrid)      '表示
        GridX.Text = CStr(NxGrid)
        Xlength.Text = CStr(x_length)
        Ylength.Text = CStr(y_length)
        ScreenX.Text = CStr(crtx)
        ScreenY.Text = CStr(crty)

        tb_depStart.Text = depStart
        tb_layoutline.Text = layoutline
        tb_contourline.Text = contourline

    End Sub

    ''' <summary>
    ''' Runs the whole grid build: draw the chart, optionally change the row count, seed the first
    ''' two columns with a start depth, interpolate every other node from contour points and save
    ''' the grid.
    ''' </summary>
    Private Sub Grid_Click(sender As Object, e As EventArgs) Handles Grid.Click

        PlotContour() 'EntireButtonクリックのサブデータを讀込

        ' Read again so the grid values start from the chart before the spacing question.
        TerrianGenData()

        ''網格間隔の再設定　2015
        str = InputBox("是否變更網格間隔？", "是：1 不是：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        ' Only an answer of 1 changes the spacing; an empty answer that is not ended gives Val = 0
        ' and keeps the chart's grid.
        If Val(str) = 1 Then
            str = InputBox("輸入NyGrid值：", "NyGrid值輸入")
            If str = "" Or Len(Trim(str)) = 0 Then
                If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                    Exit Sub
                End If
            End If
            NyGrid = Val(str)
            dyGrid = crty / (NyGrid - 1)   '網格間隔
            dxGrid = dyGrid * (x_length / y_length)
            NxGrid = crtx \ dxGrid + 1
            dxGrid = crtx / (NxGrid - 1)
            GridY.Text = CStr(NyGrid)      '表示
            GridX.Text = CStr(NxGrid)
            ' The new NyGrid is saved and the chart redrawn before any depth is computed.
            DataSave()
            PlotContour()
        End If

        ' ReDim bounds are upper bounds, so indexes run 0..NxGrid; only 1..NxGrid by 1..NyGrid
        ' hold nodes, and 1000 marks a node not yet given a depth.
        ReDim Depth(NxGrid, NyGrid)
        For ix = 0 To NxGrid
            For iy = 0 To NyGrid
                Depth(ix, iy) = 1000        'Initial value
            Next iy
        Next ix

        dyGrid = crty / (NyGrid - 1)   '網格間隔
        dxGrid = crtx / (NxGrid - 1)

        Harbornew.Enabled = False
        Any.Enabled = True
        Contour_new.Enabled = False
        Endd.Enabled = True
        All_end.Enabled = True
        Grid.Enabled = True

        pen.Color = Color.LightGray
        pen.Width = 1


        'Draw x line

        For ix = 0 To NxGrid - 1
            ' Grid lines fall on the same pixels as the nodes, which sit at (ix-1)*dxGrid.
            xi = CInt(ix * crtx / (NxGrid - 1))
            g.DrawLine(pen, xi, 0, xi, crty)
        Next

        'Draw y line

        For iy = 0 To NyGrid - 1
            yi = CInt(iy * crty / (NyGrid - 1))
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next

        pen.Color = Color.Blue
        pen.Width = 1

        D = InputBox("輸入起始區水深：", "水深輸入")
        If D = "" Or Len(Trim(D)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        ' Depths are entered as positive numbers and stored as negative. An empty answer that is
        ' not ended gives Val("") = 0. depStart keeps the start depth as entered, positive, as
        ' the node and model steps read it from the chart.
        dep = -Val(D)
        depStart = -dep

        ' Scaning range, show start point depth,give depth to grid
        Dim StartPointDepth As Integer = 2
        ' The first two columns are the known start area and all get the entered depth; the label
        ' goes on column 1 at the middle row.
        For ix = 1 To StartPointDepth
            xi = CInt((ix - 1) * dxGrid)
            For iy = 1 To NyGrid
                yi = CInt((iy - 1) * dyGrid)
                xc = xi
                yc = yi
                ' XY座標に点を打つ
                dot = 3
                brush.Color = Color.Green
                g.FillEllipse(brush, xc, yc, dot, dot)

                Depth(ix, iy) = dep   '最初の2列は既知深
                If ix = 1 And iy = (NyGrid - 1) \ 2 Then
                    g.DrawString(D, myfont, brush, xi, yi)
                End If
            Next iy
        Next ix

        ratio = InputBox("內插距離倍率隨等深線疏密及網格間距大小而異宜試錯決定", "倍率(0.1～3) ", 0.2)
        If ratio = "" Or Len(Trim(ratio)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If

        distance = Val(ratio)
        ' The search radius is a multiple of the cell diagonal. Example: dxGrid=30 and dyGrid=40
        ' give a diagonal of 50, and ratio 0.2 gives indexD=10 pixels.
        indexD = Math.Sqrt(dxGrid * dxGrid + dyGrid * dyGrid) * distance

        str = InputBox("判斷終止基準的內插距離倍率，隨等深線疏密及網格間距大小而異宜試錯決定", "終止內插基準倍率", 2)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        ' cutoff is the largest multiplier the widening search below may reach, in the same units
        ' as ratio.
        cutoff = Val(str)

        For ix = StartPointDepth + 1 To NxGrid
            xi = CInt((ix - 1) * dxGrid)
            For iy = 1 To NyGrid
                yi = CInt((iy - 1) * dyGrid)

                xc = xi  '格子の越標
                yc = yi

                c1 = 0
                c2 = 0
                dkii = 0

                ' The sums restart at each node and run over every point of every contour.
                For i = 0 To contourline
                    For dki = 1 To contour_dki(i)
                        xx = x_contour(i, dki)
                        yy = y_contour(i, dki)
                        zz = -z_contour(i, dki)   '負深度
                        ' Inverse distance weighting gives dep = Σ(z/d) / Σ(1/d). Example: -10 at
                        ' d=1 and -20 at d=3 give -16.667/1.333 = -12.5. A contour point on the
                        ' grid node counts as 0.001 away, so the node takes its depth.
                        dis = Math.Max(Math.Sqrt((xx - xc) * (xx - xc) + (yy - yc) * (yy - yc)), 0.001)
                        If dis <= indexD Then
                            dkii += 1
                            c1 += zz / dis
                            c2 += 1 / dis
                        End If
                    Next
                Next

                If dkii <> 0 Then  'there are contour points in search distance, the grid depth is given
                    dep = c1 / c2
                    ' XY座標に点を打つ
                    dot = 3
                    ' Red marks a node whose depth came from the first search radius.
                    brush.Color = Color.Red   '既知深
                    g.FillEllipse(brush, xc, yc, dot, dot)
                End If

                If dkii = 0 Then    ' there are no grid point in search distance, the grid depth is estimated

                    ' With no point in range, the multiplier grows by 0.1 per pass until a point
                    ' is found or it reaches cutoff; ratio 0.2 with cutoff 2 allows about 18 wider
                    ' passes.
                    Do While distance < cutoff

                        distance += 0.1
                        indexD = Math.Sqrt(dxGrid * dxGrid + dyGrid * dyGrid) * distance
                        c1 = 0
                        c2 = 0
                        dkiii = 0

                        For i = 0 To contourline
                            For dki = 1 To contour_dki(i)
                                xx = x_contour(i, dki)
                                yy = y_contour(i, dki)
                                zz = -z_contour(i, dki)   '負深度
                                dis = Math.Sqrt((xx - xc) * (xx - xc) + (yy - yc) * (yy - yc))
                                If dis <= indexD Then
                                    dkiii += 1
                                    c1 += zz / dis
                                    c2 += 1 / dis
                                End If
                            Next
                        Next
                        If dkiii <> 0 Then   '隔等深線内插。
                            dep = c1 / c2
                            ' XY座標に点を打つ
                            dot = 3
                            brush.Color = Color.Blue   '内插点
                            g.FillEllipse(brush, xc, yc, dot, dot)
                            Exit Do        '隔等深線找到深度
                        End If
                        ' A pass that finds nothing sets dep to the node's stored value, which
                        ' still holds 1000 at this point. If the loop never runs because distance
                        ' already reaches cutoff, dep keeps the previous node's value.
                        If dkiii = 0 Then
                            dot = 3
                            brush.Color = Color.Brown  '相隣
                            g.FillEllipse(brush, xc, yc, dot, dot)
                            dep = Depth(ix, iy)
                        End If
                    Loop
                    ' Reset so the next node starts again from the base radius; the black dot is
                    ' drawn last, so every node that reached this branch shows black.
                    distance = Val(ratio)
                    Depth(ix, iy) = dep
                    dot = 3
                    brush.Color = Color.Black  '不内插点
                    g.FillEllipse(brush, xc, yc, dot, dot)
                End If
                ' Both branches leave the node's depth in dep, which is stored here.
                Depth(ix, iy) = dep

                '水深表示
                CooriX.Text = Format(ix, "###0")
                CooriY.Text = Format(iy, "###0")
                WaterDepth.Text = Format(dep, "####.##")
            Next iy
        Next ix

        'GridFile
        fname2 = Mapname + ".grid"
        ' One line per node, ix outer and iy inner, as ix,iy,depth,GridDepth; Any_Click reads it
        ' back in this order and uses only the third field.
        FileOpen(2, fname2, OpenMode.Output)
        For ix = 1 To NxGrid
            For iy = 1 To NyGrid
                D = Format(Depth(ix, iy), "0.00")
                PrintLine(2, CStr(ix) + "," + CStr(iy) + "," + D + "," + "GridDepth")
            Next iy
        Next ix
        FileClose(2)

    End Sub
    ''' <summary>
    ''' Reloads a saved grid without recomputing it. The chart supplies NxGrid and NyGrid, which
    ''' must match the counts the .grid file was written with, since lines are read by position.
    ''' </summary>
    Private Sub Any_Click(sender As Object, e As EventArgs) Handles Any.Click

        proce_num = 10        'Search table number

        Harbornew.Enabled = False
        Any.Enabled = True
        Contour_new.Enabled = False
        Endd.Enabled = True
        All_end.Enabled = False

        TerrianGenData()

        fname2 = Mapname + ".grid"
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

    ''' <summary>
    ''' Leaves its result as text in depth_xy, the bilinear depth at pixel (xc, yc); Depth must
    ''' already hold a filled grid.
    ''' </summary>
    Private Sub AnyDepth(ByVal xc As Integer, yc As Integer)


        x1 = xc * Xscale
        y1 = yc * Yscale

        ' The pixel is turned into a 1-based cell index plus a fraction within the cell. Example:
        ' xc=37, dxGrid=15 gives i=3, xr_a=7, tx≈0.47. A pixel on the right or bottom edge takes
        ' the last cell, so the neighbours at i+1 and j+1 lie inside the grid.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid

        ' Bilinear: along x on rows j and j + 1, then along y.
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))

        ' Example: row j holds -10 and -20, row j+1 holds -30 and -40, tx=0.5 and ty=0.25. Then
        ' r1=-15, r2=-35 and the result is -15+0.25*(-20), formatted as -20.
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")

    End Sub
    Private Sub PlotContour()

        FileName = Fname.Text
        ' The previous image is disposed first, since Image.FromFile keeps its file open until the
        ' image is disposed.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(FileName)

        Mapname = Map.Text

        ' Mapname must be set before this call because it names the chart file.
        TerrianGenData()

        str = InputBox("是否消去海圖", "是：1 否：0", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        If Val(str) = 1 Then
            ' Clearing to the control colour leaves only what is drawn after this point.
            g.Clear(SystemColors.Control)
        End If

        'Grid Line
        str = InputBox("要不要繪網格線", "要：1 不要：0", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbQuestion + vbYesNo, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        If Val(str) = 1 Then

            pen.Color = Color.LightGray
            pen.Width = 1

            'Grid Line
            'Draw x line

            For ix = 0 To NxGrid - 1
                xi = CInt(ix * crtx / (NxGrid - 1))
                g.DrawLine(pen, xi, 0, xi, crty)
            Next

            'Draw y line
            For iy = 0 To NyGrid - 1
                yi = CInt(iy * crty / (NyGrid - 1))
                g.DrawLine(pen, 0, yi, crtx, yi)
            Next

            'Axis Label 
            myfont = New Font("Century", 6, FontStyle.Italic)
            'x label

            For ix = 1 To NxGrid
                xi = CInt((ix - 1) * crtx / (NxGrid - 1))

                brush.Color = Color.Gray
                g.DrawString(CStr(ix), myfont, brush, xi, 0)

            Next

            'y label

            For iy = 1 To NyGrid
                yi = CInt((iy - 1) * crty / (NyGrid - 1))

                brush.Color = Color.Gray
                g.DrawString(CStr(iy), myfont, brush, crtx, yi)

            Next
            ' The 12-point font is restored for the contour labels here and the start depth label
            ' in Grid_Click.
            myfont = New Font("Century", 12, FontStyle.Italic)
        End If

        'Quaynode Line
        If layoutline <> 0 Then
            pen.Width = 2
            pen.Color = Color.Black
            For i = 1 To layoutline
                str = CStr(i)
                ' Each layout has its own file, numbered from 1, holding layout_dki(i) lines of
                ' x,y,z; its points are joined in file order.
                fname6 = Mapname + "_" + str + ".layout"
                FileOpen(2, fname6, OpenMode.Input)
                For dki = 1 To layout_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_layout(i, dki) = Val(substr(0))
                    y_layout(i, dki) = Val(substr(1))
                    z_layout(i, dki) = Val(substr(2))
                Next
                FileClose(2)
                For dki = 2 To layout_dki(i)
                    ix1 = x_layout(i, dki - 1)
                    iy1 = y_layout(i, dki - 1)
                    ix2 = x_layout(i, dki)
                    iy2 = y_layout(i, dki)
                    g.DrawLine(pen, ix1, iy1, ix2, iy2)
                Next
            Next
        End If

        'Draw Contour  
        If contourline <> 0 Then

            pen.Width = 1
            dot = 2
            pen.Color = Color.LightGreen
            For i = 1 To contourline

                str = CStr(i)
                fname8 = Mapname + "_" + str + ".contour"
                ' Contour files use the same naming. Their points fill x_contour, y_contour and
                ' z_contour, which Grid_Click's interpolation reads, so this must run before that.
                FileOpen(2, fname8, OpenMode.Input)

                For dki = 1 To contour_dki(i)
                    str = LineInput(2)

                    substr = Split(str, ",")
                    x_contour(i, dki) = substr(0)
                    y_contour(i, dki) = substr(1)
                    z_contour(i, dki) = substr(2)
                    D = substr(2)
                    xc = x_contour(i, dki)
                    yc = y_contour(i, dki)
                    dep = z_contour(i, dki)

                    ' The contour number is drawn at the second point and its depth at the tenth;
                    ' contours with fewer points skip that label.
                    If dki = 2 Then
                        '等深線番号表示
                        str = CStr(i)
                        brush.Color = Color.LightGray
                        g.DrawString(str, myfont, brush, xc, yc)
                    End If

                    If dki = 10 Then
                        '等深線値表示
                        brush.Color = Color.LightBlue
                        g.DrawString(D, myfont, brush, xc, yc)
                    End If

                Next

                FileClose(2)
                For dki = 2 To contour_dki(i)
                    ix1 = x_contour(i, dki - 1)
                    iy1 = y_contour(i, dki - 1)
                    ix2 = x_contour(i, dki)
                    iy2 = y_contour(i, dki)
                    g.DrawLine(pen, ix1, iy1, ix2, iy2)
                Next
            Next

        End If

    End Sub

End Class
