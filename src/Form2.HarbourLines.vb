' Lets the user digitize harbour layout lines and depth contours by clicking on PictureBox1, and
' read the interpolated water depth at any clicked point. The three Click handlers set a mode in
' proce_num, redraw the grid and open file number 2 for output. PictureBox1_MouseDown then writes
' one "x,y,depth,index" line to that file for each accepted click and fills the matching layout or
' contour arrays. A right click must come before the first point, because it sets xc to -1 so that
' the next left click only sets the start. The point counter dki, the last point xc/yc, and pen,
' brush and g are form-level state that all the handlers share.
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each left click is handled according to proce_num: 1 to 3 add layout points, 4 to 6 add
    ''' contour points, and 10 redraws everything from the files and reports the depth under the
    ''' cursor.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown

        ' A right click returns to the waiting-for-start state; the message asks for the starting
        ' point.
        If e.Button = MouseButtons.Right Then
            xc = -1

            MessageBox.Show("在起始點按滑鼠左鍵2次")
            Exit Sub
        End If
        ' The first left click after a reset only anchors the first segment and is never stored,
        ' so index 1 holds the first point confirmed after it.
        If xc = -1 Then
            xc = e.X
            yc = e.Y
            ' These pen settings hold for modes 1 to 3; the contour modes set width 1 on every
            ' click.
            pen.Width = 2
            pen.Color = Color.Green
            brush.Color = Color.Black  '確定按鈕位置黑色
            dot = 5
            Exit Sub
        End If   '確定按鈕操作

        If proce_num = 1 Then
            ' A preview dot is drawn before the confirmation question so the user can see where
            ' the click landed.
            g.FillEllipse(brush, e.X, e.Y, dot, dot)  '另起點之位置

            If MsgBox("滑鼠鍵入位置是否正確？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") <> MsgBoxResult.Yes Then
                MessageBox.Show("在正確點按滑鼠左鍵")
                ' A rejected point is erased by repainting the dot in the background colour; the
                ' brush is then set back to black.
                brush.Color = PictureBox1.BackColor
                g.FillEllipse(brush, e.X, e.Y, dot, dot)
                brush.Color = Color.Black
            Else
                ' The segment runs from the previous accepted point; the dot at that previous
                ' point is filled after the line so that it sits on top.
                g.DrawLine(pen, xc, yc, e.X, e.Y)  '畫線段
                g.FillEllipse(brush, xc, yc, dot, dot)
                xc = e.X
                yc = e.Y
                dki += 1

                x_layout(layoutline, dki) = xc
                y_layout(layoutline, dki) = yc

                str = InputBox("鍵入該點水深(m)", "鍵入該點水深(m)，海岸線或外海防波堤為該點水深，港內碼頭為設計水深：", "")

                ' If the input is empty and the user answers Yes, the segment is already drawn, but
                ' the point is dropped: dki goes back, so the count still matches the file lines.
                If (str = "" Or Len(Trim(str)) = 0) Then
                    If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                        dki -= 1
                        Exit Sub
                    End If
                End If

                ' Depth is stored negated, so entering 7.5 stores -7.5. Empty input answered No
                ' falls through with Val("") = 0 and stores a depth of 0.
                z_layout(layoutline, dki) = -Val(str)
                ' File number 2 must already be open from one of the Click handlers. Mode 10 reads
                ' this x,y,z,index format back.
                PrintLine(2, xc & "," & yc & "," & -Val(str) & "," & dki)
                CooriX.Text = Format(xc, "###0")
                CooriY.Text = Format(yc, "###0")
                WaterDepth.Text = Format(-Val(str), "####.##")
                ' layout_dki holds the point count that mode 10 uses to know how many lines to
                ' read and draw.
                layout_dki(layoutline) = dki
                tb_number.Text = dki
                Call DataSave()
                layoutcount = layoutline
                procedure = 11
            End If
        End If
        ' Same steps as mode 1, but the points go into row layoutline_append, the number chosen in
        ' Harborappend_Click.
        If proce_num = 2 Then
            g.FillEllipse(brush, e.X, e.Y, dot, dot)  '另起點之位置

            If MsgBox("滑鼠鍵入位置是否正確？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") <> MsgBoxResult.Yes Then
                MessageBox.Show("在正確點按滑鼠左鍵")
                brush.Color = PictureBox1.BackColor
                g.FillEllipse(brush, e.X, e.Y, dot, dot)
                brush.Color = Color.Black
            Else
                g.DrawLine(pen, xc, yc, e.X, e.Y)  '畫線段
                g.FillEllipse(brush, xc, yc, dot, dot)
                xc = e.X
                yc = e.Y
                dki += 1

                x_layout(layoutline_append, dki) = xc
                y_layout(layoutline_append, dki) = yc

                str = InputBox("鍵入該點水深(m)", "鍵入該點水深(m)，海岸線或外海防波堤為該點水深，港內碼頭為設計水深：", "")

                If (str = "" Or Len(Trim(str)) = 0) Then
                    If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                        dki -= 1
                        Exit Sub
                    End If
                End If

                z_layout(layoutline_append, dki) = -Val(str)
                PrintLine(2, xc & "," & yc & "," & -Val(str) & "," & dki)
                CooriX.Text = Format(xc, "###0")
                CooriY.Text = Format(yc, "###0")
                WaterDepth.Text = Format(-Val(str), "####.##")
                layout_dki(layoutline_append) = dki
                tb_number.Text = dki
                Call DataSave()
                ' layoutcount follows layoutline here, not the append number.
                layoutcount = layoutline
                procedure = 11
            End If
        End If
        If proce_num = 3 Then
            ' The brush is reset on each click because a rejected point in this mode leaves it in
            ' the background colour.
            brush.Color = Color.Black  '產製地形圖黑色
            g.FillEllipse(brush, e.X, e.Y, dot, dot)  '另起點之位置

            If MsgBox("滑鼠鍵入位置是否正確？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") <> MsgBoxResult.Yes Then
                MessageBox.Show("在正確點按滑鼠左鍵")
                brush.Color = PictureBox1.BackColor
                g.FillEllipse(brush, e.X, e.Y, dot, dot)

            Else
                g.DrawLine(pen, xc, yc, e.X, e.Y)  '畫線段
                g.FillEllipse(brush, xc, yc, dot, dot)
                xc = e.X
                yc = e.Y
                dki += 1

                x_layout(layoutline, dki) = xc
                y_layout(layoutline, dki) = yc

                str = InputBox("鍵入該點水深(m)", "鍵入該點水深(m)，海岸線或外海防波堤為該點水深，港內碼頭為設計水深：", "")

                If (str = "" Or Len(Trim(str)) = 0) Then
                    If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                        dki -= 1
                        Exit Sub
                    End If
                End If

                z_layout(layoutline, dki) = -Val(str)
                PrintLine(2, xc & "," & yc & "," & -Val(str) & "," & dki)
                CooriX.Text = Format(xc, "###0")
                CooriY.Text = Format(yc, "###0")
                WaterDepth.Text = Format(-Val(str), "####.##")
                MessageBox.Show("在下1點按滑鼠左鍵，結束時按「單項確定」")
                layout_dki(layoutline_renew) = dki
                tb_number.Text = dki
                Call DataSave()
                layoutcount = layoutline
                procedure = 11
            End If
        End If
        ' Contour mode has no confirmation and no depth prompt: every click adds a point that
        ' carries the current value of D.
        If proce_num = 4 Then
            pen.Width = 1
            pen.Color = Color.Green
            g.DrawLine(pen, xc, yc, e.X, e.Y)
            dki += 1
            xc = e.X
            yc = e.Y
            x1 = xc * Xscale  '等深線作圖坐標
            y1 = yc * Yscale   '等深線作圖坐標
            ' Only the 2nd point is labelled with the contour number and only the 10th with its
            ' depth, so a line with fewer points gets fewer labels.
            If dki = 2 Then
                str = contourline
                brush.Color = Color.LightGray
                g.DrawString(str, myfont, brush, xc, yc)  '地形等深線序號
            End If
            If dki = 10 Then

                brush.Color = Color.Brown
                g.DrawString(D, myfont, brush, xc, yc)  '標示等深線水深
            End If

            ' Unlike layout depths, contour depth is not negated, and the file gets D as text.
            dep = Val(D) '新等深水深
            x_contour(contourline, dki) = xc
            y_contour(contourline, dki) = yc
            z_contour(contourline, dki) = dep
            PrintLine(2, xc & "," & yc & "," & D & "," & dki)

            CooriX.Text = Format(xc, "###0")
            CooriY.Text = Format(yc, "###0")
            contour_dki(contourline) = dki
            tb_number.Text = dki
            Call DataSave()

        End If
        ' Points are stored under contourline_append, but the label at the 2nd point shows
        ' contourline.
        If proce_num = 5 Then
            pen.Width = 1
            pen.Color = Color.Green
            g.DrawLine(pen, xc, yc, e.X, e.Y)
            dki += 1
            xc = e.X
            yc = e.Y
            x1 = xc * Xscale  '等深線作圖坐標
            y1 = yc * Yscale   '等深線作圖坐標

            If dki = 2 Then
                str = contourline
                brush.Color = Color.LightGray
                g.DrawString(str, myfont, brush, xc, yc)  '地形等深線序號
            End If

            If dki = 10 Then

                brush.Color = Color.Brown
                g.DrawString(D, myfont, brush, xc, yc)  '標示等深線水深
            End If

            dep = Val(D) '新等深水深
            x_contour(contourline_append, dki) = xc
            y_contour(contourline_append, dki) = yc
            z_contour(contourline_append, dki) = dep

            PrintLine(2, xc & "," & yc & "," & D & "," & dki)
            CooriX.Text = Format(xc, "###0")
            CooriY.Text = Format(yc, "###0")
            contour_dki(contourline_append) = dki
            tb_number.Text = dki
            Call DataSave()
        End If
        ' Same as mode 4, but writes to row contourline_renew and labels with that number.
        If proce_num = 6 Then
            pen.Width = 1
            pen.Color = Color.Green
            g.DrawLine(pen, xc, yc, e.X, e.Y)
            dki += 1
            xc = e.X
            yc = e.Y
            x1 = xc * Xscale  '等深線作圖坐標
            y1 = yc * Yscale   '等深線作圖坐標
            If dki = 2 Then
                str = contourline_renew
                brush.Color = Color.LightGray
                g.DrawString(str, myfont, brush, xc, yc)  '地形等深線序號
            End If
            If dki = 10 Then

                brush.Color = Color.Brown
                g.DrawString(D, myfont, brush, xc, yc)  '標示等深線水深
            End If

            dep = Val(D) '新等深水深
            x_contour(contourline_renew, dki) = xc
            y_contour(contourline_renew, dki) = yc
            z_contour(contourline_renew, dki) = dep

            PrintLine(2, xc & "," & yc & "," & D & "," & dki)
            CooriX.Text = Format(xc, "###0")
            CooriY.Text = Format(yc, "###0")
            contour_dki(contourline_renew) = dki
            tb_number.Text = dki
            Call DataSave()
        End If   '等深線功能
        ' The picture is rebuilt from the saved files before the depth lookup, so earlier marks
        ' are cleared.
        If proce_num = 10 Then
            g.Clear(PictureBox1.BackColor)  '清除bitmap film顯示底色
            pen.Color = Color.LightGray
            pen.Width = 1
            ' NxGrid lines are spaced evenly across crtx. For example, NxGrid = 11 and crtx = 500
            ' give lines at 0, 50, …, 500.
            For ix = 0 To NxGrid - 1
                xi = ix * crtx / (NxGrid - 1)
                g.DrawLine(pen, xi, 0, xi, crty)
            Next ix  '選定部份縱軸線
            For iy = 0 To NyGrid - 1
                yi = iy * crty / (NyGrid - 1)
                g.DrawLine(pen, 0, yi, crtx, yi)
            Next iy  '選定部份橫軸線
            ' Layout files are numbered from 1 to layoutline, and each one is read for exactly
            ' layout_dki(i) lines.
            If layoutline <> 0 Then

                pen.Width = 3
                pen.Color = Color.Black

                For i = 1 To layoutline
                    str = i
                    fname6 = Mapname & "_" & str & ".layout"
                    ' File number 2 is reused for input, so any output file on that number has to
                    ' be closed first. It is closed again after each read.
                    FileOpen(2, fname6, OpenMode.Input)

                    For dki = 1 To layout_dki(i)
                        str = LineInput(2)
                        substr = Split(str, ",")
                        x_layout(i, dki) = Val(substr(0))
                        y_layout(i, dki) = Val(substr(1))
                        z_layout(i, dki) = Val(substr(2))
                    Next

                    FileClose(2)

                    ' Consecutive points are joined into a polyline; a line with a single point
                    ' draws nothing.
                    For dki = 2 To layout_dki(i) Step 1
                        ix1 = x_layout(i, dki - 1)
                        iy1 = y_layout(i, dki - 1)
                        ix2 = x_layout(i, dki)
                        iy2 = y_layout(i, dki)
                        g.DrawLine(pen, ix1, iy1, ix2, iy2)
                    Next

                Next
            End If
            If contourline <> 0 Then
                pen.Width = 1
                dot = 2
                pen.Color = Color.LightGreen

                ' Contour numbering starts at 0, unlike layouts.
                For i = 0 To contourline Step 1
                    str = i
                    fname8 = Mapname & "_" & str & ".contour"
                    FileOpen(2, fname8, OpenMode.Input)

                    For dki = 1 To contour_dki(i)
                        str = LineInput(2)
                        substr = Split(str, ",")
                        x_contour(i, dki) = Val(substr(0))
                        y_contour(i, dki) = Val(substr(1))
                        z_contour(i, dki) = Val(substr(2))

                        D = z_contour(i, dki)
                        xc = x_contour(i, dki)
                        yc = y_contour(i, dki)
                        dep = z_contour(i, dki)

                        ' On redraw, only the 5th point of each contour carries a depth label.
                        If dki = 5 Then  '標示等深線水深
                            brush.Color = Color.LightBlue
                            g.DrawString(D, myfont, brush, xc, yc)
                        End If
                    Next

                    FileClose(2)

                    For dki = 2 To contour_dki(i) Step 1
                        ix1 = x_contour(i, dki - 1)
                        iy1 = y_contour(i, dki - 1)
                        ix2 = x_contour(i, dki)
                        iy2 = y_contour(i, dki)
                        g.DrawLine(pen, ix1, iy1, ix2, iy2)
                    Next

                Next

            End If

            ' The cell size comes from the same spacing used to draw the grid lines.
            dxGrid = crtx / (NxGrid - 1)
            dyGrid = crty / (NyGrid - 1)
            xc = e.X
            yc = e.Y
            x1 = xc * Xscale  '作圖座標
            y1 = yc * Yscale  '作圖座標
            ' The cell left of and above the click, 1-based; a click on the right or bottom edge
            ' takes the last cell, so Depth is read up to NxGrid and NyGrid.
            i = Math.Min(Int(xc / dxGrid), NxGrid - 2) + 1
            j = Math.Min(Int(yc / dyGrid), NyGrid - 2) + 1
            ' Example: dxGrid = 50 and xc = 120 give i = 3, xr_a = 20 and tx = 0.4. The
            ' interpolation then uses grid nodes 3 and 4, at x = 100 and x = 150.
            xr_a = xc - (i - 1) * dxGrid  'relative coordinate
            yr_a = yc - (j - 1) * dyGrid  'relative coordinate
            ' tx and ty are fractions of a cell, 0 to 1.
            tx = xr_a / dxGrid
            ty = yr_a / dyGrid

            'bilinear interpolation: along x on rows j and j + 1, then along y
            r1 = Depth(i, j) + tx * (Depth(i + 1, j) - Depth(i, j))
            r2 = Depth(i, j + 1) + tx * (Depth(i + 1, j + 1) - Depth(i, j + 1))
            ' Continuing the example, Depth(3, j) = 10 and Depth(4, j) = 20 give r1 = 10 + 0.4 ×
            ' 10 = 14. ty then blends r1 and r2 in the same way.
            depth_xy = Format((r1 + ty * (r2 - r1)), "####.#0")

            brush.Color = Color.Red
            dot = 3
            g.DrawString(depth_xy, myfont, brush, xc, yc)  '評估滑鼠按下位置水深值
            g.FillEllipse(brush, xc, yc, dot, dot)

            brush.Color = Color.LightBlue
            CooriX.Text = Format(xc, "###0")
            CooriY.Text = Format(yc, "###0")
            WaterDepth.Text = Format(depth_xy, "####.##")
        End If

    End Sub

    ''' <summary>
    ''' Starts a new layout line under the next free number; points are added later by
    ''' PictureBox1_MouseDown in mode 1.
    ''' </summary>
    Private Sub Harbornew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Harbornew.Click
        proce_num = 1
        Call TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1

        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix  '選定部份縱軸線

        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy  '選定部份橫軸線
        ' Incrementing first makes the new file the highest-numbered one, which mode 10 then reads
        ' as layout layoutline.
        layoutline += 1
        str = layoutline
        fname6 = Mapname & "_" & str & ".layout"
        ' Whatever is open on number 2 is closed first, so the number is free to reopen. Output
        ' mode creates the file, or empties it if it already exists.
        FileClose(2)
        FileOpen(2, fname6, OpenMode.Output)
        Harbornew.Enabled = True
        ' While points are being entered, the other entry and exit buttons are disabled; Endd
        ' stays enabled to finish.
        Any.Enabled = False '等深線新增
        Contour_new.Enabled = False  '等深線增加
        Endd.Enabled = True  '等深線結束
        All_end.Enabled = False '終止程式
        ' Resetting dki makes the first confirmed point land at index 1 of the new row.
        dki = 0
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")

    End Sub

    ''' <summary>
    ''' Adds a layout line under a number the user types in; PictureBox1_MouseDown stores its points
    ''' under layoutline_append.
    ''' </summary>
    Private Sub Harborappend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Harborappend.Click
        proce_num = 2
        procedure = 1
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1

        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix  '選定部份縱軸線

        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy  '選定部份橫軸線

' The prompt loops until a value is entered or the user chooses to quit.
retry1:
        D = InputBox("輸入欲追加離岸堤等檔編號", "選定欲追加離岸堤等配置，從資料夾或海圖覓得欲追加離岸堤等檔layout編號(最終編號+1)：", "")  '要追加的layout檔號

        ' An empty answer offers to quit; No asks for the number again.
        If (D = "" Or Len(Trim(D)) = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
            GoTo retry1
        End If

        ' Val reads the leading number, so non-numeric input gives 0 and the file name becomes
        ' Mapname_0.layout.
        layoutline_append = Val(D)  '存檔時改變檔名用

        ' layoutline is raised as well, so mode 10 reads one more layout file.
        layoutline += 1
        str = layoutline_append
        fname6 = Mapname & "_" & str & ".layout"
        FileClose(2)
        ' Output mode replaces any existing file with this number, so its old points are lost.
        FileOpen(2, fname6, OpenMode.Output)  '新增離岸堤等群組資料
        dki = 0
        ' The button is hidden after one use.
        Harborappend.Visible = False
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")
    End Sub

    ''' <summary>
    ''' Redraws an existing layout line: the chosen file is emptied, then refilled by clicks in mode
    ''' 3.
    ''' </summary>
    Private Sub Harborrepair_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Harborrepair.Click
        proce_num = 3
        procedure = 1
        TerrianGenData()
        pen.Color = Color.LightGray
        pen.Width = 1

        For ix = 0 To NxGrid - 1
            xi = ix * crtx / (NxGrid - 1)
            g.DrawLine(pen, xi, 0, xi, crty)
        Next ix  '選定部份縱軸線

        For iy = 0 To NyGrid - 1
            yi = iy * crty / (NyGrid - 1)
            g.DrawLine(pen, 0, yi, crtx, yi)
        Next iy  '選定部份橫軸線

retry1:
        str = InputBox("輸入欲修改港池配置檔編號", "選定修改港池配置，從資料夾或海圖覓得欲修改港池配置檔layout編號：", "")   '要修改的layout檔號

        If (str = "" Or Len(Trim(str)) = 0) Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
            GoTo retry1
        End If

        ' Unlike append, layoutline is not raised, because the file number already exists.
        layoutline_renew = Val(str)  '存檔時改變檔名用
        str = layoutline_renew
        fname6 = Mapname & "_" & str & ".layout"
        FileClose(2)
        ' Opening in Output mode discards the old points, so the line must be fully re-entered.
        FileOpen(2, fname6, OpenMode.Output)  '修改離岸堤等群組資料
        dki = 0
        MessageBox.Show("在滑鼠區任意位置按滑鼠右鍵，啓動滑鼠鍵入功能")
    End Sub

End Class
