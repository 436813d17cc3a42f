' Loads the triangulation node set for one face of the model, chosen by Boundary 1 to 5, from text
' files whose names start with Mapname, and fills the form's shared count, number and coordinate
' arrays. NodeGenData first reads a combined totalNode file: a header of counts, the node counts
' per layout line, then node numbers and x, y, z coordinates block by block in the order outer
' boundary, inner boundaries, inner nodes, points. It then reopens the per-category files, filling
' each category's own coordinate arrays and replacing the node numbers read earlier. A separate
' click handler clears the face box and hides the triangulation form.
Imports System.Drawing.Drawing2D

Partial Public Class Form4
    Inherits System.Windows.Forms.Form

#Region "TriAngle NodeGen Routine"

    '節点データの読み込みルーチン
    Private Sub NodeGenData()

        ' Each face value 1 to 5 picks one file suffix; any other value leaves fname2 as it was,
        ' so the previously used file name would be opened.
        If Boundary = 1 Then
            fname2 = Mapname & ".totalNode_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".totalNode_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".totalNode_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".totalNode_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".totalNode_left"
        End If
        ' File number 2 is reused for several files below, so each FileOpen on it must be matched
        ' by FileClose before that number is opened again.
        FileOpen(2, fname2, OpenMode.Input)


        ' The header is eleven lines in fixed order with one count per line; only the first
        ' comma-separated field is used, and Val turns a non-numeric field into 0.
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

        '投影面積算定に仮設亜間を使用するため
        harborN3 = quaynode_dki(1)

        ' Ny must be at least 2. Example: crty 100 and Ny 11 give dy 10; with x_length twice
        ' y_length, dx is 20; crtx 150 gives Nx = 150 \ 20 + 1 = 8, and dx becomes 150 / 7, about
        ' 21.43, so crtx splits into equal steps.
        dy = crty / (Ny - 1)
        dx = dy * (x_length / y_length)
        Nx = (crtx \ dx) + 1
        dx = crtx / (Nx - 1)

        '岸壁法線の亜間数及び延長
        If layoutline > 1 Then
            ' Inner boundary k, for k from 1 to nin, takes its node count from quaynode_dki(k +
            ' 1), and innerboundNo stores layout line i under index i - 1.
            For i = 2 To layoutline
                str = LineInput(2)
                substr = Split(str, ",")
                quaynode_dki(i) = Val(substr(0))
            Next
        End If

        ' innboundtotalN comes from the header rather than being summed from quaynode_dki, so the
        ' block offsets below depend on the file keeping the two in agreement.
        boundtotalN = outerboundN + innboundtotalN
        innertotalN = innerNodeN + pointN

        totalN = boundtotalN + innertotalN

        ' Node numbers come in the same block order as the coordinates further down; a block with
        ' a count of 0 reads no lines.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next

        If layoutline > 1 Then
            For i = 2 To layoutline
                For dki = 1 To quaynode_dki(i)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    innerboundNo(i - 1, dki) = Val(substr(0))
                Next
            Next
        End If


        If innerNodeN <> 0 Then
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next
        End If


        If pointN <> 0 Then
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next
        End If


        ' All coordinates go into one x, y, z array indexed 1 to totalN, each block after the ones
        ' before it; every line needs at least three fields, or indexing substr fails.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x(i) = Val(substr(0))
            y(i) = Val(substr(1))
            z(i) = Val(substr(2))
        Next

        ' Example: outerboundN 40 with inner boundary counts 5 and 3 puts the first boundary at
        ' indices 41 to 45 and the second at 46 to 48, as ii advances by each count.
        If nin <> 0 Then
            tmp = outerboundN
            ii = 0
            For i = 1 To nin
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x(ii + dki + tmp) = Val(substr(0))
                    y(ii + dki + tmp) = Val(substr(1))
                    z(ii + dki + tmp) = Val(substr(2))
                Next
                ii += quaynode_dki(i + 1)
            Next
        End If

        If innerNodeN <> 0 Then
            ' Inner nodes start after all boundary nodes, so with outerboundN 40 and
            ' innboundtotalN 8 the first inner node lands at index 49.
            tmp = outerboundN + innboundtotalN
            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x(i + tmp) = Val(substr(0))
                y(i + tmp) = Val(substr(1))
                z(i + tmp) = Val(substr(2))
            Next
        End If

        If pointN <> 0 Then

            ' Points follow the inner nodes, completing the combined list up to totalN.
            tmp = outerboundN + innboundtotalN + innerNodeN
            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                x(i + tmp) = Val(substr(0))
                y(i + tmp) = Val(substr(1))
                z(i + tmp) = Val(substr(2))
            Next
        End If

        FileClose(2)

#Region "アウターバウンドデータの読み込み"

        If Boundary = 1 Then
            fname2 = Mapname & ".outerBound_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".outerBound_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".outerBound_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".outerBound_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".outerBound_left"
        End If
        FileOpen(2, fname2, OpenMode.Input)

        ' Outer boundary coordinates also get their own arrays, read from a file that must hold at
        ' least outerboundN lines.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            x_outBound(i) = Val(substr(0))
            y_outBound(i) = Val(substr(1))
            z_outBound(i) = Val(substr(2))
        Next

        FileClose(2)

#End Region

#Region "インナーバウンドデータの読み込み NODE_No対応"

        If Boundary = 1 Then
            fname2 = Mapname & ".outerBound_No_surface"
        End If
        If Boundary = 2 Then
            fname2 = Mapname & ".outerBound_No_bed"
        End If
        If Boundary = 3 Then
            fname2 = Mapname & ".outerBound_No_board"
        End If
        If Boundary = 4 Then
            fname2 = Mapname & ".outerBound_No_right"
        End If
        If Boundary = 5 Then
            fname2 = Mapname & ".outerBound_No_left"
        End If
        FileOpen(2, fname2, OpenMode.Input)

        ' These numbers overwrite the outerboundNo values read from the combined file.
        For i = 1 To outerboundN
            str = LineInput(2)
            substr = Split(str, ",")
            outerboundNo(i) = Val(substr(0))
        Next

        FileClose(2)

        If nin <> 0 Then
            For i = 1 To nin
                str = CStr(i)
                ' Only the surface and the bed have inner boundaries: faces 3 to 5 save NIN 0.
                If Boundary = 1 Then
                    fname2 = Mapname & "_" & str & ".innerBound_surface"
                End If
                If Boundary = 2 Then
                    fname2 = Mapname & "_" & str & ".innerBound_bed"
                End If

                FileOpen(2, fname2, OpenMode.Input)
                ' Each inner boundary has its own file, numbered by i in the name, with
                ' quaynode_dki(i + 1) coordinate lines.
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(2)
                    substr = Split(str, ",")
                    x_innBound(i, dki) = Val(substr(0))
                    y_innBound(i, dki) = Val(substr(1))
                    z_innBound(i, dki) = Val(substr(2))
                Next
                FileClose(2)
            Next

            For i = 1 To nin
                str = CStr(i)
                If Boundary = 1 Then
                    fname3 = Mapname & "_" & str & ".innerBound_No_surface"
                End If
                If Boundary = 2 Then
                    fname3 = Mapname & "_" & str & ".innerBound_No_bed"
                End If

                ' The number lists use file number 3 and fname3, apart from the coordinate files;
                ' innerboundNo(i, dki) read here replaces what the combined file stored for that
                ' index.
                FileOpen(3, fname3, OpenMode.Input)
                For dki = 1 To quaynode_dki(i + 1)
                    str = LineInput(3)
                    substr = Split(str, ",")
                    innerboundNo(i, dki) = Val(substr(0))
                Next
                FileClose(3)
            Next
        End If

#End Region

#Region "インナーノードデータの読み込み Node_No対応"

        If innerNodeN <> 0 Then

            If Boundary = 1 Then
                fname2 = Mapname & ".innerNode_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerNode_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerNode_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerNode_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerNode_left"

            FileOpen(2, fname2, OpenMode.Input)

            ' Inner node coordinates fill their own arrays, and the following number file replaces
            ' innerNodeNo from the combined file.
            For j = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                x_innNode(j) = Val(substr(0))
                y_innNode(j) = Val(substr(1))
                z_innNode(j) = Val(substr(2))
            Next

            FileClose(2)

            If Boundary = 1 Then
                fname2 = Mapname & ".innerNode_No_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerNode_No_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerNode_No_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerNode_No_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerNode_No_left"

            FileOpen(2, fname2, OpenMode.Input)

            For i = 1 To innerNodeN
                str = LineInput(2)
                substr = Split(str, ",")
                innerNodeNo(i) = Val(substr(0))
            Next

            FileClose(2)

        End If

#End Region

#Region "ポイントデータの読み込み Node_No対応"

        If pointN <> 0 Then
            If Boundary = 1 Then
                fname2 = Mapname & ".innerPoint_surface"
            End If
            If Boundary = 2 Then
                fname2 = Mapname & ".innerPoint_bed"
            End If
            If Boundary = 3 Then fname2 = Mapname & ".innerPoint_board"
            If Boundary = 4 Then fname2 = Mapname & ".innerPoint_right"
            If Boundary = 5 Then fname2 = Mapname & ".innerPoint_left"

            FileOpen(2, fname2, OpenMode.Input)
            ' This file opens with its own point count, which replaces pointN for the loops here;
            ' innertotalN and totalN keep the value from the combined header.
            str = LineInput(2)
            substr = Split(str, ",")
            pointN = Val(substr(0))


            For i = 1 To pointN
                str = LineInput(2)
                substr = Split(str, ",")
                x_point(i) = Val(substr(0))
                y_point(i) = Val(substr(1))
                z_point(i) = Val(substr(2))
            Next

            FileClose(2)

            If Boundary = 1 Then
                fname3 = Mapname & ".innerPoint_No_surface"
            End If
            If Boundary = 2 Then
                fname3 = Mapname & ".innerPoint_No_bed"
            End If
            If Boundary = 3 Then fname3 = Mapname & ".innerPoint_No_board"
            If Boundary = 4 Then fname3 = Mapname & ".innerPoint_No_right"
            If Boundary = 5 Then fname3 = Mapname & ".innerPoint_No_left"

            FileOpen(3, fname3, OpenMode.Input)
            ' The number file repeats the count, so pointN ends up holding this last value read.
            str = LineInput(3)
            substr = Split(str, ",")
            pointN = Val(substr(0))

            For i = 1 To pointN
                str = LineInput(3)
                substr = Split(str, ",")
                pointNo(i) = Val(substr(0))
            Next

            FileClose(3)

        End If

#End Region

    End Sub

#End Region

    Private Sub EndTriAngle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EndTriAngle.Click
        ' The form is hidden rather than closed, so its instance and field values remain, and the
        ' face box is cleared first.
        tb_Boundary.Text = ""
        Form1.Form_TriAngle.Hide()
    End Sub

End Class
