' Declares a Windows Forms window with its controls and a very large set of public number, string
' and array fields. The controls are WithEvents fields with no initializer, so they hold Nothing
' until something assigns them; the constructor runs InitializeComponent before anything else.
' Every field is a Public instance member, so each Form4 object has its own copy, and any code
' holding a reference to the form can change it between calls. Only a few fields are set at
' construction (brush, pen, font, pi, pi2, alpha, dot and the four-element arrays). The other
' arrays stay Nothing until they are sized with ReDim, and Dispose releases the components
' container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Form4
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container that Dispose below releases when disposing is True. It can still be Nothing if no
    ''' component was ever placed in it, which is why Dispose tests it before calling it.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with a Handles clause on these fields receive the control's events.
    ''' Assigning a different object to one of these fields unhooks those handlers from the old
    ''' object and attaches them to the new one, so replacing a control at run time keeps its
    ''' handlers working.
    ''' </summary>
    Friend WithEvents Label37 As Windows.Forms.Label
    Friend WithEvents ADelm As Windows.Forms.Button
    Friend WithEvents Label28 As Windows.Forms.Label
    Friend WithEvents NeiborElm As Windows.Forms.Button
    Friend WithEvents tb_innboundN As Windows.Forms.TextBox
    Friend WithEvents Label15 As Windows.Forms.Label
    Friend WithEvents Node_plot As Windows.Forms.Button
    Friend WithEvents TriSave As Windows.Forms.Button
    Friend WithEvents tb_point As Windows.Forms.TextBox
    Friend WithEvents Label7 As Windows.Forms.Label
    Friend WithEvents Label6 As Windows.Forms.Label
    Friend WithEvents Folder As Windows.Forms.TextBox
    Friend WithEvents Label17 As Windows.Forms.Label
    Friend WithEvents Label16 As Windows.Forms.Label
    Friend WithEvents Any As Windows.Forms.Button
    Friend WithEvents Plot As Windows.Forms.Button
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents RemoveOut As Windows.Forms.Button
    Friend WithEvents Triplot As Windows.Forms.Button
    Friend WithEvents Trimesh_Boundary As Windows.Forms.Button
    Friend WithEvents tb_innerNodeN As Windows.Forms.TextBox
    Friend WithEvents Label27 As Windows.Forms.Label
    Friend WithEvents tb_totalN As Windows.Forms.TextBox
    Friend WithEvents Label26 As Windows.Forms.Label
    Friend WithEvents tb_outboundN As Windows.Forms.TextBox
    Friend WithEvents Label25 As Windows.Forms.Label
    Friend WithEvents tb_z As Windows.Forms.TextBox
    Friend WithEvents Label24 As Windows.Forms.Label
    Friend WithEvents tb_y As Windows.Forms.TextBox
    Friend WithEvents Label23 As Windows.Forms.Label
    Friend WithEvents tb_x As Windows.Forms.TextBox
    Friend WithEvents Label22 As Windows.Forms.Label
    Friend WithEvents tb_node As Windows.Forms.TextBox
    Friend WithEvents Label21 As Windows.Forms.Label
    Friend WithEvents tb_command As Windows.Forms.TextBox
    Friend WithEvents Label20 As Windows.Forms.Label
    Friend WithEvents tb_command1 As Windows.Forms.TextBox
    Friend WithEvents Label19 As Windows.Forms.Label
    Friend WithEvents Eenter As Windows.Forms.Button
    Friend WithEvents Label5 As Windows.Forms.Label
    Friend WithEvents Label4 As Windows.Forms.Label
    Friend WithEvents Label3 As Windows.Forms.Label
    Friend WithEvents Map As Windows.Forms.TextBox
    Friend WithEvents Fname As Windows.Forms.TextBox
    ''' <summary>
    ''' Declared like the other controls with no initializer, so it is Nothing until assigned, and
    ''' reading its size or image before then throws NullReferenceException.
    ''' </summary>
    Friend WithEvents PictureBox1 As Windows.Forms.PictureBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents EndTriAngle As Windows.Forms.Button
    Friend WithEvents tb_Boundary As Windows.Forms.TextBox
    Friend WithEvents Label8 As Windows.Forms.Label
    Friend WithEvents Label9 As Windows.Forms.Label

    ''' <summary>
    ''' Has no initializer, so it holds Nothing until code assigns a Graphics object, and drawing
    ''' calls made through it before then throw.
    ''' </summary>
    Public g As Graphics
    ''' <summary>
    ''' Field initializers run when the object is built, before the rest of the constructor body, so
    ''' this red solid brush exists even before InitializeComponent runs.
    ''' </summary>
    Public brush As New SolidBrush(Color.Red)
    ''' <summary>
    ''' Black pen two units wide, measured in the units of the Graphics it draws on, which are
    ''' pixels by default. A new one is created for each form instance.
    ''' </summary>
    Public pen As New Pen(Color.Black, 2)
    ''' <summary>
    ''' Declared with no As clause, so the field's type is Object and members used through it are
    ''' resolved late, at run time. The value it gets is an 8-point italic font in the named family.
    ''' </summary>
    Public myfont = New Font("Century", 8, FontStyle.Italic)
    ''' <summary>
    ''' Integer fields start at 0 unless an initializer says otherwise. Because they are public and
    ''' shared by everything that uses the form, a value left here by one routine is what the next
    ''' routine reads, so the order in which routines run matters.
    ''' </summary>
    Public xc As Integer
    Public yc As Integer
    Public crtx As Integer
    Public crty As Integer
    Public Nx As Integer
    Public Ny As Integer
    Public NxGrid As Integer
    Public NyGrid As Integer
    Public iDelaunay As Integer
    ''' <summary>
    ''' Starts at 1, while the surrounding Integer fields start at 0.
    ''' </summary>
    Public dot As Integer = 1
    Public x_length As Double
    Public y_length As Double
    Public Xscale As Double
    Public Yscale As Double
    Public x1 As Double
    Public x2 As Double
    Public y1 As Double
    Public y2 As Double
    Public xx As Double
    Public yy As Double
    Public depStart As Double
    Public str As String
    Public kbd1 As Integer
    Public kcm1 As Integer
    Public lte1 As Integer
    Public kte1 As Integer
    Public ked1 As Integer
    Public nelm1 As Integer
    Public inp As Integer
    Public p As Integer
    Public q As Integer
    Public jnode As Integer
    Public it As Integer
    Public ivert As Integer
    Public kbd As Integer
    Public kcm As Integer
    Public lte As Integer
    Public NT21 As Integer
    Public ked As Integer
    Public nin As Integer
    Public NODE As Integer
    Public ipick As Integer
    Public ipoly As Integer
    Public isearch As Integer
    Public istart As Integer
    Public iend As Integer
    Public iNeibor As Integer
    Public ipush As Integer
    Public i As Integer
    Public j As Integer
    Public k As Integer
    Public nb As Integer
    Public np As Integer
    Public nq As Integer
    Public ma As Integer
    Public mb As Integer
    Public mc As Integer
    Public ms As Integer
    Public mp As Integer
    Public loc As Integer
    Public topstack As Integer
    Public maxstk As Integer
    Public Nt As Integer
    Public v1 As Integer
    Public v2 As Integer
    Public v3 As Integer
    Public iedge As Integer
    Public erA As Integer
    Public erB As Integer
    Public erL As Integer
    Public iswap As Integer
    Public ia As Integer
    Public ib As Integer
    Public jjj As Integer
    Public ik As Integer
    Public jk As Integer
    Public ja As Integer
    Public jb As Integer
    Public mstk As Integer
    Public nbr As Integer
    Public df As Integer
    Public ielm As Integer
    Public jelm As Integer
    Public kelm As Integer
    Public min As Integer
    Public jr As Integer
    Public npa As Integer
    Public npb As Integer
    Public nta As Integer
    Public ntb As Integer
    Public ltj As Integer
    Public lhn As Integer
    Public nte As Integer
    Public jg As Integer
    Public vx As Integer
    Public ips As Integer
    Public ipg As Integer
    Public va As Integer
    Public vb As Integer
    Public jvx As Integer
    Public nnpl As Integer
    Public nbs As Integer
    Public ix As Integer
    Public ncount As Integer
    Public neibo As Integer
    Public kk As Integer
    Public jl1 As Integer
    Public jl2 As Integer
    Public jl3 As Integer
    Public jr1 As Integer
    Public jr2 As Integer
    Public jr3 As Integer
    Public v4 As Integer
    Public jz As Integer
    Public js As Integer
    Public ndiv As Integer
    Public neib As Integer
    Public plotYN As Integer
    Public lelm As Integer
    Public kp As Integer
    Public kedg As Integer
    Public ledg As Integer
    Public inb As Integer
    Public ka As Integer
    Public kb As Integer
    Public la As Integer
    Public lb As Integer
    Public itera As Integer
    Public j1 As Integer
    Public j2 As Integer
    Public j3 As Integer
    Public j4 As Integer
    Public NELM As Integer
    Public v As Integer
    Public jn As Integer
    Public ie1 As Integer
    Public ie2 As Integer
    Public ie3 As Integer
    Public ADia As Integer
    Public ADib As Integer
    Public inn1 As Integer
    Public inn2 As Integer
    Public ien1 As Integer
    Public ien2 As Integer
    Public nelt As Integer
    Public ne As Integer
    Public ic As Integer
    Public kxx1 As Integer
    Public kyy1 As Integer
    Public kxx2 As Integer
    Public kyy2 As Integer
    Public kxx3 As Integer
    Public kyy3 As Integer
    Public kxx4 As Integer
    Public kyy4 As Integer
    Public tmp As Integer
    Public hsize As Integer
    Public vsize As Integer
    Public node1 As Integer
    Public node2 As Integer
    Public node3 As Integer
    Public node4 As Integer
    Public check As Integer
    Public m As Integer
    Public n As Integer
    Public kxi As Integer
    Public kxf As Integer
    Public kyi As Integer
    Public kyf As Integer
    Public axis As Integer
    Public xtemp As Integer
    Public ytemp As Integer
    Public eps_num0 As Integer
    Public ii As Integer
    Public ij As Integer
    Public jj As Integer
    Public x_plot As Integer
    Public y_plot As Integer
    Public xpr1 As Integer
    Public ypr1 As Integer
    Public xpr2 As Integer
    Public ypr2 As Integer
    Public xpr3 As Integer
    Public ypr3 As Integer
    Public xpr4 As Integer
    Public ypr4 As Integer
    Public ni_depth As Integer
    Public nj_depth As Integer
    Public xgenten As Integer
    Public ygenten As Integer
    Public crtgx As Integer
    Public crtgy As Integer
    Public xcmin As Integer
    Public xcmax As Integer
    Public ycmin As Integer
    Public ycmax As Integer
    Public tmp1 As Integer
    Public near As Integer
    Public xx1 As Integer
    Public yy1 As Integer
    Public xx2 As Integer
    Public yy2 As Integer
    Public ppx As Integer
    Public ppy As Integer
    Public en As Integer
    ''' <summary>
    ''' A Boolean field without an initializer starts as False.
    ''' </summary>
    Public place As Boolean
    ''' <summary>
    ''' Starts at 3.0; every other Double field except pi and pi2 starts at 0.0.
    ''' </summary>
    Public alpha As Double = 3
    Public pi As Double = Math.PI
    ''' <summary>
    ''' Visual Basic runs instance initializers in the order they are written, so pi already holds
    ''' Math.PI here and pi2 becomes about 6.283185. If this line were placed above pi, it would
    ''' read 0 and pi2 would stay 0.
    ''' </summary>
    Public pi2 As Double = pi * 2
    Public xmin As Double
    Public xmax As Double
    Public ymin As Double
    Public ymax As Double
    Public rax As Double
    Public ray As Double
    Public dmax As Double
    Public pxx As Double
    Public pyy As Double
    Public gx As Double
    Public gy As Double
    Public ar As Double
    Public zp As Double
    Public cgrax As Double
    Public cgray As Double
    Public area1 As Double
    Public area2 As Double
    Public range As Double
    Public px1 As Double
    Public py1 As Double
    Public px2 As Double
    Public py2 As Double
    Public px3 As Double
    Public py3 As Double
    Public px4 As Double
    Public py4 As Double
    Public tmp2 As Double
    Public ppz As Double
    Public dltd As Double
    Public delta As Double
    Public xg As Double
    Public yg As Double
    Public xs As Double
    Public ys As Double
    Public xp As Double
    Public yp As Double
    Public xa As Double
    Public ya As Double
    Public xb As Double
    Public yb As Double
    Public see As Double
    Public pxa As Double
    Public pya As Double
    Public pxb As Double
    Public pyb As Double
    Public pxc As Double
    Public pyc As Double
    Public px12 As Double
    Public py12 As Double
    Public px23 As Double
    Public py23 As Double
    Public pl12 As Double
    Public pl23 As Double
    Public dpp As Double
    Public eps As Double
    Public eps0 As Double
    Public epl As Double
    Public xx4 As Double
    Public yy4 As Double
    Public xc4 As Double
    Public yc4 As Double
    Public indexXY As Double
    Public amean As Double
    Public amin As Double
    Public amax As Double
    ''' <summary>
    ''' Two-dimensional array that stays Nothing until ReDim gives it bounds. ReDim Preserve can
    ''' change only the last dimension, so growing the first dimension discards the existing values.
    ''' </summary>
    Public Depth(,) As Double
    Public r1 As Double
    Public r2 As Double
    Public griddata As Double
    Public z_xy As Double
    Public ds As Double
    Public sqarea As Double
    Public long_chart As Double
    Public lati_chart As Double
    Public long_diag As Double
    Public lati_diag As Double
    Public mscale As Double
    Public dep As Double
    Public depth_xy As Double
    Public xkgein As Double
    Public ykgein As Double
    Public dx As Double
    Public dy As Double
    ''' <summary>
    ''' Both names in this one statement are Double, since the As clause after each name applies to
    ''' that name.
    ''' </summary>
    Public dxGrid As Double, dyGrid As Double
    Public xj As Double
    Public xtmp As Double
    Public ytmp As Double
    Public s As Double
    Public xxl As Double
    Public yyl As Double
    Public procedure As Double
    Public xy_z As Double
    Public ix_length As Integer

    Public ppx1 As Integer
    Public ppy1 As Integer

    Public i_nin As Integer
    Public Counter As Integer
    Public ir As Integer
    Public il As Integer
    Public FileName As String
    Public Mapname As String
    Public fname2 As String
    Public fname3 As String
    Public Harbor As String
    Public Dirname As String
    Public chart As String
    Public dir As String
    Public fname1 As String
    Public fname0 As String
    Public fname4 As String
    Public fname5 As String
    Public fname6 As String
    Public fname7 As String
    Public fname8 As String
    Public fname9 As String

    Public xc1 As Integer
    Public yc1 As Integer
    Public plusPoint As Integer
    Public dkiii As Integer
    Public ix1 As Integer
    Public iy1 As Integer
    Public ix2 As Integer
    Public iy2 As Integer
    Public AA As Integer
    Public BB As Integer
    Public CC As Integer
    Public DD As Integer
    Public dki As Integer
    Public dkii As Integer
    Public xi As Integer
    Public yi As Integer
    Public kx1 As Integer
    Public ky1 As Integer
    Public kx2 As Integer
    Public ky2 As Integer
    Public kx3 As Integer
    Public ky3 As Integer
    Public kx4 As Integer
    Public ky4 As Integer
    Public kxx As Integer
    Public kyy As Integer
    Public Boundary As Integer

    ''' <summary>
    ''' These rectangular Integer arrays also start as Nothing. Indexing any of them before a ReDim
    ''' throws NullReferenceException, and a later ReDim without Preserve resets every element to 0.
    ''' </summary>
    Public jeea(,) As Integer
    Public jeeb(,) As Integer
    Public VV(,) As Integer
    Public nei(,) As Integer
    Public mVV(,) As Integer
    ''' <summary>
    ''' Single-dimension arrays declared without bounds hold Nothing until ReDim or an assignment
    ''' gives them storage. In Visual Basic, ReDim a(n) creates n + 1 elements, numbered 0 through
    ''' n.
    ''' </summary>
    Public innerN() As Integer
    Public Mesh(,) As Integer
    Public id() As Integer
    Public nsra() As Integer
    Public nsrb() As Integer
    Public jhen() As Integer
    Public iad() As Integer
    Public jstack() As Integer
    Public matno() As Integer
    Public AD(,) As Integer
    Public khen() As Integer
    Public jnb() As Integer
    Public ikp As Integer
    Public areaNo() As Integer
    Public nedg() As Integer
    Public kstack() As Integer
    Public stack() As Integer
    Public kv() As Integer
    Public ibr() As Integer
    Public adres() As Integer
    ''' <summary>For the first and the last node of a ring, the node at the other end of its closing side.</summary>
    Public ringEnd() As Integer
    ''' <summary>
    ''' Like the arrays around it, this has no size until it is assigned or ReDim gives it one.
    ''' </summary>
    Public fix() As Integer
    Public mapp() As Integer
    Public list() As Integer
    Public ien(,) As Integer
    Public jee(,) As Integer
    Public ihen(,) As Integer
    Public kakom(,) As Integer
    ''' <summary>
    ''' Unlike the unsized arrays, this is allocated at construction. The bound 3 gives four
    ''' elements, 0 through 3, all starting at 0, and jkp on the next line is the same.
    ''' </summary>
    Public mkp(3) As Integer
    Public jkp(3) As Integer
    Public jswap As Integer
    Public iena(,) As Integer
    Public ienb(,) As Integer
    Public gridDepth(,) As Double

    Public angl() As Double
    Public delx() As Double
    Public datax() As Double
    Public datay() As Double
    Public area() As Double
    Public dis As Double
    Public c1 As Double
    Public c2 As Double
    Public indexD As Double
    Public zz As Double
    Public cutoff As Double
    Public ave As Double
    ''' <summary>
    ''' Created at construction with four Double elements, numbered 0 through 3, each 0.0.
    ''' </summary>
    Public pl(3) As Double
    Public contourline As Integer
    Public layoutline As Integer

    Public enb(,) As Integer

    Public xr_a As Double
    Public yr_a As Double

    Public tx As Double
    Public ty As Double
    Public xtmp1 As Double
    Public ytmp1 As Double
    Public xtmp2 As Double
    Public ytmp2 As Double
    Public x_ref As Double
    Public y_ref As Double

    Public distance As Double

    Public totalN As Integer
    Public outerboundN As Integer
    Public pseudoN1 As Integer
    Public pseudoN2 As Integer
    Public harborN3 As Integer
    Public pseudoN4 As Integer
    Public innboundtotalN As Integer
    Public innertotalN As Integer
    Public innerNodeN As Integer
    Public pointN As Integer
    Public boundtotalN As Integer
    Public innerboundtotalN As Integer
    Public maxlayoutline As Integer

    Public Maxnode As Integer
    Public Maxbound As Integer
    Public Maxcounterline As Integer
    Public MaxPointN As Integer
    Public MaxcounterN As Integer
    Public MaxAll As Integer
    ''' <summary>
    ''' Coordinate arrays that stay Nothing until sized. Keeping x, y and z the same length is up to
    ''' the code that sizes them, since nothing here ties their lengths together.
    ''' </summary>
    Public x() As Double
    Public y() As Double
    Public z() As Double
    Public innerboundN() As Integer
    Public outerboundNo() As Integer
    Public innerboundNo(,) As Integer
    Public x_point() As Double
    Public y_point() As Double
    Public pointNo() As Double
    Public z_point() As Double
    Public layout_dki() As Integer
    Public contour_dki() As Integer
    Public quaynode_dki() As Integer
    Public innerbound_dki() As Integer
    Public x_layout(,) As Double
    Public y_layout(,) As Double
    Public z_layout(,) As Double
    Public x_contour(,) As Double
    Public y_contour(,) As Double
    Public z_contour(,) As Double
    Public innerNodeNo() As Integer
    Public x_innBound(,) As Double
    Public y_innBound(,) As Double
    Public z_innBound(,) As Double
    Public outerbound() As Double
    Public x_outBound() As Double
    Public y_outBound() As Double
    Public z_outBound() As Double
    Public x_innNode() As Double
    Public y_innNode() As Double
    Public z_innNode() As Double
    Public x_quaynode(,) As Double
    Public y_quaynode(,) As Double
    Public z_quaynode(,) As Double
    ''' <summary>
    ''' String fields without an initializer hold Nothing. The = operator in Visual Basic treats
    ''' Nothing as equal to "", but calling an instance member such as Length on a Nothing string
    ''' throws.
    ''' </summary>
    Public D As String
    Public num_area As String
    Public ratio As String
    ''' <summary>
    ''' Array of strings that is Nothing until assigned; its length comes from whatever array is
    ''' stored in it.
    ''' </summary>
    Public substr() As String

    ''' <summary>
    ''' Field initializers have already run when this body starts. InitializeComponent is called
    ''' first, so any code added after it in this constructor can rely on what it sets up.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Marks the method as non-user code, so with Just My Code enabled the debugger steps over it
    ''' instead of into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base class cleanup still runs if disposing the components
        ' throws.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' may already be finalized, so the container is touched only on an explicit Dispose.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs the Form's own cleanup, which releases the window and its controls. It sits in
            ' Finally so it runs even when the line above throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
