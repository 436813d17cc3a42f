Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Perspective draws through g, so it depends on this handler having taken the picture box's
    ''' Graphics first.
    ''' </summary>
    Private Sub Form2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        g = PictureBox1.CreateGraphics
        g.Clear(PictureBox1.BackColor)
    End Sub
    Private Sub Bt_perspective_Click(sender As Object, e As EventArgs) Handles Bt_perspective.Click
        Perspective()
    End Sub

    ''' <summary>
    ''' Reloads terrain settings through TerrianGenData and reads the eye distance Le, the screen
    ''' distance Ls and two angles in degrees. It projects every point of each layout line to screen
    ''' coordinates and joins consecutive points with black lines. It finishes by leaving pen light
    ''' green at width 1 and dot at 2.
    ''' </summary>
    Private Sub Perspective()
        Dim MaxPoint As Integer = 1000
        TerrianGenData()
        g.Clear(PictureBox1.BackColor)
        '595 424
        Le = Double.Parse(Lee.Text)
        Ls = Double.Parse(Lss.Text)

        theta = Double.Parse(Thetaa.Text)
        ' Converts degrees to radians, for example 30 → π/6 ≈ 0.5236.
        theta = Math.PI * theta / 180
        phi = Double.Parse(Phii.Text)
        phi = Math.PI * phi / 180
        Sx0 = 0
        Sy0 = 0
        SinTheta = Math.Sin(theta)
        SinPhi = Math.Sin(phi)
        CosTheta = Math.Cos(theta)
        CosPhi = Math.Cos(phi)
        ' Sin(-theta) equals -SinTheta and Cos(-theta) equals CosTheta, so each point is first
        ' rotated by -theta about the vertical axis.
        STheta = Math.Sin(-theta)
        CTheta = Math.Cos(-theta)

        ' Indexed by line and point, so layoutline must stay at or below 100 and each layout_dki
        ' at or below 1000, or the stores below raise IndexOutOfRangeException.
        Dim Xs(100, MaxPoint) As Double
        Dim Ys(100, MaxPoint) As Double
        Dim x(MaxPoint) As Double
        Dim y(MaxPoint) As Double

        pen.Width = 3
        pen.Color = Color.Black
        '----------等深圖畫-----------
        If layoutline <> 0 Then
            For i = 1 To layoutline
                str = CStr(i)
                fname6 = Mapname + "_" + str + ".layout"
                ' Each file must hold at least layout_dki(i) lines of "x,y,z". Reading fewer makes
                ' LineInput throw, and a line with fewer than three fields makes substr(2) throw.
                FileOpen(2, fname6, OpenMode.Input)
                For dki = 1 To layout_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_layout(i, dki) = Val(substr(0))
                    y_layout(i, dki) = Val(substr(1))
                    z_layout(i, dki) = Val(substr(2))
                Next
                FileClose(2)
            Next


            For ix = 1 To layoutline
                For dki = 1 To layout_dki(ix)
                    ' With theta=0, phi=0, Le=1000, Ls=500 and the point (10,20,0): xx=-10, yy=20,
                    ' Xe=20, Ye=10, Ze=1000, giving Sx=10 and Sy=-5. If Ze reaches 0, the ratio is
                    ' infinite and CInt throws OverflowException.
                    x1 = -x_layout(ix, dki)
                    y1 = y_layout(ix, dki)
                    z1 = z_layout(ix, dki) * ratio1
                    xx = x1 * CTheta - y1 * STheta
                    yy = x1 * STheta + y1 * CTheta
                    Xe = -xx * SinTheta + yy * CosTheta
                    Ye = -xx * CosTheta * CosPhi - yy * SinTheta * CosPhi + z1 * SinPhi
                    Ze = -xx * CosTheta * SinPhi - yy * SinTheta * SinPhi - z1 * CosPhi + Le
                    Sx = CInt(Sx0 + Ls * Xe / Ze)
                    Sy = CInt(Sy0 - Ls * Ye / Ze)
                    Xs(ix, dki) = Sx
                    Ys(ix, dki) = Sy
                Next
            Next

            For ix = 1 To layoutline
                ' Starting at 2 joins each point to the previous one, so a line with fewer than
                ' two points draws nothing.
                For dki = 2 To layout_dki(ix)
                    xx1 = CInt(Xs(ix, dki - 1))
                    yy1 = CInt(Ys(ix, dki - 1))
                    xx2 = CInt(Xs(ix, dki))
                    yy2 = CInt(Ys(ix, dki))
                    g.DrawLine(pen, xx1, yy1, xx2, yy2)
                Next
            Next

        End If
        pen.Color = Color.LightGreen
        pen.Width = 1
        dot = 2
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' read map file and DEM excel, cut excel data to dem data
        FileName = Fname.Text
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(FileName)
        Mapname = Map.Text
        Dirname = Folder.Text
        My.Computer.FileSystem.CreateDirectory(Dirname)
        xc = 0
        yc = 0
        dki = 0
        ' A blank answer followed by "No" continues, and Val("") is 0, so the existing data is
        ' loaded.
        str1 = InputBox("是：1 否：0", "新案第1次資料建立？", 0)
        If str1 = "" Or Len(Trim(str1)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        ' Only 1 and 0 act. Any other number skips both setup paths.
        If Val(str1) = 0 Then
            TerrianGenData()
        End If
        If Val(str1) = 1 Then
            '參數設置
            x_length = Double.Parse(Xlength.Text)
            y_length = Double.Parse(Ylength.Text)
            crtx = Int32.Parse(ScreenX.Text)
            crty = Int32.Parse(ScreenY.Text)
            ' With crtx=600, crty=400, x_length=3000, y_length=2000 and NyGrid=21: dyGrid=20,
            ' first dxGrid=30, NxGrid=21, and dxGrid is recomputed to 30. That recomputation makes
            ' the columns span crtx exactly.
            Xscale = x_length / crtx
            Yscale = y_length / crty
            NyGrid = Int32.Parse(GridY.Text)
            dyGrid = crty / (NyGrid - 1)
            dxGrid = dyGrid * (x_length / y_length)
            NxGrid = crtx \ dxGrid + 1
            dxGrid = crtx / (NxGrid - 1)
            ReDim Depth(NxGrid, NyGrid)
            ' With layoutline at 0, Perspective draws nothing until layout lines are added.
            contourline = 0
            layoutline = 0
            For i = 1 To 10
                layout_dki(i) = 0
                quaynode_dki(i) = 0
            Next
            For i = 1 To 100
                contour_dki(i) = 0
            Next
            DataSave()
        End If
        ' draw grid
        str = InputBox("建立了？ 1：即可直接使用海圖  尚未建立記得要建立 ： 0", "網格水深建立了？", 1)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "結束詢問") = MsgBoxResult.Yes Then
                Exit Sub
            End If
        End If
        If Val(str) = 1 Then
            TerrianGenData()
            ' The ReDim runs after TerrianGenData so that it uses the loaded NxGrid and NyGrid.
            ' The file must list NxGrid×NyGrid lines, x-major, with the depth in the third field.
            ReDim Depth(NxGrid, NyGrid)
            fname2 = Mapname + ".grid"
            FileOpen(2, fname2, OpenMode.Input)
            For ix = 1 To NxGrid
                For iy = 1 To NyGrid
                    str = LineInput(2)
                    substr = Split(str, ",")
                    Depth(ix, iy) = Val(substr(2))
                Next
            Next
            FileClose(2)
        End If

    End Sub


End Class
