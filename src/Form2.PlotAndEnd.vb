' Draws and finishes the sea-map chart through button handlers. Plot reloads the chosen image,
' sets Mapname and calls TerrianGenData, then uses input boxes to decide whether to clear the
' chart, draw a numbered grid and show boundary nodes. Between those prompts it draws layout and
' contour polylines read from files named after Mapname. Endd can run QuayNode and QuayDepth and
' write grid depths to a file, All_end saves data and shows the line counts, and EndSeaMap clears
' the canvas and hides the map form. All handlers share form-level state such as g, pen, brush,
' Mapname, the grid sizes and the per-line point arrays.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form


    Private Sub Plot_Click(sender As Object, e As EventArgs) Handles Plot.Click

        FileName = Fname.Text
        ' Image.FromFile keeps the file open while the image lives, so the old image is disposed
        ' before being replaced.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(FileName)

        ' Mapname is set before TerrianGenData and is the prefix of every per-line file opened
        ' below.
        Mapname = Map.Text
        TerrianGenData()

        str = InputBox("是否消去海圖", "是：1 否：0", 1)
        ' A blank answer asks whether to quit; answering No continues with Val("") = 0, so the
        ' option counts as not chosen.
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If
        If Val(str) = 1 Then
            g.Clear(SystemColors.Control)
        End If

        str = InputBox("要不要繪網格線", "要：1 不要：0", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If

        If Val(str) = 1 Then
            pen.Color = Color.LightGray
            pen.Width = 1

            ' NxGrid lines are spread evenly over the width crtx, e.g. NxGrid = 5 and crtx = 400
            ' give x = 0, 100, 200, 300, 400.
            For ix = 0 To NxGrid - 1
                xi = ix * crtx / (NxGrid - 1)
                g.DrawLine(pen, xi, 0, xi, crty)
            Next

            For iy = 0 To NyGrid - 1
                yi = iy * crty / (NyGrid - 1)
                g.DrawLine(pen, 0, yi, crtx, yi)
            Next

            myfont = New Font("Century", 6, FontStyle.Italic)

            ' Labels are 1-based but placed at (ix - 1), so label 1 sits on the line at x = 0. Row
            ' labels go at x = crtx, the right edge.
            For ix = 1 To NxGrid
                xi = (ix - 1) * crtx / (NxGrid - 1)
                brush.Color = Color.Gray
                g.DrawString(ix, myfont, brush, CSng(xi), CSng(0))
            Next

            For iy = 1 To NyGrid
                yi = (iy - 1) * crty / (NyGrid - 1)
                brush.Color = Color.Gray
                g.DrawString(iy, myfont, brush, CSng(crtx), CSng(yi))
            Next

            ' Restores the 12-point font used later for contour and node labels.
            myfont = New Font("Century", 12, FontStyle.Italic)

        End If

        ' Each layout line i is read from Mapname_i.layout as layout_dki(i) lines of "x,y,z", then
        ' joined point to point. For Mapname "Map" and i = 2 the file is "Map_2.layout".
        If layoutline <> 0 Then
            pen.Width = 2
            pen.Color = Color.Gray
            For i = 1 To layoutline
                str = i
                fname6 = Mapname & "_" & str & ".layout"
                ' File number 2 is reused by every read loop, so each file must be closed before
                ' the next one opens.
                FileOpen(2, fname6, OpenMode.Input)
                For dki = 1 To layout_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_layout(i, dki) = Val(substr(0))
                    y_layout(i, dki) = Val(substr(1))
                    z_layout(i, dki) = Val(substr(2))
                Next dki
                FileClose(2)

                For dki = 2 To layout_dki(i)
                    ix1 = x_layout(i, dki - 1)
                    iy1 = y_layout(i, dki - 1)
                    ix2 = x_layout(i, dki)
                    iy2 = y_layout(i, dki)
                    g.DrawLine(pen, ix1, iy1, ix2, iy2)
                Next dki
            Next i
        End If

        If contourline <> 0 Then
            pen.Width = 1
            dot = 2

            pen.Color = Color.LightGreen
            For i = 1 To contourline
                str = i
                fname8 = Mapname & "_" & str & ".contour"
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
                    ' The line index is drawn at the second point and the raw depth text at the
                    ' tenth, so a contour with fewer than ten points gets no depth label.
                    If dki = 2 Then
                        str = i
                        brush.Color = Color.LightGray
                        g.DrawString(str, myfont, brush, CSng(xc), CSng(yc))
                    End If

                    If dki = 10 Then
                        brush.Color = Color.LightBlue
                        g.DrawString(D, myfont, brush, CSng(xc), CSng(yc))
                    End If
                Next dki
                FileClose(2)

                For dki = 2 To contour_dki(i)
                    ix1 = x_contour(i, dki - 1)
                    iy1 = y_contour(i, dki - 1)
                    ix2 = x_contour(i, dki)
                    iy2 = y_contour(i, dki)
                    g.DrawLine(pen, ix1, iy1, ix2, iy2)
                Next dki
            Next i
        End If

        str = InputBox("是否顯示邊界節點", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If

        ' Any answer but 1 ends plotting, so the numbering question is only asked when nodes are
        ' shown.
        plotYN = Val(str)
        If plotYN <> 1 Then
            Exit Sub
        End If

        str = InputBox("是否顯示邊界節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then
                Exit Sub
            End If
        End If

        ' plotYN is reused here to decide whether node numbers are drawn.
        plotYN = Val(str)
        dot = 5
        brush.Color = Color.Blue

        If layoutline <> 0 Then
            For i = 1 To layoutline
                str = i
                ' There is one quaynode file per layout line, holding only x and y. Each node is
                ' drawn as a 5-pixel filled circle with its top-left corner at the point.
                fname6 = Mapname & "_" & str & ".quaynode"
                FileOpen(2, fname6, OpenMode.Input)
                For dki = 1 To quaynode_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_quaynode(i, dki) = substr(0)
                    y_quaynode(i, dki) = substr(1)
                Next dki
                FileClose(2)

                For dki = 1 To quaynode_dki(i)
                    ppx = x_quaynode(i, dki)
                    ppy = y_quaynode(i, dki)
                    g.FillEllipse(brush, ppx, ppy, dot, dot)

                    If plotYN = 1 Then
                        g.DrawString(dki, myfont, brush, CSng(ppx), CSng(ppy))
                    End If
                Next dki
            Next i
        End If

    End Sub

    Private Sub Endd_Click(sender As Object, e As EventArgs) Handles Endd.Click
        FileClose(2)

        If procedure = 11 Then
            ' Asked once for each line drawn, so a later 任意點水深 reaches the grid below.
            procedure = 0
            str = InputBox("是否繼續執行邊界節點及碼頭水深", "是：1 否：0", 0)
            If str = "" Or Len(Trim(str)) = 0 Then
                If MsgBox("未輸入資料，是否結束？", vbYesNo + vbQuestion, "結束詢問") = vbYes Then
                    Exit Sub
                End If
            End If
            plotYN = Val(str)
            If plotYN <> 1 Then
                Exit Sub
            End If

            ' After a yes, QuayNode always runs; QuayDepth runs only when layoutcount is 1.
            QuayNode()

            If layoutcount = 1 Then

                QuayDepth()
            End If

        End If

        ' The grid file has one line "ix,iy,depth,GridDepth" per node, with iy varying fastest. A
        ' depth of 5.678 is written as "5.68".
        If proce_num = 10 Then

            fname6 = Mapname & ".grid"
            FileOpen(6, fname6, OpenMode.Output)
            For ix = 1 To NxGrid
                For iy = 1 To NyGrid
                    D = Format(Depth(ix, iy), "####.##")
                    PrintLine(6, ix & "," & iy & "," & D & "," & "GridDepth")
                Next iy
            Next ix
            FileClose(6)
        End If

    End Sub
    Private Sub All_end_Click(sender As Object, e As EventArgs) Handles All_end.Click
        Contour_append.Visible = True
        Harborappend.Visible = True
        ' The counts are copied into the text boxes after DataSave has run.
        Call DataSave()

        tb_layoutline.Text = layoutline
        tb_contourline.Text = contourline

    End Sub

    Private Sub EndSeaMap_Click_1(sender As Object, e As EventArgs) Handles EndSeaMap.Click
        ' Clears with the picture box's back colour before hiding Form_SeaMap.
        g.Clear(PictureBox1.BackColor)

        Form1.Form_SeaMap.Hide()

    End Sub
End Class
