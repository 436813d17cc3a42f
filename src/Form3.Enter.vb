' Reads mesh settings from the form, loads the map image, sizes the working arrays and writes the
' size limits to a file named after the map. Eenter_Click drives this in a fixed order. It loads
' the image, sizes the three arrays that TerrianGenData fills and runs it, sets the boundary face,
' derives grid spacing, allocates the rest, resets the counters and calls DimensionSave.
' DimensionData reads that file back in the same line order. Left clicks on the picture are then
' sent to InnerPoint or AnyDepth, depending on procedure and xc.
Imports VB = Microsoft.VisualBasic

Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    Private Sub Form3_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Drawing done through g lands on the control surface, not in PictureBox1.Image, so a
        ' repaint can erase it.
        g = PictureBox1.CreateGraphics
        tb_command.Text = "節點生成"

    End Sub

    Private Sub Eenter_Click(sender As Object, e As EventArgs) Handles Eenter.Click
        Dim imageFile As String = Fname.Text
        ' Image.FromFile keeps the file locked until the image is disposed, so the previous image
        ' is released before it is replaced.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(imageFile)
        Mapname = Map.Text
        Dirname = Folder.Text
        ' TerrianGenData fills these three arrays, so they are made first.
        maxlayoutline = Integer.Parse(tb_maxlayoutline.Text)
        MaxcounterN = Integer.Parse(tb_MaxcounterN.Text)
        ' New Integer(n) {} gives indices 0 to n. The loop below reads quaynode_dki(2) to
        ' quaynode_dki(layoutline), so layoutline must not exceed maxlayoutline.
        layout_dki = New Integer(maxlayoutline) {}
        contour_dki = New Integer(MaxcounterN) {}
        quaynode_dki = New Integer(maxlayoutline) {}
        TerrianGenData()
        ' Only the values 1 to 5 set a prompt. Any other value leaves tb_command1 unchanged, and
        ' empty or non-numeric text ends here, as Integer.Parse would throw.
        If Not Integer.TryParse(tb_Boundary.Text, Nothing) Then tb_command1.Text = "未輸入資料" : Exit Sub
        Boundary = Integer.Parse(tb_Boundary.Text)
        If Boundary = 1 Then
            tb_command1.Text = "選定自由水面"
        End If
        If Boundary = 2 Then
            tb_command1.Text = "選定海底"
        End If
        If Boundary = 3 Then
            tb_command1.Text = "選定起始面"
        End If
        If Boundary = 4 Then
            tb_command1.Text = "選定右邊界"
        End If
        If Boundary = 5 Then
            tb_command1.Text = "選定左邊界"
        End If
        ' Integer.Parse throws on empty or non-numeric text, so every box from here down must hold
        ' a number.
        Ny = Integer.Parse(tb_Ny.Text)
        Nyb = Integer.Parse(tb_Nyb.Text)
        Nch = Integer.Parse(tb_Nch.Text)
        Nzone = Integer.Parse(tb_Nzone.Text)

        cutoff = Double.Parse(tb_cutoff.Text)

        ' Cell width follows the map's aspect ratio. The count is rounded down, then dx is
        ' recomputed so that Nx-1 equal steps span crtx exactly. With crty=400, Ny=21,
        ' x_length/y_length=2 and crtx=810: dy=20, dx=40, Nx=810\40+1=21, and dx becomes
        ' 810/20=40.5.
        dy = crty / (Ny - 1)
        dx = dy * (x_length / y_length)
        Nx = crtx \ Math.Round(dx) + 1
        dx = crtx / (Nx - 1)
        tb_Nx.Text = Nx

        ' Same derivation as Nx and dx, for the boundary grid set by Nyb.
        dyb = crty / (Nyb - 1)
        dxb = dyb * (x_length / y_length)
        Nxb = crtx \ Math.Round(dxb) + 1
        dxb = crtx / (Nxb - 1)
        tb_Nxb.Text = Nxb

        Nch1 = Nch + 1
        ' Splits the height into Nch bands with Nch1 edges. With crty=400 and Nch=4, Blod=100 and
        ' Nch1=5.
        Blod = crty / Nch

        'bound
        Maxnode = Integer.Parse(tb_MaxNode.Text)
        Maxbound = Integer.Parse(tb_Maxbound.Text)
        Maxcounterline = Integer.Parse(tb_maxCounterline.Text)
        MaxPointN = Integer.Parse(tb_MaxPointN.Text)
        MaxAll = Integer.Parse(tb_maxall.Text)
        kcm = Integer.Parse(tb_kcm.Text)
        lte = Integer.Parse(tb_lte.Text)

        x_innNode = New Double(Maxnode) {}
        y_innNode = New Double(Maxnode) {}
        z_innNode = New Double(Maxnode) {}
        innerNodeNo = New Integer(Maxnode) {}

        x_point = New Double(MaxPointN) {}
        y_point = New Double(MaxPointN) {}
        z_point = New Double(MaxPointN) {}
        pointNo = New Double(MaxPointN) {}

        outerbound = New Double(Maxbound) {}

        x_outBound = New Double(Maxbound) {}
        y_outBound = New Double(Maxbound) {}
        z_outBound = New Double(Maxbound) {}
        innerboundN = New Integer(maxlayoutline) {}
        ' Two-dimensional array of (maxlayoutline+1) by (MaxcounterN+1) slots.
        innerboundNo = New Integer(maxlayoutline, MaxcounterN) {}
        outerboundNo = New Integer(Maxbound) {}

        x_layout = New Double(maxlayoutline, Maxbound) {}
        y_layout = New Double(maxlayoutline, Maxbound) {}
        z_layout = New Double(maxlayoutline, Maxbound) {}
        x_contour = New Double(Maxcounterline, MaxcounterN) {}
        y_contour = New Double(Maxcounterline, MaxcounterN) {}
        z_contour = New Double(Maxcounterline, MaxcounterN) {}
        x_innBound = New Double(maxlayoutline, Maxbound) {}
        y_innBound = New Double(maxlayoutline, Maxbound) {}
        z_innBound = New Double(maxlayoutline, Maxbound) {}
        x_quaynode = New Double(maxlayoutline, Maxbound) {}
        y_quaynode = New Double(maxlayoutline, Maxbound) {}
        z_quaynode = New Double(maxlayoutline, Maxbound) {}

        x = New Double(MaxAll) {}
        y = New Double(MaxAll) {}
        z = New Double(MaxAll) {}

        ' Pressing Enter again restarts every count at zero. Setting xc to 0 rather than -1 sends
        ' the next left click to the procedure dispatch in PictureBox1_MouseDown.
        procedure = 0
        outerboundN = 0
        innerNodeN = 0
        pointN = 0
        tb_point.Text = (0)
        NODE = 0
        NELM = 0

        xc = 0
        yc = 0
        nin = 0

        ' Xscale converts map units to pixels and xkgein converts back. With crtx=800 and
        ' x_length=200, Xscale=4 and xkgein=0.25.
        Xscale = crtx / x_length
        Yscale = crty / y_length
        xkgein = x_length / crtx
        ykgein = y_length / crty

        dyGrid = crty / (NyGrid - 1)
        dxGrid = crtx / (NxGrid - 1)

        ' nin counts the layout lines after the first, the inner boundaries of the surface and the
        ' bed. With one line or fewer, and on faces 3 to 5, it stays 0.
        If layoutline > 1 And Boundary <= 2 Then
            nin = layoutline - 1
        End If

        innboundtotalN = 0
        If layoutline > 1 And Boundary <= 2 Then
            For i = 2 To layoutline
                innboundtotalN += quaynode_dki(i)
            Next
        End If

        DimensionSave()
        tb_command1.Text = "基本資料確定"

    End Sub

    ''' <summary>
    ''' Writes nine "value,name" lines. OpenMode.Output overwrites any earlier file, and
    ''' DimensionData relies on this exact line order.
    ''' </summary>
    Private Sub DimensionSave()
        fname2 = Mapname + ".Dimension"
        FileOpen(2, fname2, OpenMode.Output)

        PrintLine(2, maxlayoutline & ",maxlayoutline")
        PrintLine(2, Maxnode & ",Maxnode")
        PrintLine(2, Maxbound & ",Maxbound")
        PrintLine(2, Maxcounterline & ",Maxcounterline")
        PrintLine(2, MaxPointN & ",MaxPointN")
        PrintLine(2, MaxcounterN & ",MaxcounterN")
        PrintLine(2, MaxAll & ",MaxAll")
        PrintLine(2, kcm & ",kcm")
        PrintLine(2, lte & ",lte")

        FileClose(2)

    End Sub

    ''' <summary>
    ''' Fields are matched by position, not by the name after the comma. Val returns 0 for text that
    ''' does not start with a number.
    ''' </summary>
    Private Sub DimensionData()
        fname2 = Mapname + ".Dimension"
        FileOpen(2, fname2, OpenMode.Input)
        str = LineInput(2)
        substr = Split(str, ",")
        maxlayoutline = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxnode = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxbound = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        Maxcounterline = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxPointN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxcounterN = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        MaxAll = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        kcm = Val(substr(0))

        str = LineInput(2)
        substr = Split(str, ",")
        lte = Val(substr(0))

        FileClose(2)

    End Sub

    ''' <summary>
    ''' A right click arms xc=-1. The next left click then only marks and stores a small blue dot,
    ''' and xc stops being -1. Later left clicks call InnerPoint when procedure is 5 or AnyDepth
    ''' when it is 15, and do nothing otherwise.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseDown
        If e.Button = MouseButtons.Right Then
            xc = -1
        Else
            If xc = -1 Then
                dot = 2
                xc = e.X
                yc = e.Y
                brush.Color = Color.Blue
                g.FillEllipse(brush, xc, yc, dot, dot)
            Else
                If procedure = 5 Then
                    dot = 5
                    xc = e.X
                    yc = e.Y
                    Call InnerPoint(xc, yc)
                End If
                If procedure = 15 Then
                    dot = 5
                    xc = e.X
                    yc = e.Y
                    Call AnyDepth(xc, yc)
                End If
            End If
        End If


    End Sub

End Class
