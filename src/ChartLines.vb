Module ChartLines
    ''' <summary>
    ''' Draws the chart's harbour (layout) lines and contour lines that Form2 wrote, from
    ''' Mapname_N.layout (N = 1..layoutline, layout_dki(N) lines of x,y,z) and Mapname_N.contour
    ''' (N = 1..contourline, contour_dki(N) lines), in the colours of Form2's Plot.
    ''' </summary>
    Public Sub PlotChartLines(g As Graphics, Mapname As String, layoutline As Integer, layout_dki() As Integer,
                              contourline As Integer, contour_dki() As Integer)
        For i As Integer = 1 To layoutline
            PlotLineFile(g, New Pen(Color.Gray, 2), Mapname & "_" & i & ".layout", layout_dki(i))
        Next i
        For i As Integer = 1 To contourline
            PlotLineFile(g, New Pen(Color.LightGreen, 1), Mapname & "_" & i & ".contour", contour_dki(i))
        Next i
    End Sub

    ' Segments join consecutive points, as in Form2's Plot.
    Private Sub PlotLineFile(g As Graphics, pen As Pen, fname As String, n As Integer)
        Dim substr() As String, x1, y1, x2, y2 As Single
        Dim fn As Integer = FreeFile()
        FileOpen(fn, fname, OpenMode.Input)
        For dki As Integer = 1 To n
            substr = Split(LineInput(fn), ",")
            x2 = Val(substr(0)) : y2 = Val(substr(1))
            If dki > 1 Then g.DrawLine(pen, x1, y1, x2, y2)
            x1 = x2 : y1 = y2
        Next dki
        FileClose(fn)
    End Sub
End Module
