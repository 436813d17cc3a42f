' Declares a Windows Forms window whose designer-managed components are released in Dispose, plus
' many public fields that outside code can read and set directly. The fields hold drawing tools,
' file and map names, grid sizes and scales, and fixed-size integer and double arrays for layout,
' quay and contour point sets. No method in this part fills or reads the fields, so any order of
' use is set by the code that touches them.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only when disposing is True, meaning an explicit Dispose
            ' call rather than finalization.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Sitting in Finally, the base disposal still runs if disposing the components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public g As Graphics 'グラフィクスオブジェクト
    Public brush As New SolidBrush(Color.Red)
    Public myfont As New Font("Century", 10, FontStyle.Italic)
    Public fname1, fname2, fname3, fname0, fname4, fname5, fname6, fname7, fname8, fname9 As String
    Public str1 As String
    Public pen As New Pen(Color.Black, 2)
    Public FileName, Mapname, Harbor, Dirname As String
    Public dot As Integer = 2
    Public crtx, crty, i, j, xc, yc, xc1, yc1 As Integer
    Public proce_num, dkiii, ppx, ppy, plotYN, layoutcount As Integer
    Public ix1, iy1, ix2, iy2 As Integer
    Public x1, x2, y1, y2 As Double
    Public dxGrid, dyGrid, distance As Double
    Public dki, layoutline_renew, layoutline_append, NxGrid, NyGrid, ix, iy, dkii, xi, yi As Integer
    Public lati_x, long_y, x_length, y_length, Xscale, Yscale, dep As Double
    Public Depth(,) As Double
    Public depStart, quayHeight As Double
    Public str, D, num_area, ratio As String
    Public contourline_renew, contourline_append, procedure, layoutlne_renew, layoutlne_append As Integer
    Public dis, c1, c2, indexD, zz, cutoff, ave As Double
    Public contourline, layoutline As Integer
    Public xr_a, yr_a, r1, r2, tx, ty, depth_xy As Double
    Public substr() As String
    ''' <summary>
    ''' VB array sizes are upper bounds, so layout_dki(10) holds 11 counters, indexed 0 to 10.
    ''' </summary>
    Public layout_dki(10), contour_dki(100), quaynode_dki(10) As Integer
    ''' <summary>
    ''' Two-dimensional bounds give 11 rows of 1001 integer coordinates each.
    ''' </summary>
    Public x_layout(10, 1000), y_layout(10, 1000) As Integer
    Public x_quaydepth(10, 1000), y_quaydepth(10, 1000) As Integer
    Public x_quaynode(10, 1000), y_quaynode(10, 1000) As Integer
    ''' <summary>
    ''' Contour arrays allow 101 lines of 501 points.
    ''' </summary>
    Public x_contour(100, 500), y_contour(100, 500) As Integer
    Public z_layout(10, 1000), z_contour(100, 500) As Double
    Public z_quaydepth(10, 1000), z_quaynode(10, 1000) As Double
    Public x, y, z, Xe, Ye, Ze, a, b, c, z1, xx, yy As Double
    Public xx1, yy1, xx2, yy2, Sx0, Sy0, Sx, Sy As Integer
    Public R, Dummy, Ls, Le As Double
    ''' <summary>
    ''' 9.81 is stored boxed as a Double inside Object, so arithmetic on gr is resolved at run time.
    ''' </summary>
    Public gr As Object = 9.81
    Public ratio1 As Double = 10
    Public time, retZ, theta, phi, SinTheta, CosTheta, SinPhi, CosPhi, STheta, CTheta As Double

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
