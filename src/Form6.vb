' Defines a Windows Forms window and a large set of public instance fields for drawing objects,
' counters, coordinate and depth arrays and connectivity tables. Other code reads and writes these
' fields directly through the form instance. The constructor builds the designer controls, and
' Dispose releases the component container. All arrays here are declared without bounds, so each
' one is Nothing until code sizes it with ReDim or assigns it. Scalar fields start at their type
' defaults (0, 0.0, False or Nothing) unless an initializer is shown.
Imports System.Drawing.Drawing2D
Imports System.Math
Imports System.Numerics
Imports Microsoft.VisualBasic.FileIO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form6
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for designer-created components; Dispose releases it only when it is not Nothing.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so event handlers marked with Handles can attach to these labels when
    ''' the fields are assigned.
    ''' </summary>
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    ''' <summary>
    ''' Input text boxes; their text has to be parsed before any of it can be used as a number.
    ''' </summary>
    Friend WithEvents Tb_krcoastL As System.Windows.Forms.TextBox
    Friend WithEvents Tb_NocoastL As System.Windows.Forms.TextBox
    Friend WithEvents Tb_krbreakL As System.Windows.Forms.TextBox
    Friend WithEvents Tb_NobreakL As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label

    ''' <summary>
    ''' Holds no Graphics object until code assigns one, so drawing through it before that raises a
    ''' null reference.
    ''' </summary>
    Public g As Graphics
    Public brush As New SolidBrush(Color.Red)
    Public pen As New Pen(Color.Black, 2)

    ''' <summary>
    ''' Typed as Object, so using it where a Font is expected needs a cast or late binding.
    ''' </summary>
    Public myfont As Object = New Font("Century", 8, FontStyle.Italic)

    ''' <summary>
    ''' These are instance fields, not Shared, so each Form6 instance keeps its own copy.
    ''' </summary>
    Public xc, yc, crtx, crty As Integer

    Public Nx, Ny, NxGrid, NyGrid, iDelaunay, jedge, Boundary As Integer
    ''' <summary>
    ''' The only integer counter here with a non-zero starting value.
    ''' </summary>
    Public dot As Integer = 1
    Public x_length, y_length, Xscale, Yscale As Double
    Public x1, x2, y1, y2, xx, yy, depStart As Double
    Public str As String
    Public kbd1, kcm1, lte1, kte1, ked1, nelm1, inp As Integer
    Public p, q, jnode, it, ivert As Integer
    Public kbd, kcm, lte, NT21, ked, nin As Integer
    Public NODE, ipick, ipoly, isearch, istart, iend, iNeibor, ipush, i, j, k, nb As Integer
    Public np, nq, ma, mb, mc, ms, mp, loc, topstack, maxstk As Integer
    Public NT, v1, v2, v3, iedge, erA, erB, erL, iswap, ia, ib, jjj, ik, jk, jacia, jacib, ja, jb As Integer
    Public mstk, nbr As Integer
    Public df As Integer
    Public ielm, jelm, kelm, min, jr, npa, npb, nta, ntb As Integer
    Public ltj, lhn, nte, jg, vx, ips, ipg, va, vb, jvx As Integer
    Public nnpl, nbs, ix, ncount, neibo, kk, jl1, jl2, jl3, jr1, jr2, jr3, v4, jz, js, ndiv, neib, plotYN As Integer
    Public lelm, kp, kedg, ledg, inb, ka, kb, la, lb, itera, j1, j2, j3, j4, NELM As Integer
    Public v As Integer
    Public jn, ie1, ie2, ie3, ADia, ADib, inn1, inn2, ien1, ien2, nelt, ne, kxx1, kyy1 As Integer
    Public kxx2, kyy2, kxx3, kyy3, kxx4, kyy4, tmp, hsize, vsize, node1, node2, node3, node4, check As Integer
    Public m, n As Integer
    Public kxi, kxf, kyi, kyf, axis As Integer
    Public xtemp, ytemp, eps_num0, ii, ij As Integer
    Public jj As Integer
    Public x_plot, y_plot, xpr1, ypr1, xpr2, ypr2, xpr3, ypr3, xpr4, ypr4, ni_depth, nj_depth As Integer
    Public xgenten, ygenten, crtgx, crtgy As Integer
    Public xcmin, xcmax, ycmin, ycmax As Integer
    Public tmp1, near, xx1, yy1, xx2, yy2, ppx, ppy, en As Integer

    Public place As Boolean
    Public alpha As Double = 3
    ''' <summary>
    ''' Field initializers run in textual order before the constructor body, so pi is already set
    ''' when pi2 is computed. pi2 therefore equals 2 × 3.14159… ≈ 6.28319. If pi2 were placed above
    ''' pi, it would read 0.
    ''' </summary>
    Public pi As Double = Math.PI
    Public pi2 As Double = pi * 2
    Public xmin, xmax, ymin, ymax, rax, ray, dmax, pxx, pyy, Ho, gx, gy, ar, zp, cgrax, cgray, area1, area2, range As Double
    Public px1, py1, px2, py2, px3, py3, px4, py4, tmp2 As Double
    Public ppz, dltd, delta, xg, yg, xs, ys, xp, yp, xa, ya, xb, yb, see As Double
    Public pxa, pya, pxb, pyb, pxc, pyc, px12, py12, px23, py23, pl12, pl23, dpp, eps, eps0, epl As Double
    Public xx4, yy4, xc4, yc4 As Double
    Public indexXY, amean, amin, amax, r1, r2, griddata, z_xy, ds, sqarea As Double
    Public long_chart, lati_chart, long_diag, lati_diag As Double
    Public mscale As Double
    Public dep, depth_xy As Double
    Public xkgein, ykgein, dx, dy, dz, xj, xtmp, ytmp, s, xxl, yyl As Double
    Public procedure, xy_z As Double


    Public ix_length, ppx1, ppy1, Counter, ir, il As Integer
    Public FileName, Mapname, fname2, fname3, Harbor, Dirname As String
    Public chart, dir, fname1, fname0, fname4, fname5, fname6, fname7, fname8, fname9 As String
    Public maxlayoutline, Maxnode, Maxbound, Maxcounterline, MaxPointN, MaxcounterN, MaxAll As Integer
    Public xc1, yc1 As Integer
    Public plusPoint, dkiii, ix1, iy1, ix2, iy2, AA, BB, CC, DD As Integer
    Public dki, dkii, xi, yi As Integer
    Public D, num_area, ratio As String
    Public substr() As String
    ''' <summary>
    ''' Two-dimensional Double array; both bounds must be set by ReDim before use.
    ''' </summary>
    Public Depth(,) As Double
    ''' <summary>
    ''' Only the names with (,) are arrays; ic, declared last on this line, is a plain Integer
    ''' scalar.
    ''' </summary>
    Public ihen(,), kakom(,), iena(,), ienb(,), enb(,), jeea(,), jeeb(,), ic As Integer
    ''' <summary>
    ''' ikp, declared last on this line, is a scalar Integer, unlike the one-dimensional arrays
    ''' before it.
    ''' </summary>
    Public nsra(), nsrb(), jhen(), iad(), jstack(), matno(), khen(), ikp As Integer
    Public start(), index(), nedg(), kstack(), stack(), kv(), ibr() As Integer
    Public adres(), mapp(), list(), ien(,), jee(,) As Integer
    ''' <summary>
    ''' In VB, New Integer(3) gives upper bound 3, so mkp and jkp each hold four elements, indexed 0
    ''' to 3.
    ''' </summary>
    Public mkp() As Integer = New Integer(3) {}
    Public jkp() As Integer = New Integer(3) {}
    Public jswap As Integer
    Public gridDepth(,) As Double
    Public angl(), delx(), datax(), datay(), area() As Double
    ''' <summary>
    ''' Four Double elements, indexed 0 to 3, created at construction.
    ''' </summary>
    Public pl() As Double = New Double(3) {}
    Public dis, c1, c2, indexD, zz, cutoff As Double
    Public ave As Double

    Public contourline, layoutline As Integer

    Public xr_a, yr_a, tx, ty, xtmp1, ytmp1, xtmp2, ytmp2, x_ref, y_ref As Double
    Public distance As Double
    Public totalN, outerboundN, pseudoN1, pseudoN2, harborN3, pseudoN4, innboundtotalN, innertotalN As Integer
    Public innerNodeN, pointN, boundtotalN, innerboundtotalN As Integer

    ''' <summary>
    ''' VVIsland has a third dimension that the other VV tables lack, so one more index is needed to
    ''' address it.
    ''' </summary>
    Public VVStart(,), VVRight(,), VVLeft(,), VVHarbor(,), VVSurface(,), VVBed(,) As Integer
    Public VVIsland(,,) As Integer
    Public VV(,), AD(,), nei(,), jnb(), areaNo() As Integer
    Public fix() As Integer
    Public VVSQ(,), id() As Integer
    Public x(), y(), z() As Double

    Public innerboundN() As Integer
    Public outerboundNo() As Integer
    Public innerboundNo(,) As Integer
    Public quaynode_dki() As Integer
    Public x_point(), y_point(), pointNo(), z_point() As Double
    Public layout_dki() As Integer
    Public contour_dki() As Integer
    Public quaydepth_dki() As Integer
    Public innerbound_dki() As Integer
    Public x_layout(,), y_layout(,), z_layout(,) As Double
    Public x_contour(,), y_contour(,), z_contour(,) As Double
    Public innerNodeNo() As Integer
    Public x_innBound(,), y_innBound(,), z_innBound(,), outerbound(), x_outBound() As Double
    Public y_outBound(), z_outBound(), x_innNode(), y_innNode(), z_innNode() As Double
    Public x_quaynode(,), y_quaynode(,), z_quaynode(,), xm(), ym(), zm() As Double

    Public UV_index As Double
    Public KR(), FR(), UC(), VC() As Double
    ''' <summary>
    ''' The trailing comment lists the groups these counts are matched with.
    ''' </summary>
    Public M1, M2, M3, N1, N2, N3, N4, N5, N6, NDZ, MALL As Integer 'surface,bed,quay,start right left Harbor,island 

    Public kr_quay, kr_coastR, kr_breakR, kr_coastL, kr_breakL, FR_bed As Double
    Public No_coastR, No_coastL, No_breakR, No_breakL, zone, startN, startE, NyStart, NxRight, NxLeft, NxyHarbor As Integer
    Public rightN, rightE, harborN, harborE, leftN, leftE, surfaceN, surfaceE, bedN, bedE As Integer
    Public dxGrid, dyGrid, dsGrid As Double


    ''' <summary>
    ''' Each group below pairs a one-dimensional *_jnb array with a two-dimensional *_nei table. The
    ''' island versions add one more dimension to both.
    ''' </summary>
    Public surface_jnb() As Integer
    Public surface_nei(,) As Integer
    Public island_jnb(,) As Integer
    Public island_nei(,,) As Integer
    Public bed_jnb() As Integer
    Public bed_nei(,) As Integer

    Public start_jnb() As Integer
    Public start_nei(,) As Integer
    Public right_jnb() As Integer
    Public right_nei(,) As Integer
    Public left_jnb() As Integer
    Public left_nei(,) As Integer
    Public harbor_jnb() As Integer
    Public harbor_nei(,) As Integer

    ''' <summary>
    ''' Separate x, y and z arrays are kept for each group, so entries with the same index across
    ''' the three arrays describe one point.
    ''' </summary>
    Public x_surface(), y_surface(), z_surface() As Double
    Public x_bed(), y_bed(), z_bed() As Double
    Public x_island(,), y_island(,), z_island(,) As Double
    Public x_start(), y_start(), z_start() As Double
    Public x_right(), y_right(), z_right() As Double
    Public x_left(), y_left(), z_left() As Double
    Public x_harbor(), y_harbor(), z_harbor() As Double 'surface,bed,quay,start right left Harbor,island 

    Public i1, i2, i3, i4 As Integer
    ''' <summary>
    ''' Island counts are kept in arrays, one element per island, instead of single integers.
    ''' </summary>
    Public islandN(), islandE(), NxyIsland() As Integer
    Public k1 As Integer

    ''' <summary>
    ''' InitializeComponent runs first so that the designer-declared controls exist before anything
    ''' else touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks Dispose as non-user code so the debugger steps over it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if releasing the components throws.
        Try
            ' The components are released only on an explicit Dispose (disposing True), never on
            ' the finalizer path, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
