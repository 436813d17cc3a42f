' Declares a Windows Forms window that holds a large pool of public state: drawing objects, many
' integer counters and indices, double coordinates and scale factors, file-name strings, and one-
' and two-dimensional coordinate and depth arrays. Because every field is Public, any code holding
' a reference to the form can read or change them. Fields with initializers (brush, pen, myfont,
' dot, alpha, pi, pi2 and the three corner arrays) are set when the form is constructed, before
' InitializeComponent runs. Every other array here stays Nothing until it is sized with ReDim or
' assigned. The constructor only builds the controls, and Dispose releases the component container
' before the base form.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices.ComTypes


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form3
    Inherits System.Windows.Forms.Form

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The controls are declared WithEvents so that Handles clauses can bind to their events.
    ''' </summary>
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents tb_Nyb As TextBox
    Friend WithEvents tb_Nxb As TextBox
    Friend WithEvents Label59 As Label
    Friend WithEvents tb_Nch As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents tb_Nzone As TextBox

    ''' <summary>
    ''' Starts as Nothing and must be assigned a Graphics before anything draws through it.
    ''' </summary>
    Public g As System.Drawing.Graphics
    Public brush As New System.Drawing.SolidBrush(Color.Red)
    Public pen As New System.Drawing.Pen(Color.Black, 2)
    ''' <summary>
    ''' Declared without an As clause, so the field's type is Object and the Font it holds is
    ''' reached through late binding.
    ''' </summary>
    Public myfont = New Font("Century", 8, FontStyle.Italic)
    Public xc, yc As Integer
    Public crtx, crty As Integer
    Public Nx, Ny, Nxb, Nyb, NxGrid, NyGrid, kcm As Integer
    Public dxGrid, dyGrid As Double
    Public dot As Integer = 1
    ''' <summary>
    ''' Two-dimensional and unsized here, so it must be sized with ReDim before any element is read
    ''' or written.
    ''' </summary>
    Public Depth(,) As Double
    Public x_length, y_length As Double
    Public Xscale, Yscale As Double
    Public x1, x2, y1, y2 As Double
    Public x3, y3, xx, yy As Double
    Public x1n, x2n, y1n, y2n, x3n, y3n As Double
    Public chart, dir, str As String
    Public lte1, kte1, ked1, nelm1 As Integer
    Public inp As Integer
    Public q, jnode As Integer
    Public it As Integer
    Public plotYN, maxlayoutline, Maxbound As Integer
    Public lte As Integer
    Public NT21 As Integer
    Public ked As Integer
    Public nin As Integer
    Public NODE, push, ipick, ipoly, isearch As Integer
    Public A, B, C, i, j, k, nb, np As Integer
    Public ma, mb, mc, ms, mp, loc, topstack, maxstk, p As Integer
    Public innerNodeN, v1, v2, v3, iedge, L, R As Integer
    Public erA, erB, erL, iSwap, ia, ib As Integer
    Public jjj, ik, jk, ja, jb, mstk, nbr, df As Integer
    Public ielm, jelm, kelm, min As Integer
    Public jr, npa, npb As Integer
    Public nta, ntb, ltj As Integer
    Public lhn, nte, jg, vx, ips, ipg, va, vb, jvx, nnpl As Integer
    Public nbs, ix, ncount, vert, neibo, kk As Integer
    Public jl1, jl2, jl3, jr1, jr2, jr3, v4, jz, js, ndiv As Integer
    Public neib, inelm, lelm, kp, kedg, ledg, inb As Integer
    Public ka, kb, la, lb, itera, j1, j2, j3, j4 As Integer
    Public NELM, v, jn, ie1, ie2, ie3, jacia, jacib, inn1, inn2 As Integer
    Public ien1, ien2, nelt, ne As Integer
    Public kxx1, kyy1, kxx2, kyy2, kxx3, kyy3, kxx4, kyy4, tmp As Integer
    Public hsize As Integer
    Public vsize As Integer
    Public alpha As Double = 3
    ''' <summary>
    ''' Instance field initializers run in declaration order, so pi is set before pi2 uses it: pi2 =
    ''' 2 × 3.14159… ≈ 6.28319. If the two lines were swapped, pi2 would read pi while it was still
    ''' 0 and become 0.
    ''' </summary>
    Public pi As Double = Math.PI
    Public pi2 As Double = pi * 2
    Public node1 As Integer
    Public node2 As Integer
    Public node3 As Integer
    Public node4 As Integer
    Public check As Integer
    Public m As Integer
    Public n As Integer
    Public cgrax As Double
    Public cgray As Double
    Public area1, area2 As Double
    Public range As Double
    Public kxi, kxf, kyi, kyf As Integer
    Public axis As Integer
    Public xtemp, ytemp As Integer
    Public eps_num0 As Integer
    Public ii, ij, jj As Integer
    Public x_plot, y_plot As Integer

    Public MaxPointN As Integer
    Public Maxnode As Integer
    Public Maxcounterline, MaxcounterN, MaxAll As Integer
    Public px1, py1, px2, py2, px3, py3, px4, py4 As Double
    Public xpr1, ypr1, xpr2, ypr2, xpr3, ypr3, xpr4, ypr4 As Integer
    Public tmp2, xx4, yy4, xc4, yc4 As Double
    Public indexXY, amean, amin, amax, r1, r2, griddata As Double
    Public NT, ni_depth, nj_depth As Integer
    Public z_xy, ds, sqarea, long_chart, lati_chart, long_diag, lati_diag, mscale As Double
    Public dep, depth_xy, xkgein, ykgein, dx, dy, dxb, dyb As Double
    Public xj, xtmp, ytmp, s, xxl, yyl As Double
    Public procedure, xy_z As Double
    Public xgenten, ygenten, crtgx, crtgy, xcmin, xcmax, ycmin, ycmax As Integer
    Public tmp1, near, xx1, yy1, xx2, yy2, coastN, boundtotalN As Integer
    Public ppx, ppy, en, ppx1, ppy1, totalN, outerboundN As Integer
    Public pseudoN1, pseudoN2, harborN3, pseudoN4 As Integer
    Public innertotalN, Counter As Integer
    Public dki_inn, Boundary As Integer
    Public place As Boolean
    Public pointN As Integer
    Public ir As Integer
    Public contourline As Integer
    Public layoutline As Integer
    Public innN, innboundtotalN As Integer
    Public xr_a, yr_a As Double
    Public tx, ty, xtmp1, ytmp1, xtmp2, ytmp2, x_ref, y_ref As Double
    Public substr() As String

    Public FileName As String
    Public Mapname As String
    Public fname2 As String
    Public fname3 As String
    Public fname1 As String
    Public fname0 As String
    Public fname4 As String
    Public fname5 As String
    Public fname6 As String
    Public fname7 As String
    Public fname8 As String
    Public fname9 As String
    Public Harbor As String
    Public Dirname As String

    Public xc1 As Integer
    Public yc1 As Integer
    Public plusPoint As Integer
    ''' <summary>
    ''' Only mkp and jkp are arrays here; dkiii through iy2 are plain integers. A VB bound of 3 is
    ''' an upper bound, so each array has four elements, indices 0 to 3.
    ''' </summary>
    Public mkp(3), jkp(3), dkiii, ix1, iy1, ix2, iy2 As Integer
    Public AA, BB, CC, DD As Integer
    Public distance As Double
    ''' <summary>
    ''' Four doubles, indices 0 to 3.
    ''' </summary>
    Public pl(3) As Double
    Public depStart As Double
    Public dki As Integer
    Public dkii As Integer
    Public xi, yi As Integer
    Public D, num_area, ratio As String
    Public dis As Double
    Public c1, c2 As Double
    Public indexD As Double
    Public zz As Double
    Public cutoff As Double
    Public ave As Double

    ''' <summary>
    ''' Each bound of 500 gives 501 elements, indices 0 to 500, and each of the three arrays is
    ''' allocated separately at construction.
    ''' </summary>
    Public x_corner(500), y_corner(500), z_corner(500) As Double
    ''' <summary>
    ''' These three arrays share the declaration but are unsized, so each stays Nothing until ReDim
    ''' gives it a length.
    ''' </summary>
    Public x(), y(), z() As Double
    Public innerboundN() As Integer
    Public outerboundNo() As Integer
    Public innerboundNo(,) As Integer
    Public x_point(), y_point(), pointNo(), z_point() As Double
    Public layout_dki() As Integer
    Public contour_dki() As Integer
    Public quaynode_dki() As Integer
    Public ppz1 As Integer
    ''' <summary>
    ''' Two-dimensional arrays; both dimensions are fixed by a later ReDim, and ReDim Preserve can
    ''' change only the last dimension.
    ''' </summary>
    Public x_layout(,), y_layout(,), z_layout(,) As Double
    Public x_contour(,), y_contour(,), z_contour(,) As Double
    Public innerNodeNo() As Integer
    Public x_innBound(,), y_innBound(,), z_innBound(,) As Double
    Public outerbound(), x_outBound(), y_outBound(), z_outBound() As Double
    Public x_innNode(), y_innNode(), z_innNode() As Double
    Public x_quaynode(,), y_quaynode(,), z_quaynode(,) As Double
    Public ztmp, ztmp1, ztmp2 As Double
    Public ppz As Double
    Public Nch As Integer
    Public Nch1 As Integer
    Public Nzone As Integer
    Public Nboard As Integer
    Public Nright As Integer
    Public Nleft As Integer
    Public Nr As Integer
    Public Nl As Integer
    Public Blod As Double
    Public length_right As Double
    Public length_left As Double

    ''' <summary>
    ''' By the time InitializeComponent runs, the field initializers above have already created the
    ''' brush, pen, font and corner arrays.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if releasing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, and the managed container
            ' is left alone. components is Nothing when no component has been added to it.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
