' Form4 prunes, draws, saves and reloads a triangular mesh, and holds helper routines for building
' it. All routines share module-level state: VV holds each element's three corner nodes, AD the
' element across each edge, x/y/z the node coordinates, and jnb/nei each node's count and list of
' attached elements. TriAngleSave writes the mesh to a text file chosen by Boundary, and
' TriAngleData reads it back line for line in the same order, both using file number 4. The lookup
' and list helpers report a failure by setting tb_command1 and closing the form, then still return
' to their caller.
Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    'TriangleNode

    Private Sub RemoveOut_Click(sender As Object, e As EventArgs) Handles RemoveOut.Click
        ' NodeGenData refreshes the node data first, then each element is tested against the
        ' boundary points.
        Call NodeGenData()    '資料GENdata()
        ' add holds each node's surviving element list while it is rebuilt, and its second
        ' dimension of 50 caps how many elements per node can be kept. poly uses indices 1 to 3
        ' only.
        Dim poly(3) As Point, gg As Point, add(NODE, 50) As Integer, m As Integer
        For j = 1 To NELM
            '每次比較都是自己的三個點集合
            node1 = VV(j, 1) : node2 = VV(j, 2) : node3 = VV(j, 3)     'node1, node2, node3 = VV(j to 3), NELM = VV 
            ' Elements touching a node numbered above totalN are cleared. A cleared element has
            ' zero in all three VV slots, which is what the neighbor rebuild below tests for.
            If node1 > totalN Or node2 > totalN Or node3 > totalN Then
                For k = 1 To 3
                    VV(j, k) = 0
                    AD(j, k) = 0
                Next
            End If
            kx1 = x(node1) : ky1 = y(node1) : poly(1) = New Point(kx1, ky1)
            kx2 = x(node2) : ky2 = y(node2) : poly(2) = New Point(kx2, ky2)
            kx3 = x(node3) : ky3 = y(node3) : poly(3) = New Point(kx3, ky3)
            ' m counts matches of the three corners against the coordinates of nodes 1 to
            ' boundtotalN, so a corner equal to two such points counts twice.
            m = 0    '與邊界上的相同點數
            '逆時針第1個點(x(k),y(k))(x(k+1),y(k+1)),第2 Then ...轉一圈,第3 Then 
            For k = 1 To 3
                For i = 1 To boundtotalN
                    kxx = x(i) : kyy = y(i) : gg = New Point(kxx, kyy)
                    If poly(k) = gg Then m = m + 1    '與邊界上的相同點數
                Next
            Next
            ' When all three corners lie on boundary points the element is cleared, except for the
            ' two listed node triples. And binds tighter than Or, so the test reads
            ' (outerboundN,1,2) or (pseudoN1+1,pseudoN1-1,pseudoN1). Example: corners 5,6,7 all
            ' matching boundary points are not an exception, so VV and AD for that element become
            ' 0.
            If m = 3 Then
                If node1 = outerboundN And node2 = 1 And node3 = 2 Or
           node1 = pseudoN1 + 1 And node2 = pseudoN1 - 1 And node3 = pseudoN1 Then
                Else
                    For k = 1 To 3 : VV(j, k) = 0 : AD(j, k) = 0 : Next '三角形元素邊上有3個點
                End If
            End If
        Next
        ' Compacts each node's element list, keeping only elements whose three vertices are
        ' nonzero. jnb shrinks to the kept count, and nei entries past it are left unchanged.
        For i = 1 To NODE    '=EmptyNeibor
            ielm = 0
            For j = 1 To jnb(i)    '與第i個節點連接的元素數
                k = nei(i, j) : node1 = VV(k, 1) : node2 = VV(k, 2) : node3 = VV(k, 3)
                If node1 <> 0 And node2 <> 0 And node3 <> 0 Then
                    ielm += 1 : add(i, ielm) = nei(i, j)
                End If
            Next
            jnb(i) = ielm    '這個i他連接的元素數
        Next
        For i = 1 To NODE
            For j = 1 To jnb(i)    '與第i個節點連接的元素的三個節點集合
                nei(i, j) = add(i, j)
            Next
        Next
        tb_command1.Text = "去除不必要三角形元素"
    End Sub

    Private Sub TriAngleplot_Click(sender As Object, e As EventArgs) Handles Triplot.Click
        ' Reloads the mesh from the saved file, so the plot shows the saved mesh, which overwrites
        ' the arrays in memory.
        Call TriAngleData()

        myfont = New Font("Century", 5, FontStyle.Italic)
        ' Only an entry of 1 turns labels on. An empty entry offers to quit, and answering No
        ' continues with Val of the empty text, which is 0, so labels stay off.
        str = InputBox("是否顯示元素編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then Exit Sub
        End If
        plotYN = Val(str)
        Dim poly(3) As Point
        pen.Width = 1

        brush.Color = Color.Green
        For ne = 1 To NELM
            ' node4 repeats node1 so the four-point polygon ends where it started.
            node1 = VV(ne, 1) : node2 = VV(ne, 2) : node3 = VV(ne, 3) : node4 = VV(ne, 1)
            kxx1 = x(node1) : kyy1 = y(node1) : poly(0) = New Point(kxx1, kyy1)
            kxx2 = x(node2) : kyy2 = y(node2) : poly(1) = New Point(kxx2, kyy2)
            kxx3 = x(node3) : kyy3 = y(node3) : poly(2) = New Point(kxx3, kyy3)
            kxx4 = x(node4) : kyy4 = y(node4) : poly(3) = New Point(kxx4, kyy4)
            pen.Color = Color.Gray : brush.Color = Color.Brown
            g.DrawPolygon(pen, poly)
            ' The label sits at the centroid: corners (0,0),(30,0),(0,30) give (10,10).
            xx = (x(node1) + x(node2) + x(node3)) / 3 : yy = (y(node1) + y(node2) + y(node3)) / 3
            If plotYN = 1 Then g.DrawString(CStr(ne), CType(myfont, Font), brush, CSng(xx), CSng(yy))
        Next
        brush.Color = Color.Blue
        ' The same prompt rule applies to node numbers, which are drawn in blue at each node's own
        ' coordinates.
        str = InputBox("是否顯示節點編號", "是：1 否：0", 0)
        If str = "" Or Len(Trim(str)) = 0 Then
            If MsgBox("未輸入資料，是否結束？", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "結束詢問") = MsgBoxResult.Yes Then Exit Sub
        End If
        plotYN = Val(str)
        For i = 1 To NODE
            kxx1 = x(i) : kyy1 = y(i)
            If plotYN = 1 Then g.DrawString(CStr(i), CType(myfont, Font), brush, CSng(kxx1), CSng(kyy1))
        Next
        tb_command1.Text = "三角形元素網格繪製"
    End Sub

    Private Sub TriAngleSave_Click(sender As Object, e As EventArgs) Handles TriSave.Click
        Call TerrianGenData()
        Call NodeGenData()
        ' Boundary picks the file suffix, and a value outside 1 to 5 leaves fname4 as it was.
        If Boundary = 1 Then fname4 = Mapname + ".TriDATA_surface"
        If Boundary = 2 Then fname4 = Mapname + ".TriDATA_bed"
        If Boundary = 3 Then fname4 = Mapname + ".TriDATA_board"
        If Boundary = 4 Then fname4 = Mapname + ".TriDATA_right"
        If Boundary = 5 Then fname4 = Mapname + ".TriDATA_left"
        FileOpen(4, fname4, OpenMode.Output)

        ' TriAngleData reads lines back in the order written here: nine counts, then layoutline
        ' quay nodes, then NELM lines each of VV, AD and areaNo, then NODE lines of coordinates
        ' and fix, then NODE jnb lines, then jnb(i) nei lines per node. The leading fields carry
        ' the data, and the trailing index and label fields are not parsed on reading.
        PrintLine(4, NODE & ",NODE")    'TRIANGLE NODE 
        PrintLine(4, NELM & ",NELM")
        PrintLine(4, nin & ",nin")
        PrintLine(4, outerboundN & ",outerboundN")    'terradata
        PrintLine(4, innboundtotalN & ",innboundtotalN")
        PrintLine(4, innerNodeN & ",innerNodeN")
        PrintLine(4, pointN & ",pointN")
        PrintLine(4, totalN & ",totalN")
        PrintLine(4, layoutline & ",layoutline")
        For i = 1 To layoutline : PrintLine(4, quaynode_dki(i) & ",quaynode_dki(," & i & ",)") : Next

        For i = 1 To NELM : PrintLine(4, VV(i, 1) & "," & VV(i, 2) & "," & VV(i, 3) & "," & i & ",VV") : Next
        For i = 1 To NELM : PrintLine(4, AD(i, 1) & "," & AD(i, 2) & "," & AD(i, 3) & "," & i & ",AD") : Next
        For i = 1 To NELM : PrintLine(4, areaNo(i) & "," & i & ",areaNo") : Next

        For i = 1 To NODE : PrintLine(4, x(i) & "," & y(i) & "," & z(i) & "," & fix(i) & "," & i & ",XYZ-Real") : Next
        For i = 1 To NODE : PrintLine(4, jnb(i) & "," & i & ",JNB") : Next
        For i = 1 To NODE : For j = 1 To jnb(i) : PrintLine(4, nei(i, j) & "," & i & "," & j & ",NEI") : Next : Next
        FileClose(4)
        tb_command1.Text = "三角形元素存檔"
    End Sub

    Private Sub TriAngleData()
        ' The generation routines run first, then every count and array below is overwritten from
        ' the file.
        Call TerrianGenData()
        Call NodeGenData()
        If Boundary = 1 Then fname4 = Mapname + ".TriDATA_surface"
        If Boundary = 2 Then fname4 = Mapname + ".TriDATA_bed"
        If Boundary = 3 Then fname4 = Mapname + ".TriDATA_board"
        If Boundary = 4 Then fname4 = Mapname + ".TriDATA_right"
        If Boundary = 5 Then fname4 = Mapname + ".TriDATA_left"
        FileOpen(4, fname4, OpenMode.Input)
        Try

            str = LineInput(4) : substr = Split(str, ",") : NODE = Val(substr(0))    'TRIANGLE NODE 
            str = LineInput(4) : substr = Split(str, ",") : NELM = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : nin = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : outerboundN = Val(substr(0))    'terradata
            str = LineInput(4) : substr = Split(str, ",") : innboundtotalN = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : innerNodeN = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : pointN = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : totalN = Val(substr(0))
            str = LineInput(4) : substr = Split(str, ",") : layoutline = Val(substr(0))
            '這邊跟著PLOT_GRID()一起看
            For i = 1 To layoutline : str = LineInput(4) : substr = Split(str, ",") : quaynode_dki(i) = Val(substr(0)) : Next
            ' VV and AD take the text fields through implicit conversion, while coordinates go
            ' through CInt, which rounds to whole numbers.
            For i = 1 To NELM : str = LineInput(4) : substr = Split(str, ",") : VV(i, 1) = substr(0) : VV(i, 2) = substr(1) : VV(i, 3) = substr(2) : Next
            For i = 1 To NELM : str = LineInput(4) : substr = Split(str, ",") : AD(i, 1) = substr(0) : AD(i, 2) = substr(1) : AD(i, 3) = substr(2) : Next
            For i = 1 To NELM : str = LineInput(4) : substr = Split(str, ",") : areaNo(i) = Val(substr(0)) : Next
            For i = 1 To NODE : str = LineInput(4) : substr = Split(str, ",") : x(i) = CInt(substr(0)) : y(i) = CInt(substr(1)) : z(i) = CInt(substr(2)) : fix(i) = substr(3) : Next
            For i = 1 To NODE : str = LineInput(4) : substr = Split(str, ",") : jnb(i) = substr(0) : Next
            ' The number of nei lines per node comes from the jnb values just read, so the jnb
            ' block must come first in the file.
            For i = 1 To NODE : For j = 1 To jnb(i) : str = LineInput(4) : substr = Split(str, ",") : nei(i, j) = substr(0) : Next : Next
        Finally
            ' A short or malformed file still frees file number 4.
            FileClose(4)
        End Try
    End Sub

    Private Function Locate(xq As Double, yq As Double) As Integer
        Dim elm As Integer, k As Integer, kp As Integer
        ' Walk search starting from the last element. Whenever the query point lies strictly right
        ' of the directed edge from vertex k to the next vertex, it crosses to the element AD
        ' lists on that edge and restarts the test.
        elm = NELM
1:
        For i = 1 To 3
            k = VV(elm, i) : kp = VV(elm, i Mod 3 + 1)
            ' Fires when the cross product of (k−q) and (kp−q) is negative. Example: edge
            ' (0,0)→(10,0) with q=(5,−5) gives 5*5=25 on the left and (−5)*5=−25 on the right, so
            ' the walk moves across that edge.
            If (y(k) - yq) * (x(kp) - xq) > (x(k) - xq) * (y(kp) - yq) Then
                elm = AD(elm, i) : GoTo 1
            End If
        Next
        ' Reached only when q is left of or on all three edges.
        Locate = elm
    End Function

    Private Function Edge(jl As Integer, kp As Integer) As Integer
        ' Gives the slot 1 to 3 in which element jl's adjacency row holds kp. A miss shows an
        ' error and closes the form, and -1 is still returned.
        Edge = -1
        For i = 1 To 3
            If AD(jl, i) = kp Then Edge = i : Exit For
        Next
        If Edge = -1 Then
            tb_command1.Text = "發生錯誤中止執行Edge"
            Me.Close()
        End If
    End Function

    Private Function Jdge(jl As Integer, kp As Integer) As Integer
        ' Same slot lookup, made over the jee rows.
        Jdge = -1
        For i = 1 To 3
            If jee(jl, i) = kp Then Jdge = i : Exit For
        Next
        If Jdge = -1 Then
            tb_command1.Text = "發生錯誤中止執行Edge"
            Me.Close()
        End If
    End Function

    Private Function Push(jtem As Integer) As Integer
        ' Returns jtem while topstack is within maxstk, without changing topstack. On overflow the
        ' form closes and the result is the Integer default, 0.
        If maxstk < topstack Then
            tb_command1.Text = "發生錯誤中止執行 Ipush"
            Me.Close()
        Else
            Push = jtem
        End If
    End Function

    Private Function Neibor(m As Integer, jl As Integer) As Integer
        ' Finds the position of element jl in node m's list nei(m,1..jnb(m)). Decr uses it to find
        ' the entry to remove.
        Neibor = -1
        For i = 1 To jnb(m)
            If nei(m, i) = jl Then Neibor = i : Exit For
        Next
        If Neibor = -1 Then
            tb_command1.Text = "發生錯誤中止執行 Neibor"
            Me.Close()
        End If
    End Function
    'm節點的連接元素數jnb(m)
    Private Sub Incr(m As Integer, jl As Integer)
        ' Nodes numbered above totalN keep no element list. Going past kcm, the limit read by
        ' DimensionData, reports an error, but the write below still runs.
        If m <= totalN Then
            jnb(m) += 1
            If jnb(m) > kcm Then
                tb_command1.Text = "發生錯誤中止執行Incr"
                Me.Close()
            End If
            nei(m, jnb(m)) = jl
        End If
    End Sub

    Private Sub Decr(m As Integer, jl As Integer)
        If m <= totalN Then
            inb = Neibor(m, jl)
            ' Shifts later entries down to close the gap. Example: list 4,9,12 with jl=9 gives
            ' inb=2, then 4,12, with the old last slot set to 0 and jnb at 2.
            For i = inb To jnb(m) - 1
                nei(m, i) = nei(m, i + 1)
            Next
            nei(m, jnb(m)) = 0
            jnb(m) -= 1
            ' A node left with no attached element is treated as an error.
            If jnb(m) = 0 Then
                tb_command1.Text = "發生錯誤中止執行Decr"
                Me.Close()
            End If
        End If

    End Sub

    Private Function Swap(x1 As Double, y1 As Double, x2 As Double, y2 As Double,
        x3 As Double, y3 As Double, xq As Double, yq As Double) As Integer
        Dim x1q As Double, x31 As Double, x2q As Double, y1q As Double, y31 As Double, y2q As Double, x32 As Double, y32 As Double
        Dim Angle1, Angle2, Sine1, Sine2 As Double

        ' Builds vectors from (x3,y3) and from (xq,yq) to points 1 and 2. Their dot products give
        ' the cosines, and their cross products the sines, of the angles at those two points, each
        ' scaled by positive lengths.
        x31 = x1 - x3 : y31 = y1 - y3
        x32 = x2 - x3 : y32 = y2 - y3
        x1q = x1 - xq : y1q = y1 - yq
        x2q = x2 - xq : y2q = y2 - yq
        Angle1 = x31 * x32 + y31 * y32
        Angle2 = x2q * x1q + y1q * y2q
        If Angle1 >= 0 And Angle2 >= 0 Then jswap = 0   ' jswap三角形Swap 1;需要 0;不需要
        If Angle1 < 0 And Angle2 < 0 Then jswap = 1    '-- 1;需要 0;不需要
        Sine1 = x31 * y32 - x32 * y31
        Sine2 = x2q * y1q - x1q * y2q
        ' This sum has the sign of the sine of the two angles added together, with both sines
        ' positive for the expected corner order. A negative value means the angles add to more
        ' than 180 degrees, so the result is 1 (swap needed), otherwise 0.
        If Sine1 * Angle2 + Sine2 * Angle1 < 0 Then jswap = 1
        If Sine1 * Angle2 + Sine2 * Angle1 >= 0 Then jswap = 0

        Swap = jswap
    End Function

    Private Function Vert(jl As Integer, kp As Integer) As Integer
        ' Gives the slot 1 to 3 at which node kp is a corner of element jl, with the same error
        ' handling as Edge.
        Vert = -1
        For i = 1 To 3
            If VV(jl, i) = kp Then Vert = i : Exit For
        Next
        If Vert = -1 Then
            tb_command1.Text = "發生錯誤中止執行 Ivert"
            Me.Close()
        End If
    End Function

    Private Sub DimensionData()
        ' Reads nine limits from Mapname.Dimension, one per line, each from the first field. kcm
        ' is the per-node element limit that Incr checks.
        fname2 = Mapname + ".Dimension"
        FileOpen(2, fname2, OpenMode.Input)
        str = LineInput(2) : substr = Split(str, ",") : maxlayoutline = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : Maxnode = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : Maxbound = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : Maxcounterline = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : MaxPointN = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : MaxcounterN = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : MaxAll = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : kcm = Val(substr(0))
        str = LineInput(2) : substr = Split(str, ",") : lte = Val(substr(0))
        FileClose(2)
    End Sub
End Class
