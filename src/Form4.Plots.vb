' Loads a chart's grid layout and depth values from text files named after Mapname, and lets the
' user click the picture box to read an interpolated depth at that point. Other handlers draw mesh
' nodes, the elements around one node, elements with their three adjacent elements, and the chart
' lines. The handlers share form-level state. TerrianGenData must run before AnyDepth so that
' Depth, dxGrid, dyGrid, NxGrid and NyGrid are set, and procedure = 15, set by Any_Click, turns on
' the click path. The mesh plots call NodeGenData or TriAngleData before they read the node and
' element arrays.
Imports System
Imports System.Drawing.Drawing2D

Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the .chart header, then the .grid depths. Each line is split on commas and only its
    ''' first field is kept, so the lines must come in exactly this order.
    ''' </summary>
    Private Sub TerrianGenData()
        'LOAD chart information
        fname1 = Mapname & ".chart" 'title of chart information
        FileOpen(1, fname1, OpenMode.Input)
        str = LineInput(1) '左方EW
        substr = Split(str, ",") : x_length = Val(substr(0)) 'EW長度
        str = LineInput(1) '下方SN
        substr = Split(str, ",") : y_length = Val(substr(0)) 'SN長度
        str = LineInput(1) 'EW寬度
        substr = Split(str, ",") : crtx = Val(substr(0))
        str = LineInput(1) 'SN寬度
        substr = Split(str, ",") : crty = Val(substr(0))
        str = LineInput(1) 'NyGrid 南北向格網數
        substr = Split(str, ",") : NyGrid = Val(substr(0))
        str = LineInput(1) 'DepStart 模型層深程度，通常小於 2 公尺
        substr = Split(str, ",") : depStart = Val(substr(0))

        'layoutline
        str = LineInput(1) '總堤頭線數(棧堤、計畫堤防)
        substr = Split(str, ",") : layoutline = Val(substr(0))
        ' The two blocks below exist in the file only when the count is nonzero. They hold
        ' layoutline values for layout_dki and then layoutline values for quaynode_dki, both
        ' stored from index 1.
        If layoutline <> 0 Then
            'DKI Layout
            For i = 1 To layoutline
                str = LineInput(1) '堤防起點與堤防終點
                substr = Split(str, ",") : layout_dki(i) = Val(substr(0))
            Next i

            For i = 1 To layoutline
                str = LineInput(1) '堤防起點與堤防終點
                substr = Split(str, ",") : quaynode_dki(i) = Val(substr(0))
            Next i
        End If

        'contourline
        str = LineInput(1) '總堤頭線數(棧堤、計畫堤防)
        substr = Split(str, ",") : contourline = Val(substr(0))
        ' With a zero count, no contour lines follow and the file ends here.
        If contourline <> 0 Then
            'DKI Layout
            For i = 1 To contourline
                str = LineInput(1) '地形斷面 的 Y 座標位置
                substr = Split(str, ",") : contour_dki(i) = Val(substr(0))
            Next i
        End If
        FileClose(1)

        '求Nx網格數,EW寬度與SN寬度維持相同比例,以NyGrid,決定NxGrid
        dyGrid = crty / (NyGrid - 1) : dxGrid = dyGrid * (x_length / y_length)
        ' Cells keep the chart's x_length:y_length ratio. The integer division rounds both
        ' operands to whole numbers, and dxGrid is then recomputed so that NxGrid - 1 cells
        ' exactly span crtx. Example: crty=400 and NyGrid=9 give dyGrid=50; a ratio of 1.2 gives
        ' dxGrid=60; crtx=500 gives NxGrid=500\60+1=9, then dxGrid=62.5.
        NxGrid = crtx \ dxGrid + 1 : dxGrid = crtx / (NxGrid - 1)

        'LOAD DEPTH VALUE from *.grid
        ReDim Depth(NxGrid, NyGrid) '配合使用,在相關程式都要增加
        fname2 = Mapname & ".grid"
        FileOpen(2, fname2, OpenMode.Input)
        ' The .grid file needs NxGrid*NyGrid lines with jy changing fastest. Only the third field
        ' is read, so line order alone places each depth, and index 0 of Depth stays unused.
        For ix = 1 To NxGrid
            For jy As Integer = 1 To NyGrid
                str = LineInput(2) '格網 IX,JY 座標與水深設定 IX 為X方向格網編號,JY為Y方向格網編號
                substr = Split(str, ",") : Depth(ix, jy) = Val(substr(2))
            Next jy
        Next ix
        FileClose(2)
    End Sub

    'Mesh Point View
    Private Sub Node_plot_Click(sender As Object, e As EventArgs) Handles Node_plot.Click
        NodeGenData()
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        ' Answering No goes on with the empty string, which Val turns into 0, so the nodes are
        ' drawn without numbers.
        If (str = "") Or (Trim(str).Length = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)
        ' Numbered plots use small dots and unnumbered plots use large ones. Any other value keeps
        ' the previous dot size and draws no numbers.
        If plotYN = 1 Then dot = 2
        If plotYN = 0 Then dot = 5

        brush.Color = Color.Blue 'point
        For i = 1 To outerboundN
            ppx = x(i) : ppy = y(i)
            g.FillEllipse(brush, ppx, ppy, dot, dot)
            If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
        Next

        ' Inner boundary i has quaynode_dki(i + 1) points, and each of them is labelled with the
        ' boundary number i.
        If nin <> 0 Then
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    ppx = x_innBound(i, dki) : ppy = y_innBound(i, dki)
                    g.FillEllipse(brush, ppx, ppy, dot, dot)
                    If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                Next dki
            Next i
        End If

        'inner 
        If innerNodeN <> 0 Then
            ' Inner nodes are numbered on from boundtotalN.
            tmp = boundtotalN 'circle
            brush.Color = Color.Brown
            For dki = 1 To innerNodeN
                ppx = x_innNode(dki) : ppy = y_innNode(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
            Next dki
        End If

        If pointN <> 0 Then
            ' Extra points are numbered after the outer boundary, inner boundary and inner nodes.
            tmp = outerboundN + innboundtotalN + innerNodeN
            brush.Color = Color.Green
            For dki = 1 To pointN
                ppx = x_point(dki) : ppy = y_point(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                If plotYN = 1 Then g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
            Next dki
        End If
        tb_command1.Text = "完成節點繪圖"
    End Sub


    Private Sub Any_Click(sender As Object, e As EventArgs) Handles Any.Click
        ' Setting procedure to 15 makes later picture box clicks compute depths.
        procedure = 15 : Any.Enabled = True
        TerrianGenData()
    End Sub
    ''' <summary>
    ''' Clears the picture, redraws the chart lines, then interpolates Depth at pixel (xc, yc) from
    ''' the four corners of its grid cell and shows the value at the click and in the text boxes.
    ''' </summary>
    Private Sub AnyDepth(xc As Integer, yc As Integer)
        g.Clear(PictureBox1.BackColor) : ContourLayoutPlot() : x1 = xc * Xscale : y1 = yc * Yscale
        ' The grid cell of the click, the last one for a click on the far edge. Example:
        ' dxGrid=50, xc=120 gives i=3, xr_a=20, tx=0.4.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1 : j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
        ' tx and ty give the click's fractional position inside the cell, measured from its
        ' lower-index corner.
        xr_a = xc - (i - 1) * dxGrid : yr_a = yc - (j - 1) * dyGrid : tx = xr_a / dxGrid : ty = yr_a / dyGrid
        ' Bilinear: along x on rows j and j + 1, then along y.
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        ' Example: corners 10 and 20 on row j and 15 and 22.5 on row j + 1, with tx=0.4 and
        ' ty=0.5, give r1=14, r2=18 and depth 16. The "0.##" format shows up to two decimals and
        ' shows 16 as "16".
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")
        brush.Color = Color.Red() : myfont = New Font("Century", 10, FontStyle.Italic)
        g.DrawString(depth_xy, myfont, brush, xc, yc)
        g.FillEllipse(brush, xc, yc, dot, dot)
        myfont = New Font("Century", 10, FontStyle.Italic) : brush.Color = Color.Blue
        tb_x.Text = Format(xc, "###0") : tb_y.Text = Format(yc, "###0") : tb_z.Text = Format(depth_xy, "###.##")
    End Sub

    Private Sub xyz()
        fname6 = Mapname & ".xyzNormal"
        FileOpen(6, fname6, OpenMode.Input)
        ' The file must hold at least totalN + 3 lines of x,y,z. These fill x, y and z from index
        ' 1.
        For i = 1 To totalN + 3
            str = LineInput(6)
            substr = Split(str, ",")
            x(i) = Val(substr(0)) : y(i) = Val(substr(1)) : z(i) = Val(substr(2))
        Next i
        FileClose(6)
    End Sub


    'x,y
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        ' A right click arms the next left click.
        If e.Button = MouseButtons.Right Then
            xc = -1 : Exit Sub
        End If

        ' The first left click after a right click only records its position and computes no
        ' depth.
        If xc = -1 Then
            xc = e.X : yc = e.Y : Exit Sub
        End If

        ' Later left clicks compute depth only while procedure is 15.
        If procedure = 15 Then
            xc = e.X : yc = e.Y : AnyDepth(xc, yc)
        End If
    End Sub

    ''' <summary>
    ''' Draws node n with its label, then outlines each of the jnb(n) elements listed for it in nei.
    ''' An element is skipped only when all three of its VV nodes are 0.
    ''' </summary>
    Private Sub NeiborElm_Click(sender As Object, e As EventArgs) Handles NeiborElm.Click
        TriAngleData()
        Dim triAngle(2) As Point

        pen.Width = 1
        str = InputBox("顯示節點 n 周邊元素", "")
        If (str = "") Or (Trim(str).Length = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        Dim n As Integer = Val(str)

        str = InputBox("是否顯示元素編號", "是：1 否：0", 0)
        If (str = "") Or (Trim(str).Length = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)
        '------------------------------------
        For ne = n To n
            brush.Color = Color.Gray

            xx = x(ne) : yy = y(ne)
            g.DrawString(ne, myfont, brush, xx, yy)

            For j = 1 To jnb(ne)
                k = nei(ne, j)
                node1 = VV(k, 1) : node2 = VV(k, 2) : node3 = VV(k, 3)
                If node1 = 0 And node2 = 0 And node3 = 0 Then Continue For

                kx1 = x(node1) : ky1 = y(node1) : triAngle(0) = New Point(kx1, ky1)
                kx2 = x(node2) : ky2 = y(node2) : triAngle(1) = New Point(kx2, ky2)
                kx3 = x(node3) : ky3 = y(node3) : triAngle(2) = New Point(kx3, ky3)

                pen.Color = Color.Black : brush.Color = Color.Brown
                g.DrawPolygon(pen, triAngle)

                ' Labels sit at the triangle's centroid. For example, x values 0, 30 and 60 give
                ' xx=30.
                xx = (x(node1) + x(node2) + x(node3)) / 3 : yy = (y(node1) + y(node2) + y(node3)) / 3

                If plotYN = 1 Then
                    g.DrawString(k, myfont, brush, xx, yy)
                End If
            Next j

        Next ne

    End Sub

    ''' <summary>
    ''' Fills elements 1 to n in light gray and outlines each element's three AD neighbours, in red
    ''' for j=1, green for j=2 and blue for j=3.
    ''' </summary>
    Private Sub ADelm_Click(sender As Object, e As EventArgs) Handles ADelm.Click
        TriAngleData()
        Dim triAngle(2) As Point

        pen.Width = 1
        str = InputBox("顯示 n元素相鄰元素", "")
        If (str = "") Or (Trim(str).Length = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        Dim n As Integer = Val(str)

        str = InputBox("是否顯示元素編號", "是：1 否：0", 0)
        If (str = "") Or (Trim(str).Length = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        plotYN = Val(str)
        '------------------------------------
        For ne = 1 To n
            brush.Color = Color.Black : node1 = VV(ne, 1) : node2 = VV(ne, 2) : node3 = VV(ne, 3)
            If node1 = 0 And node2 = 0 And node3 = 0 Then Continue For
            kx1 = x(node1) : ky1 = y(node1) : triAngle(0) = New Point(kx1, ky1)
            kx2 = x(node2) : ky2 = y(node2) : triAngle(1) = New Point(kx2, ky2)
            kx3 = x(node3) : ky3 = y(node3) : triAngle(2) = New Point(kx3, ky3)
            pen.Color = Color.Black : brush.Color = Color.LightGray
            g.FillPolygon(brush, triAngle)
            xx = (x(node1) + x(node2) + x(node3)) / 3 : yy = (y(node1) + y(node2) + y(node3)) / 3
            brush.Color = Color.Black
            If plotYN = 1 Then
                g.DrawString(ne, myfont, brush, xx, yy)
            End If


            For j = 1 To 3
                k = AD(ne, j) : node1 = VV(k, 1) : node2 = VV(k, 2) : node3 = VV(k, 3)
                ' Here a neighbour is skipped when any of its nodes is 0, while the element itself
                ' is skipped only when all three are 0.
                If node1 = 0 Or node2 = 0 Or node3 = 0 Then Continue For

                kx1 = x(node1) : ky1 = y(node1) : triAngle(0) = New Point(kx1, ky1)
                kx2 = x(node2) : ky2 = y(node2) : triAngle(1) = New Point(kx2, ky2)
                kx3 = x(node3) : ky3 = y(node3) : triAngle(2) = New Point(kx3, ky3)

                pen.Color = Color.Black
                If j = 1 Then pen.Color = Color.Red()
                If j = 2 Then pen.Color = Color.Green()
                If j = 3 Then pen.Color = Color.Blue()
                g.DrawPolygon(pen, triAngle)

                ' Neighbour numbers are drawn in gray at the centroid, so they are told apart from
                ' the black number of the filled element.
                xx = (x(node1) + x(node2) + x(node3)) / 3 : yy = (y(node1) + y(node2) + y(node3)) / 3 : brush.Color = Color.Gray
                If plotYN = 1 Then
                    g.DrawString(k, myfont, brush, xx, yy)
                End If
            Next j
        Next ne

    End Sub

    ' 地形繪圖: the chart's harbour and contour lines on the picture box.
    Private Sub Plot_Click(sender As Object, e As EventArgs) Handles Plot.Click
        g.Clear(PictureBox1.BackColor)
        ContourLayoutPlot()
    End Sub

    Private Sub ContourLayoutPlot()
        ' Uses the layout and contour arrays that TerrianGenData last loaded.
        PlotChartLines(g, Mapname, layoutline, layout_dki, contourline, contour_dki)
    End Sub
End Class
