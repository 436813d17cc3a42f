' Lets the user add extra interior points by clicking, redrawing every existing node each time,
' and writes all node data for the current boundary to comma-separated text files. InnerPoint
' appends one point. It numbers the point after the outer boundary, inner boundary and interior
' nodes, and stores it both in the shared x/y/z arrays and in x_point/y_point/z_point.
' NodeSave_Click reads those shared counts and arrays and writes a combined node file, then
' separate coordinate and number files. Their extensions are chosen by Boundary values 1 to 5.
' Each point must be added through InnerPoint before saving, so that pointN and pointNo match the
' arrays.
Partial Public Class Form3
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The clicked point is numbered after all earlier nodes. For example, with outerboundN=10,
    ''' innboundtotalN=6 and innerNodeN=4, tmp is 20. A third point makes pointN 3, is stored at
    ''' x(23), and gets pointNo(3)=23.
    ''' </summary>
    Private Sub InnerPoint(xc As Integer, yc As Integer)
        'Inputs: global variable x_(),y_() & pointN
        'Output: global variable x_point(),y_point() & pointN
        tb_command1.Text = "內部加強節點"
        myfont = New Font("Century", 6, FontStyle.Italic)
        tmp = outerboundN + innboundtotalN + innerNodeN
        ' pointN is raised before anything is stored, so the point arrays are 1-based and the new
        ' point's slot is pointN itself.
        pointN += 1
        ' Boundary 1 gives depth 0 and Boundary 2 takes depth_xy from AnyDepth_1. For any other
        ' Boundary, depth_xy keeps whatever value it already held.
        If Boundary = 1 Then depth_xy = 0
        If Boundary = 2 Then Call AnyDepth_1(xc, yc) 'Output: depth_xy

        brush.Color = Color.Blue
        For i = 1 To outerboundN
            ppx = x(i)
            ppy = y(i)
            g.FillEllipse(brush, ppx, ppy, dot, dot)
            ' plotYN is set to 0 just before it is tested, so the label on the next line is not
            ' drawn.
            plotYN = 0
            If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
        Next

        brush.Color = Color.Green
        If nin <> 0 Then
            For i = 1 To nin
                ' The node count of inner boundary i sits in quaynode_dki(i + 1), because element
                ' 1 holds the value saved under the harborN3 label.
                For dki = 1 To quaynode_dki(i + 1)
                    ppx = x_innBound(i, dki)
                    ppy = y_innBound(i, dki)
                    g.FillEllipse(brush, ppx, ppy, dot, dot)
                    If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
                Next
            Next
        End If

        For i = 1 To innerNodeN
            ppx = x_innNode(i)
            ppy = y_innNode(i)
            g.FillEllipse(brush, ppx, ppy, dot, dot)
            If plotYN = 1 Then g.DrawString(i, myfont, brush, ppx, ppy)
        Next

        myfont = New Font("Century", 6, FontStyle.Italic)
        brush.Color = Color.Red
        ' Only the earlier points 1 to pointN-1 are redrawn here; the new point is drawn in red
        ' below.
        If pointN > 1 Then
            For i = 1 To pointN - 1
                ppx = x_point(i)
                ppy = y_point(i)
                g.FillEllipse(brush, ppx, ppy, dot, dot)
                plotYN = 0
                If plotYN = 1 Then g.DrawString(tmp + i, myfont, brush, ppx, ppy)
            Next
        End If

        brush.Color = Color.Red
        ' In the combined x/y/z arrays the point goes at index tmp+pointN, after every boundary
        ' and interior node.
        x(pointN + tmp) = xc
        y(pointN + tmp) = yc
        z(pointN + tmp) = depth_xy
        x_point(pointN) = xc
        y_point(pointN) = yc
        z_point(pointN) = depth_xy
        pointNo(pointN) = tmp + pointN
        ppx = xc
        ppy = yc
        g.FillEllipse(brush, ppx, ppy, dot, dot)
        If plotYN = 1 Then g.DrawString(innerNodeN + pointN, myfont, brush, ppx, ppy)
        tb_x.Text = xc  'screen coordinates
        tb_y.Text = yc  'screen coordinates
        tb_z.Text = depth_xy
        tb_node.Text = tmp + pointN
        tb_point.Text = pointN
    End Sub


    ''' <summary>
    ''' procedure is set to 6, and totalN is recomputed as the count of all four node groups before
    ''' writing.
    ''' </summary>
    Private Sub NodeSave_Click(sender As Object, e As EventArgs) Handles NodeSave.Click
        procedure = 6
        totalN = outerboundN + innboundtotalN + innerNodeN + pointN

        tb_command1.Text = "內外邊界全部及內部節點存檔"
        'node file

        If Boundary = 1 Then fname2 = Mapname & ".totalNode_surface"
        If Boundary = 2 Then fname2 = Mapname & ".totalNode_bed"
        If Boundary = 3 Then fname2 = Mapname & ".totalNode_board"
        If Boundary = 4 Then fname2 = Mapname & ".totalNode_right"
        If Boundary = 5 Then fname2 = Mapname & ".totalNode_left"

        ' OpenMode.Output replaces any existing file of that name. The header lines that follow
        ' each hold a value and its label, separated by a comma.
        FileOpen(2, fname2, OpenMode.Output)
        PrintLine(2, nin & ",NIN") ' nin-1 for stl file
        PrintLine(2, outerboundN & ",outerboundN")
        PrintLine(2, innboundtotalN & ",innboundtotalN")
        PrintLine(2, innerNodeN & ",innerNodeN")
        PrintLine(2, pointN & ",pointN")
        PrintLine(2, layoutline & ",layoutline")
        PrintLine(2, pseudoN1 & ",pseudoN1")
        PrintLine(2, pseudoN2 & ",pseudoN2")
        ' quaynode_dki(1) is written under the harborN3 label and then copied into harborN3.
        PrintLine(2, quaynode_dki(1) & ",harborN3 , quaynode_dki(1)")
        PrintLine(2, pseudoN4 & ",pseudoN4") ' (bad - harbor)/2
        PrintLine(2, Ny & ",Ny") ' Ny
        harborN3 = quaynode_dki(1)

        ' These number lists loop on layoutline, while the coordinate lists below loop on nin. The
        ' two sections therefore list the same inner boundaries only when layoutline equals nin +
        ' 1.
        If layoutline > 1 Then
            For i = 2 To layoutline
                PrintLine(2, quaynode_dki(i) & ",quaynode_dki(" & i & ")")
            Next
        End If

        For i = 1 To outerboundN
            PrintLine(2, outerboundNo(i) & ",outerboundNo(" & i & ")")
        Next

        If layoutline > 1 Then
            For i = 2 To layoutline
                For dki = 1 To quaynode_dki(i)
                    ' innerboundNo(i - 1, dki) pairs boundary i-1 with the count in
                    ' quaynode_dki(i), which is the same offset used when drawing.
                    PrintLine(2, innerboundNo(i - 1, dki) & ",innerboundNo(" & i - 1 & "," & dki & ")")
                Next
            Next
        End If

        If innerNodeN <> 0 Then
            For i = 1 To innerNodeN
                PrintLine(2, innerNodeNo(i) & ",innerNodeNo(" & i & ")")
            Next
        End If

        If pointN <> 0 Then
            For i = 1 To pointN
                PrintLine(2, pointNo(i) & ",pointNo(" & i & ")")
            Next
        End If

        For i = 1 To outerboundN
            ' "0.##" keeps at most two decimals and a leading zero. For example, 3.456 becomes
            ' 3.46 and 5 becomes 5.
            ppz = Format(z(i), "0.##")
            PrintLine(2, x(i) & "," & y(i) & "," & ppz & "," & i & ",outerbound")
        Next

        If nin <> 0 Then
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    ppx = x_innBound(i, dki)
                    ppy = y_innBound(i, dki)
                    ppz = Format(z_innBound(i, dki), "0.##")
                    PrintLine(2, ppx & "," & ppy & "," & ppz & "," & i & "," & dki & ",innBound")
                Next
            Next
        End If

        If innerNodeN <> 0 Then
            For i = 1 To innerNodeN
                ' "###.##" has no zero placeholder before the point, so a depth below 1 loses its
                ' leading zero. For example, 0.5 is written as .5.
                PrintLine(2, x_innNode(i) & "," & y_innNode(i) & "," & Format(z_innNode(i), "###.##") & "," & i & ",innerNode")
            Next
        End If

        If pointN <> 0 Then
            For i = 1 To pointN
                PrintLine(2, x_point(i) & "," & y_point(i) & "," & Format(z_point(i), "###.##") & "," & i & ",pointN")
            Next
        End If

        FileClose(2)

        ' The outer boundary is also written on its own, with unformatted z, as x, y, z and index.
        ' The file name extension is picked by Boundary.
        If Boundary = 1 Then fname2 = Mapname & ".outerBound_surface"
        If Boundary = 2 Then fname2 = Mapname & ".outerBound_bed"
        If Boundary = 3 Then fname2 = Mapname & ".outerBound_board"
        If Boundary = 4 Then fname2 = Mapname & ".outerBound_right"
        If Boundary = 5 Then fname2 = Mapname & ".outerBound_left"
        FileOpen(2, fname2, OpenMode.Output)
        For i = 1 To outerboundN
            ppz = z(i)
            PrintLine(2, x(i) & "," & y(i) & "," & ppz & "," & i)
        Next
        FileClose(2)

        ' The companion file holds each outer boundary node's global number paired with its
        ' position in the list.
        If Boundary = 1 Then fname2 = Mapname & ".outerBound_No_surface"
        If Boundary = 2 Then fname2 = Mapname & ".outerBound_No_bed"
        If Boundary = 3 Then fname2 = Mapname & ".outerBound_No_board"
        If Boundary = 4 Then fname2 = Mapname & ".outerBound_No_right"
        If Boundary = 5 Then fname2 = Mapname & ".outerBound_No_left"
        FileOpen(2, fname2, OpenMode.Output)
        For i = 1 To outerboundN
            PrintLine(2, outerboundNo(i) & "," & i)
        Next
        FileClose(2)

        ' Each inner boundary gets its own coordinate file and number file, named with its index,
        ' e.g. Mapname_2.innerBound_bed. Only the surface and the bed have them.
        If nin <> 0 And Boundary <= 2 Then
            For i = 1 To nin
                ' The index is held as text so it can become part of the file name.
                str = i

                If Boundary = 1 Then fname2 = Mapname & "_" & str & ".innerBound_surface"
                If Boundary = 2 Then fname2 = Mapname & "_" & str & ".innerBound_bed"
                FileOpen(2, fname2, OpenMode.Output)
                For dki = 1 To quaynode_dki(i + 1)
                    ppx = x_innBound(i, dki)
                    ppy = y_innBound(i, dki)
                    ppz = z_innBound(i, dki)
                    PrintLine(2, ppx & "," & ppy & "," & ppz & "," & i & "," & dki)
                Next
                FileClose(2)

                If Boundary = 1 Then fname3 = Mapname & "_" & str & ".innerBound_No_surface"
                If Boundary = 2 Then fname3 = Mapname & "_" & str & ".innerBound_No_bed"
                ' File number 3 is used for the number file; number 2 was closed just before.
                FileOpen(3, fname3, OpenMode.Output)
                For dki = 1 To quaynode_dki(i + 1)
                    PrintLine(3, innerboundNo(i, dki) & "," & i & "," & dki)
                Next
                FileClose(3)
            Next
        End If

        ' Interior node files are written only when interior nodes exist. Each has a coordinate
        ' file and a number file, like the outer boundary.
        If innerNodeN <> 0 Then
            If Boundary = 1 Then fname2 = Mapname & ".innerNode_surface"
            If Boundary = 2 Then fname2 = Mapname & ".innerNode_bed"
            If Boundary = 3 Then fname2 = Mapname & ".innerNode_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerNode_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerNode_left"
            FileOpen(2, fname2, OpenMode.Output)
            For i = 1 To innerNodeN
                ppz = z_innNode(i)
                PrintLine(2, x_innNode(i) & "," & y_innNode(i) & "," & ppz & "," & i)
            Next
            FileClose(2)

            If Boundary = 1 Then fname3 = Mapname & ".innerNode_No_surface"
            If Boundary = 2 Then fname3 = Mapname & ".innerNode_No_bed"
            If Boundary = 3 Then fname3 = Mapname & ".innerNode_No_board"
            If Boundary = 4 Then fname3 = Mapname & ".innerNode_No_right"
            If Boundary = 5 Then fname3 = Mapname & ".innerNode_No_left"
            FileOpen(2, fname3, OpenMode.Output)
            For i = 1 To innerNodeN
                PrintLine(2, innerNodeNo(i) & "," & i)
            Next
            FileClose(2)

        End If

        If pointN <> 0 Then
            If Boundary = 1 Then fname2 = Mapname & ".innerPoint_surface"
            If Boundary = 2 Then fname2 = Mapname & ".innerPoint_bed"
            If Boundary = 3 Then fname2 = Mapname & ".innerPoint_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerPoint_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerPoint_left"
            FileOpen(2, fname2, OpenMode.Output)
            ' Unlike the other per-group files, both point files start with a pointN count line
            ' before their data rows.
            PrintLine(2, pointN & ",pointN")
            For i = 1 To pointN
                PrintLine(2, x_point(i) & "," & y_point(i) & "," & z_point(i) & "," & i)
            Next
            FileClose(2)

            If Boundary = 1 Then fname3 = Mapname & ".innerPoint_No_surface"
            If Boundary = 2 Then fname3 = Mapname & ".innerPoint_No_bed"
            If Boundary = 3 Then fname3 = Mapname & ".innerPoint_No_board"
            If Boundary = 4 Then fname3 = Mapname & ".innerPoint_No_right"
            If Boundary = 5 Then fname3 = Mapname & ".innerPoint_No_left"
            FileOpen(3, fname3, OpenMode.Output)
            PrintLine(3, pointN & ",pointN")
            ' Each row pairs the point's global node number, set in InnerPoint as tmp + pointN,
            ' with its point index.
            For i = 1 To pointN
                PrintLine(3, pointNo(i) & "," & i)
            Next
            FileClose(3)
        End If
    End Sub


End Class
