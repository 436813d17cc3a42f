' On load, a Graphics object is taken from PictureBox1 and the status text is set. On Eenter, the
' form loads the picture named in Fname and stores the map and folder names. It then parses and
' labels the boundary choice and calls DimensionData before sizing every geometry array. Counters
' are reset, TerrianGenData and NodeGenData run, and node totals, scale factors and grid spacing
' are derived and shown. Last, the triangulation work arrays are sized from the totals.
Imports System.Drawing.Drawing2D

Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    Private Sub Form4_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        g = PictureBox1.CreateGraphics()
        tb_command.Text = "Delaunay三角形網格自動生成  "
    End Sub

    Private Sub Eenter_Click(sender As Object, e As EventArgs) Handles Eenter.Click

        Dim ff As String

        ff = Fname.Text
        ' The old image is disposed before being replaced, so each click releases the bitmap and
        ' file that Image.FromFile holds.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        PictureBox1.Image = Image.FromFile(ff)

        Mapname = Map.Text
        Dirname = Folder.Text
        ' Empty or non-numeric text ends here, as Integer.Parse would throw. Values outside 1 to 5
        ' leave tb_command1 unchanged.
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


        DimensionData()

        ' These bounds are read only after DimensionData has run, so the call must stay above the
        ' ReDims.
        ReDim x_innNode(Maxbound), y_innNode(Maxbound), z_innNode(Maxbound), innerNodeNo(Maxbound)
        ReDim x_point(MaxPointN), y_point(MaxPointN), z_point(MaxPointN)
        ReDim pointNo(MaxPointN)
        ReDim outerbound(Maxbound)

        ReDim innerboundNo(maxlayoutline, MaxcounterN), innerboundN(maxlayoutline), outerboundNo(Maxbound)

        ReDim layout_dki(maxlayoutline), contour_dki(MaxcounterN), quaynode_dki(maxlayoutline), innerbound_dki(maxlayoutline)

        ReDim x_layout(maxlayoutline, Maxbound), y_layout(maxlayoutline, Maxbound), z_layout(maxlayoutline, Maxbound)
        ReDim x_contour(Maxcounterline, MaxcounterN), y_contour(Maxcounterline, MaxcounterN), z_contour(Maxcounterline, MaxcounterN)

        ReDim x_innBound(maxlayoutline, Maxbound), y_innBound(maxlayoutline, Maxbound), z_innBound(maxlayoutline, Maxbound)

        ReDim x_outBound(Maxbound), y_outBound(Maxbound), z_outBound(Maxbound)

        ReDim x_quaynode(maxlayoutline, Maxbound), y_quaynode(maxlayoutline, Maxbound), z_quaynode(maxlayoutline, Maxbound)

        ReDim x(MaxAll), y(MaxAll), z(MaxAll)

        ' Counters are zeroed on every click, before the generation calls run.
        NODE = 0
        NELM = 0
        xc = 0
        yc = 0
        nin = 0


        TerrianGenData()

        NodeGenData()

        ' For example, layoutline = 3 gives nin = 2. Then innerbound_dki(1) = quaynode_dki(2) and
        ' innerbound_dki(2) = quaynode_dki(3). With one layer or none, nin stays 0 and the loop is
        ' skipped.
        If layoutline > 1 Then
            nin = layoutline - 1 '總層數-1
        End If
        If Not nin = 0 Then
            For i = 1 To nin
                innerbound_dki(i) = quaynode_dki(i + 1)
            Next i
        End If

        boundtotalN = outerboundN + innboundtotalN

        innertotalN = innerNodeN + pointN

        ' For example, outerboundN 40 + innboundtotalN 20 + innerNodeN 30 + pointN 10 gives totalN
        ' 100.
        totalN = boundtotalN + innertotalN

        ' The two pairs are reciprocals: crtx 600 with x_length 300 gives Xscale 2 and xkgein 0.5.
        Xscale = crtx / x_length
        Yscale = crty / y_length
        xkgein = x_length / crtx
        ykgein = y_length / crty

        ' Nx grid points split crtx into Nx - 1 gaps, so Nx 11 over 600 gives dx 60. ds is the
        ' cell diagonal.
        dy = crty / (Ny - 1)
        dx = crtx / (Nx - 1)
        ds = Math.Sqrt(dx * dx + dy * dy)

        tb_outboundN.Text = CStr(outerboundN)
        tb_innboundN.Text = CStr(innboundtotalN)
        tb_innerNodeN.Text = CStr(innerNodeN)
        tb_point.Text = CStr(pointN)
        tb_totalN.Text = CStr(totalN)

        ' With totalN 100, NT21 is 201, and the per-node work arrays are sized from it.
        NT21 = 2 * totalN + 1
        ked = NT21
        ReDim VV(NT21 + 0, 3), AD(NT21 + 0, 3), mVV(NT21 + 0, 4), ihen(2 * lte + 1 + 0, 2), id(NT21 + 0)
        ReDim nei(NT21 + 0, kcm + 0), fix(totalN + 0), areaNo(NT21 + 0), iena(lte + 0, 3)

        ReDim ienb(lte + 0, 3), enb(lte + 0, 3), jeea(lte + 0, 3), jeeb(lte + 0, 3)
        ReDim nsra(lte + 2 + 0), nsrb(lte + 2 + 0), jhen(2 * lte + 1 + 0), iad(2 * lte + 1 + 0), ien(lte + 0, 3), jee(lte + 0, 3)
        ReDim jstack(lte + 2 + 0), jnb(NT21), fix(totalN + 0), nedg(NT21)
        ReDim kstack(NT21), stack(totalN), kv(NT21), ibr(NT21), adres(totalN + 3), ringEnd(totalN + 3), mapp(NT21)
        ReDim area(totalN + 3), angl(NT21)
        ReDim list(totalN)

        tb_command1.Text = "確定基本資料"


    End Sub

End Class
