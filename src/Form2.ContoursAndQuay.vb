' Lets the user start, extend or rebuild a depth contour, and builds quay boundary nodes and quay
' depths from a harbor layout line, drawing on the surface g as it goes. Each action first runs
' TerrianGenData and redraws the light gray grid, then asks for its inputs in InputBox loops where
' a blank answer offers to quit and otherwise asks again. The three contour actions only name and
' open output file 2 and reset dki, leaving the points to mouse entry after the right-click
' prompt. QuayNode and QuayDepth read the chosen _n.layout file, add evenly spaced nodes on each
' segment, write the result and finish with DataSave, which rewrites the .chart summary of counts.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    Private Sub Contour_new_Click(sender As Object, e As EventArgs) Handles Contour_new.Click
        ' proce_num marks which contour action is under way: 4 here, 5 for append and 6 for
        ' rebuild, while procedure is set to 1 by all three.
        proce_num = 4
        procedure = 1
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1
        ' Spaces NxGrid vertical lines evenly so the first sits at 0 and the last at crtx; with
        ' NxGrid 11 and crtx 500 they fall every 50 pixels. The horizontal loop does the same with
        ' NyGrid and crty.
        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix
        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy
        ' The count is raised before the depth is asked for, so quitting at that prompt keeps the
        ' higher count with no file opened. The count also names the file: contourline 3 gives
        ' Mapname_3.contour.
        contourline += 1
        tb_contourline.Text = contourline
retry1:
        ' The depth text stays in the shared D; only a blank or all-space answer is refused, and
        ' any other text is accepted as typed.
        D = InputBox("輸入等深線值水深：", "等深線值輸入", "")
        If D = "" Or Len(Trim(D)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry1
        End If
        str = contourline
        fname8 = Mapname + "_" + str + ".contour"
        ' File number 2 is opened for output, which empties any existing file with that name. It
        ' stays open for the clicks; a line still being drawn is closed first, as 單項確定 does.
        FileClose(2)
        FileOpen(2, fname8, OpenMode.Output)
        ' While the line is entered, only a new contour or an end can be started; the harbor and
        ' general buttons are switched off.
        Harbornew.Enabled = False
        Any.Enabled = False
        Contour_new.Enabled = True
        Endd.Enabled = True
        All_end.Enabled = False
        ' dki counts the points of the line being entered, so it starts from zero for each new
        ' file.
        dki = 0
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")
    End Sub

    Private Sub Contour_append_Click(sender As Object, e As EventArgs) Handles Contour_append.Click
        proce_num = 5
        procedure = 1
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1
        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix
        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy
        str = "選定:欲追加等深線"
        MessageBox.Show(str)
retry1:
        ' The user supplies the number, the last existing file number plus one; with _7.contour as
        ' the last file, entering 8 opens Mapname_8.contour.
        str = InputBox("從資料夾或海圖覓得最終等深線檔contour編號(最終編號 + 1)：", "輸入追加等深線檔編號", "")
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry1
        End If
        ' Val reads only a leading number, so text that starts without digits gives 0 and would
        ' name _0.contour, the file QuayDepth writes.
        contourline_append = Val(str)
        ' contourline is raised on its own and the file name comes from contourline_append, so the
        ' two numbers can differ.
        contourline += 1
        tb_contourline.Text = contourline
retry2:
        D = InputBox("輸入等深線值水深：", "等深線值輸入", "")
        If D = "" Or Len(Trim(D)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry2
        End If
        str = contourline_append
        fname6 = Mapname + "_" + str + ".contour"
        ' As in Contour_new, the chosen file is emptied on opening, so an append here starts a
        ' fresh file under the new number.
        FileClose(2)
        FileOpen(2, fname6, OpenMode.Output)
        dki = 0
        ' Hidden after one use; nothing in this file shows it again.
        Contour_append.Visible = False
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")
    End Sub

    Private Sub Contour_repair_Click(sender As Object, e As EventArgs) Handles Contour_repair.Click
        proce_num = 6
        procedure = 1
        TerrianGenData()
        ' Rebuilding leaves contourline unchanged and only shows the current count.
        tb_contourline.Text = contourline
        pen.Color = Color.LightGray
        pen.Width = 1
        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix
        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy
        str = "選定:重新建立第n條等深線"
        MessageBox.Show(str)
retry1:
        str = InputBox("從資料夾或海圖覓得欲重新建立等深線檔contour編號：", "輸入欲修正等深線檔編號", "")
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry1
        End If
        ' The number should be an existing contour; reopening it for output discards its old
        ' points, so the whole line must be entered again.
        contourline_renew = Val(str)
retry2:
        D = InputBox("輸入等深線值水深：", "等深線值輸入", "")
        If D = "" Or Len(Trim(D)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry2
        End If
        str = contourline_renew
        fname6 = Mapname + "_" + str + ".contour"
        FileClose(2)
        FileOpen(2, fname6, OpenMode.Output)
        dki = 0
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")
    End Sub

    Private Sub quayNode_Click(sender As Object, e As EventArgs) Handles tb_quayNode.Click
        QuayNode()
    End Sub

    ''' <summary>
    ''' Densifies one layout line into quay boundary nodes, asking per segment how many to insert,
    ''' then saves them to _n.quaynode.
    ''' </summary>
    Private Sub QuayNode()
        MessageBox.Show("開始執行自動建置港形邊界節點")
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1
        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix
        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy
retry1:
        ' Offers 1, the original harbor layout, as the default answer.
        str = InputBox("輸入港形線檔編號(原港形=1)", "選定港形線設定碼頭邊界點：", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry1
        End If
        Dim x2_q As Double
        Dim y2_q As Double
        Dim z2_q As Double
        Dim xstep As Double
        Dim ystep As Double
        Dim zstep As Double

        Dim m As Integer
        Dim x, y As Integer
        Dim x_2, y_2 As Integer
        Dim z, z_2 As Double

        Dim lay As Integer
        ' lay indexes the layout arrays, and layout_dki(lay) must already hold the number of lines
        ' in that file, since exactly that many are read.
        lay = Val(str)
        fname5 = Mapname + "_" + str + ".layout"
        FileOpen(5, fname5, OpenMode.Input)
        For i = 1 To layout_dki(lay)
            str = LineInput(5)
            ' Each line is split on commas; the first three fields are x, y and depth, and any
            ' further fields are ignored.
            substr = Split(str, ",")
            x_layout(lay, i) = Val(substr(0))
            y_layout(lay, i) = Val(substr(1))
            z_layout(lay, i) = Val(substr(2))
        Next i
        FileClose(5)
        pen.Color = Color.Red
        brush.Color = Color.Black
        pen.Width = 2
        dot = 5
        ' The first layout point always becomes node 1; every segment then adds its own end point,
        ' so shared corners appear only once.
        x_quaynode(lay, 1) = x_layout(lay, 1)
        y_quaynode(lay, 1) = y_layout(lay, 1)
        z_quaynode(lay, 1) = z_layout(lay, 1)
        dki = 1
        For i = 1 To layout_dki(lay) - 1
            ' x and y are Integer, so layout coordinates are rounded when copied for drawing.
            x = x_layout(lay, i)
            y = y_layout(lay, i)
            z = z_layout(lay, i)
            x_2 = x_layout(lay, i + 1)
            y_2 = y_layout(lay, i + 1)
            z_2 = z_layout(lay, i + 1)
            g.DrawLine(pen, x, y, x_2, y_2)
            g.FillEllipse(brush, x, y, dot, dot)
retry2:
            str = InputBox("該區間欲增加邊界節點數", "本區間是否加入邊界節點？ 否：輸入 0，是：輸入該區間欲增加邊界節點數？：", "")
            If str = "" Or Len(Trim(str)) = 0 Then
                ' Quitting here leaves the nodes built so far in the arrays but skips
                ' quaynode_dki, the .quaynode file and DataSave.
                If MsgBox("未輸入資料是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
                GoTo retry2
            End If
            ' A non-numeric answer reads as 0 and adds no nodes to this segment.
            m = Val(str)
            If m = 0 Then
                dki += 1
                x_quaynode(lay, dki) = x_layout(lay, i + 1)
                y_quaynode(lay, dki) = y_layout(lay, i + 1)
                z_quaynode(lay, dki) = z_layout(lay, i + 1)
                x = x_quaynode(lay, dki)
                y = y_quaynode(lay, dki)
                g.FillEllipse(brush, x, y, dot, dot)
            End If
            If m <> 0 Then
                ' Splits the segment into m + 1 equal steps; from (0,0,-10) to (30,60,-4) with m =
                ' 2 the steps are 10, 20 and 2, giving nodes (10,20,-8) and (20,40,-6) before the
                ' end point (30,60,-4).
                xstep = (x_2 - x) / (m + 1)
                ystep = (y_2 - y) / (m + 1)
                zstep = (z_2 - z) / (m + 1)
                For j = 1 To m
                    dki += 1
                    x_quaynode(lay, dki) = x_layout(lay, i) + xstep * j
                    y_quaynode(lay, dki) = y_layout(lay, i) + ystep * j
                    z_quaynode(lay, dki) = z_layout(lay, i) + zstep * j
                    x = x_quaynode(lay, dki)
                    y = y_quaynode(lay, dki)
                    g.FillEllipse(brush, x, y, dot, dot)
                Next j
                ' After the inserted nodes comes the segment end, so each segment adds m + 1
                ' nodes; three layout points with m = 2 then m = 0 give 1 + 3 + 1 = 5 nodes.
                dki += 1
                x_quaynode(lay, dki) = x_layout(lay, i + 1)
                y_quaynode(lay, dki) = y_layout(lay, i + 1)
                z_quaynode(lay, dki) = z_layout(lay, i + 1)
                x = x_quaynode(lay, dki)
                y = y_quaynode(lay, dki)
                g.FillEllipse(brush, x, y, dot, dot)
            End If
            tb_number.Text = dki
        Next i
        ' Kept per layout so DataSave can list the node count.
        quaynode_dki(lay) = dki
        str = lay
        fname6 = Mapname + "_" + str + ".quaynode"
        FileOpen(6, fname6, OpenMode.Output)
        For i = 1 To dki
            x2_q = x_quaynode(lay, i)
            y2_q = y_quaynode(lay, i)
            ' Format rounds the depth to at most two decimals, -7.456 becoming -7.46, before it is
            ' stored back as a number.
            z2_q = Format(z_quaynode(lay, i), "0.##")
            ' Each node is written as x,y,depth,index with the index counting from 1.
            PrintLine(6, x2_q & "," & y2_q & "," & z2_q & "," & i)
        Next i
        FileClose(6)
        DataSave()
        MessageBox.Show("港形邊界節點建置完成")
    End Sub

    Private Sub quayDepth_Click(sender As Object, e As EventArgs) Handles tb_quayDepth.Click
        QuayDepth()
    End Sub

    ''' <summary>
    ''' Builds quay depth points along one layout line exactly as QuayNode builds its nodes, then
    ''' stores them as contour 0.
    ''' </summary>
    Private Sub QuayDepth()
        MessageBox.Show("開始執行自動建置碼頭水深")
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1
        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix
        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy
retry1:
        ' Offers layout 1 as the default, as QuayNode does.
        str = InputBox("輸入港形線檔編號(原港形=1)", "選定港形線設定碼頭邊界水深：", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
            GoTo retry1
        End If
        Dim x2_q As Double
        Dim y2_q As Double
        Dim z2_q As Double
        Dim xstep As Double
        Dim ystep As Double
        Dim zstep As Double

        Dim m As Integer
        Dim x, y As Integer
        Dim x_2, y_2 As Integer
        Dim z, z_2 As Double

        Dim lay As Integer
        lay = Val(str)
        fname5 = Mapname + "_" + str + ".layout"
        FileOpen(5, fname5, OpenMode.Input)
        For i = 1 To layout_dki(lay)
            str = LineInput(5)
            substr = Split(str, ",")
            x_layout(lay, i) = Val(substr(0))
            y_layout(lay, i) = Val(substr(1))
            z_layout(lay, i) = Val(substr(2))
        Next i
        FileClose(5)
        pen.Color = Color.Red
        brush.Color = Color.Black
        pen.Width = 2
        dot = 5
        ' The first layout point starts the list, and the counting in dki follows the same rule as
        ' QuayNode.
        x_quaydepth(lay, 1) = x_layout(lay, 1)
        y_quaydepth(lay, 1) = y_layout(lay, 1)
        z_quaydepth(lay, 1) = z_layout(lay, 1)
        dki = 1
        For i = 1 To layout_dki(lay) - 1
            x = x_layout(lay, i)
            y = y_layout(lay, i)
            z = z_layout(lay, i)
            x_2 = x_layout(lay, i + 1)
            y_2 = y_layout(lay, i + 1)
            z_2 = z_layout(lay, i + 1)
            g.DrawLine(pen, x, y, x_2, y_2)
            g.FillEllipse(brush, x, y, dot, dot)
retry2:
            str = InputBox("該區間欲增加邊界節點數", "本區間是否加入邊界節點？ 否：輸入 0，是：輸入該區間欲增加邊界節點數？：", "")
            If str = "" Or Len(Trim(str)) = 0 Then
                If MsgBox("未輸入資料是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then Exit Sub
                GoTo retry2
            End If
            m = Val(str)
            If m = 0 Then
                dki += 1
                x_quaydepth(lay, dki) = x_layout(lay, i + 1)
                y_quaydepth(lay, dki) = y_layout(lay, i + 1)
                z_quaydepth(lay, dki) = z_layout(lay, i + 1)
                x = x_quaydepth(lay, dki)
                y = y_quaydepth(lay, dki)
                g.FillEllipse(brush, x, y, dot, dot)
            End If
            If m <> 0 Then
                ' Same even split as QuayNode, with the depth stepped along with x and y.
                xstep = (x_2 - x) / (m + 1)
                ystep = (y_2 - y) / (m + 1)
                zstep = (z_2 - z) / (m + 1)
                For j = 1 To m
                    dki += 1
                    x_quaydepth(lay, dki) = x_layout(lay, i) + xstep * j
                    y_quaydepth(lay, dki) = y_layout(lay, i) + ystep * j
                    z_quaydepth(lay, dki) = z_layout(lay, i) + zstep * j
                    x = x_quaydepth(lay, dki)
                    y = y_quaydepth(lay, dki)
                    g.FillEllipse(brush, x, y, dot, dot)
                Next j
                dki += 1
                x_quaydepth(lay, dki) = x_layout(lay, i + 1)
                y_quaydepth(lay, dki) = y_layout(lay, i + 1)
                z_quaydepth(lay, dki) = z_layout(lay, i + 1)
                x = x_quaydepth(lay, dki)
                y = y_quaydepth(lay, dki)
                g.FillEllipse(brush, x, y, dot, dot)
            End If
            tb_number.Text = dki
        Next i
        ' Quay depths are kept as contour 0, both in memory and in the _0.contour file, positive
        ' as in the other contour files. DataSave lists contour_dki only from index 1, so this
        ' count is not written to the chart file.
        contour_dki(0) = dki
        str = lay
        fname6 = Mapname + "_0.contour"
        FileOpen(6, fname6, OpenMode.Output)
        For i = 1 To dki
            x2_q = x_quaydepth(lay, i)
            y2_q = y_quaydepth(lay, i)
            ' The sign is flipped, so a layout depth of -12 is written as 12.
            z2_q = -z_quaydepth(lay, i)
            ' The same flipped points are kept in slot 0 of the contour arrays, so memory matches
            ' the _0.contour file.
            x_contour(0, i) = x2_q
            y_contour(0, i) = y2_q
            z_contour(0, i) = z2_q
            PrintLine(6, x2_q & "," & y2_q & "," & z2_q & "," & i)
        Next i
        FileClose(6)
        DataSave()
        MessageBox.Show("港形水深建置完成")
    End Sub

    ''' <summary>
    ''' Rewrites the whole .chart file on every call as value,label lines. Layout and quay node
    ''' counts appear only when layoutline is nonzero; layoutline 2 and contourline 3 give 7 + 2 + 2
    ''' + 1 + 3 = 15 lines.
    ''' </summary>
    Private Sub DataSave()
        ' Makes both end buttons visible once a save has been made.
        All_end.Visible = True
        Endd.Visible = True
        fname1 = Mapname + ".chart"
        FileOpen(1, fname1, OpenMode.Output)
        PrintLine(1, x_length & "," & "x_length")
        PrintLine(1, y_length & "," & "y_length")
        PrintLine(1, crtx & "," & "crtx")
        PrintLine(1, crty & "," & "crty")
        PrintLine(1, NyGrid & "," & "NyGrid")
        PrintLine(1, depStart & "," & "depStart")
        PrintLine(1, layoutline & "," & "layoutline")
        ' Both lists run over the same index range, so quaynode_dki is written for every layout,
        ' including any that QuayNode never processed.
        If layoutline <> 0 Then
            For i = 1 To layoutline
                PrintLine(1, layout_dki(i) & "," & "layout_dki(" & i & ")")
            Next i
            For i = 1 To layoutline
                PrintLine(1, quaynode_dki(i) & "," & "quaynode_dki(" & i & ")")
            Next i
        End If
        PrintLine(1, contourline & "," & "contourline")
        ' The loop starts at index 1, leaving out contour 0.
        If contourline <> 0 Then
            For i = 1 To contourline
                PrintLine(1, contour_dki(i) & "," & "contour_dki(" & i & ")")
            Next i
        End If
        FileClose(1)
    End Sub

End Class
