' Reads the node data for one boundary of a map from a set of comma-separated text files, draws
' those nodes on the shared Graphics surface `g`, and interpolates water depth at a picked point
' from a depth grid. `NodeGenData` fills form-level counts, node-number arrays and coordinate
' arrays. `Node_plot_Click` calls it first and then draws from those arrays, so each plot uses
' what is on disk at click time. `Boundary` (1 to 5) picks the file suffix and `Mapname` the
' prefix. The depth routines read `Depth`, `dxGrid`, `dyGrid`, `NxGrid` and `NyGrid`, which must
' be filled before they run, and write their results to text boxes.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every value read here lands in shared form fields, and the reads must follow the file layout
    ''' line by line. File number 2 (and 3) is reused, so each file is closed before the next open.
    ''' A file that is too short makes LineInput fail at end of file. A coordinate line with fewer
    ''' than two commas fails on `substr(1)` or `substr(2)`. Val turns non-numeric text into 0.
    ''' </summary>
    Private Sub NodeGenData()
        ' A `Boundary` outside 1 to 5 sets no name, so `fname2` keeps whatever it held before.
        If Boundary = 1 Then fname2 = Mapname + ".totalNode_surface"
        If Boundary = 2 Then fname2 = Mapname + ".totalNode_bed"
        If Boundary = 3 Then fname2 = Mapname + ".totalNode_board"
        If Boundary = 4 Then fname2 = Mapname + ".totalNode_right"
        If Boundary = 5 Then fname2 = Mapname + ".totalNode_left"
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
        harborN3 = quaynode_dki(1)
        ' Example: with `crty` 100 and `Ny` 11, `dy` is 10. With `x_length`/`y_length` 2, `dx` is
        ' 20. With `crtx` 150, `150 \ 20` is 7, so `Nx` is 8, and `dx` becomes 150/7, about 21.43,
        ' so that `Nx - 1` steps span `crtx` exactly. `Ny` of 1 divides by zero.
        dy = crty / (Ny - 1)
        dx = dy * (x_length / y_length)
        Nx = crtx \ dx + 1
        dx = crtx / (Nx - 1)

        If layoutline > 1 Then
            For i = 2 To layoutline
                str = LineInput(2)
                substr = Split(str, ",")
                quaynode_dki(i) = Val(substr(0))
            Next i
        End If

        boundtotalN = outerboundN + innboundtotalN
        innertotalN = innerNodeN + pointN
        totalN = boundtotalN + innertotalN
        '~~~終讀取接節點編號
        '外廓
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next i

        '內防波堤
        If layoutline > 1 Then
            ' The numbers of layout line i are stored under row i - 1, so breakwater 1 uses the
            ' count `quaynode_dki(2)`.
            For i = 2 To layoutline
                For dki = 1 To quaynode_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    innerboundNo(i - 1, dki) = Val(substr(0))
                Next dki
            Next i

        End If
        '內排水
        If innerNodeN <> 0 Then

            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next i
        End If
        '內控制點
        If pointN <> 0 Then
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next i
        End If
        '~~~讀取座標
        '外廓
        For i = 1 To outerboundN
            ' Coordinates go into one flat `x`/`y`/`z` array whose index is the global node
            ' number: outer nodes first, then breakwaters, inner nodes, and control points.
            str = LineInput(2)
            substr = Split(str, ",")
            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
        Next i
        '內防波堤
        If nin <> 0 Then
            ' Breakwaters are packed one after another, with `ii` as the running offset. Example:
            ' with `outerboundN` 40 and breakwater counts 5 and 3, breakwater 1 fills 41 to 45 and
            ' breakwater 2 fills 46 to 48.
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
        '內排水
        If innerNodeN <> 0 Then
            ' The inner nodes start after `outerboundN + innboundtotalN`. This lines up with the
            ' packed breakwaters only when the breakwater counts sum to `innboundtotalN`.
            tmp = outerboundN + innboundtotalN
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x(i + tmp) = Val(substr(0))
                y(i + tmp) = Val(substr(1))
                z(i + tmp) = Val(substr(2))
            Next i
        End If
        '內控制點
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
        ' A second pass reads separate per-kind files into per-kind arrays, which the plot uses.
        ' The outer numbers read later replace the ones taken from the total file.
        If Boundary = 1 Then fname2 = Mapname + ".outerBound_surface"
        If Boundary = 2 Then fname2 = Mapname + ".outerBound_bed"
        If Boundary = 3 Then fname2 = Mapname + ".outerBound_board"
        If Boundary = 4 Then fname2 = Mapname + ".outerBound_right"
        If Boundary = 5 Then fname2 = Mapname + ".outerBound_left"
        FileOpen(2, fname2, OpenMode.Input)
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x_outBound(i) = Val(substr(0))
            y_outBound(i) = Val(substr(1))
            z_outBound(i) = Val(substr(2))
        Next i
        FileClose(2)
        If Boundary = 1 Then fname2 = Mapname + ".outerBound_No_surface"
        If Boundary = 2 Then fname2 = Mapname + ".outerBound_No_bed"
        If Boundary = 3 Then fname2 = Mapname + ".outerBound_No_board"
        If Boundary = 4 Then fname2 = Mapname + ".outerBound_No_right"
        If Boundary = 5 Then fname2 = Mapname + ".outerBound_No_left"
        FileOpen(2, fname2, OpenMode.Input)
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next i
        FileClose(2)
        '內防波堤
        If nin <> 0 Then
            ' Each breakwater has its own file named with its index. A name is set only for
            ' `Boundary` 1 or 2.
            For i = 1 To nin
                ' Assigning the integer to `str` turns it into text for the file name. For
                ' example, `Mapname` "map" and i 2 with `Boundary` 2 give "map_2.innerBound_bed".
                str = i
                If Boundary = 1 Then fname2 = Mapname + "_" + str + ".innerBound_surface"
                If Boundary = 2 Then fname2 = Mapname + "_" + str + ".innerBound_bed"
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
            For i = 1 To nin
                str = i
                If Boundary = 1 Then fname3 = Mapname + "_" + str + ".innerBound_No_surface"
                If Boundary = 2 Then fname3 = Mapname + "_" + str + ".innerBound_No_bed"
                FileOpen(3, fname3, OpenMode.Input)
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(3)
                    substr = Split(str, ",")
                    innerboundNo(i, dki) = Val(substr(0))
                Next dki
                FileClose(3)
            Next i
        End If
        '內部節點
        If innerNodeN <> 0 Then
            If Boundary = 1 Then fname2 = Mapname + ".innerNode_surface"
            If Boundary = 2 Then fname2 = Mapname + ".innerNode_bed"
            If Boundary = 3 Then fname2 = Mapname + ".innerNode_board"
            If Boundary = 4 Then fname2 = Mapname + ".innerNode_right"
            If Boundary = 5 Then fname2 = Mapname + ".innerNode_left"
            FileOpen(2, fname2, OpenMode.Input)
            For j = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x_innNode(j) = Val(substr(0))
                y_innNode(j) = Val(substr(1))
                z_innNode(j) = Val(substr(2))
            Next j
            FileClose(2)
            If Boundary = 1 Then fname2 = Mapname + ".innerNode_No_surface"
            If Boundary = 2 Then fname2 = Mapname + ".innerNode_No_bed"
            If Boundary = 3 Then fname2 = Mapname + ".innerNode_No_board"
            If Boundary = 4 Then fname2 = Mapname + ".innerNode_No_right"
            If Boundary = 5 Then fname2 = Mapname + ".innerNode_No_left"
            FileOpen(2, fname2, OpenMode.Input)
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next i
            FileClose(2)
        End If

        '控制點
        If pointN <> 0 Then
            If Boundary = 1 Then fname2 = Mapname + ".innerPoint_surface"
            If Boundary = 2 Then fname2 = Mapname + ".innerPoint_bed"
            If Boundary = 3 Then fname2 = Mapname + ".innerPoint_board"
            If Boundary = 4 Then fname2 = Mapname + ".innerPoint_right"
            If Boundary = 5 Then fname2 = Mapname + ".innerPoint_left"
            FileOpen(2, fname2, OpenMode.Input)
            ' The point files start with their own count, which overwrites `pointN`. That new
            ' value bounds these loops and the plotting in `Node_plot_Click`.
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
            If Boundary = 1 Then fname3 = Mapname + ".innerPoint_No_surface"
            If Boundary = 2 Then fname3 = Mapname + ".innerPoint_No_bed"
            If Boundary = 3 Then fname3 = Mapname + ".innerPoint_No_board"
            If Boundary = 4 Then fname3 = Mapname + ".innerPoint_No_right"
            If Boundary = 5 Then fname3 = Mapname + ".innerPoint_No_left"
            FileOpen(3, fname3, OpenMode.Input)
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

    ''' <summary>
    ''' Reloads the node files and then draws every node kind in its own colour. The labels are
    ''' global node numbers, except on breakwater nodes.
    ''' </summary>
    Private Sub Node_plot_Click(sender As Object, e As EventArgs) Handles Node_plot.Click
        '~~~節點資料讀取
        Call NodeGenData()
        '~~節點繪製
        boundtotalN = outerboundN + innboundtotalN
        ' The counts are shown as read from the files, with the point count taken from the point
        ' file.
        tb_outboundN.Text = outerboundN
        tb_innboundtotalN.Text = innboundtotalN
        tb_point.Text = pointN
        tb_innerNodeN.Text = innerNodeN
        ' An empty answer asks whether to quit. Answering No carries on with `Val("")`, which is
        ' 0, so the nodes are drawn unlabelled with 5-pixel dots.
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            Dim userResponse As MsgBoxResult = MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問")
            If userResponse = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If

        plotYN = Val(str)
        ' Any answer other than 0 or 1 leaves `dot` at its previous value and draws no labels.
        If plotYN = 1 Then dot = 2
        If plotYN = 0 Then dot = 5

        brush.Color = Color.Blue
        '外廓
        For i = 1 To outerboundN
            ppx = x(i)
            ppy = y(i)
            ' The file coordinates are used directly as pixel positions, and each point is the
            ' top-left corner of its dot.
            g.FillEllipse(brush, ppx, ppy, dot, dot)  '標示節點位置
            If plotYN = 1 Then
                g.DrawString(i, myfont, brush, ppx, ppy)
            End If
        Next i

        '內防波堤
        If nin <> 0 Then
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    ppx = x_innBound(i, dki)
                    ppy = y_innBound(i, dki)
                    g.FillEllipse(brush, ppx, ppy, dot, dot)  '標示節點位置
                    If plotYN = 1 Then
                        ' Breakwater nodes are labelled with the breakwater index i, so every node
                        ' on the same breakwater shows the same label.
                        g.DrawString(i, myfont, brush, ppx, ppy)
                    End If
                Next dki
            Next i
        End If

        '內部節點
        If innerNodeN <> 0 Then
            ' Inner-node labels add `boundtotalN`, matching the numbering used in the coordinate
            ' arrays. For example, with 40 outer and 8 breakwater nodes, inner node 1 shows 49.
            tmp = boundtotalN
            brush.Color = Color.Black
            For dki = 1 To innerNodeN
                ppx = x_innNode(dki)
                ppy = y_innNode(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)  '標示節點位置
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If

        '控制點
        If pointN <> 0 Then
            ' The control points follow the inner nodes in the numbering, so their labels start at
            ' `outerboundN + innboundtotalN + innerNodeN + 1`.
            tmp = outerboundN + innboundtotalN + innerNodeN
            brush.Color = Color.Brown
            For dki = 1 To pointN
                ppx = x_point(dki)
                ppy = y_point(dki)
                g.FillEllipse(brush, ppx, ppy, dot, dot)  '標示節點位置
                If plotYN = 1 Then
                    g.DrawString(dki + tmp, myfont, brush, ppx, ppy)
                End If
            Next dki
        End If
    End Sub

    Private Sub Any_Click(sender As Object, e As EventArgs) Handles Any.Click
        ' Stores mode 15 in the shared `procedure` field and shows the mode name in `tb_command1`.
        procedure = 15
        Any.Enabled = True
        tb_command1.Text = "任意水深"
    End Sub

    ''' <summary>
    ''' Reports the grid-interpolated depth at (`xc`, `yc`) in the three text boxes without drawing
    ''' anything. `xc` and `yc` must be in the same units as `dxGrid` and `dyGrid`.
    ''' </summary>
    Private Sub AnyDepth_2(xc As Integer, yc As Integer)
        ' 1-based grid cell of the point. Example: dxGrid 10, xc 37 gives i 4, xr_a 7 and tx 0.7.
        ' dxGrid and dyGrid must not be zero. A point on the far edge takes the last cell.
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        ' Example of the clamp: with `NyGrid` 5, `dyGrid` 10 and `yc` 40, `Int` gives 4, which is
        ' clamped to 3, so j is 4 and `ty` is 1.0. The depth then comes wholly from row j + 1.
        ' Negative coordinates give a cell index below 1.
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid
        ' Bilinear: along x on rows j and j + 1, then along y.
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        ' Passing through the "0.##" string rounds the depth to two decimals; a depth of 0 gives
        ' "0", which reads back as a number.
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")
        tb_x.Text = Format(xc, "###0")
        tb_y.Text = Format(yc, "###0")
        tb_z.Text = Format(depth_xy, "###.##")

    End Sub

    ''' <summary>
    ''' Uses the same cell selection and bilinear interpolation as `AnyDepth_2`, and also marks the
    ''' picked point on `g`.
    ''' </summary>
    Private Sub AnyDepth_1(xc As Integer, yc As Integer)
        i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
        j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
        xr_a = xc - (i - 1) * dxGrid
        yr_a = yc - (j - 1) * dyGrid
        tx = xr_a / dxGrid
        ty = yr_a / dyGrid
        r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
        r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
        depth_xy = Format(r1 + ty * (r2 - r1), "0.##")
        brush.Color = Color.Red
        myfont = New Font("Century", 10, FontStyle.Italic)
        ' `dot` and `myfont` are shared fields, so the 3-pixel dot size and the italic font stay
        ' set for later drawing until something resets them.
        dot = 3
        ' The red dot's top-left corner sits on the picked point, so the dot extends 3 pixels
        ' right and down from it.
        g.FillEllipse(brush, xc, yc, dot, dot)
        myfont = New Font("Century", 10, FontStyle.Italic)
        tb_x.Text = Format(xc, "###0")
        tb_y.Text = Format(yc, "###0")
        tb_z.Text = Format(depth_xy, "###.##")
    End Sub
End Class
