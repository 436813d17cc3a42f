Partial Class Form3
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 設計工具所需的方法 - 請不要使用程式碼編輯器修改
    ''' 這個方法的內容。
    ''' </summary>
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        tb_Nx = New TextBox()
        Label33 = New Label()
        tb_Ny = New TextBox()
        Label32 = New Label()
        tb_maxall = New TextBox()
        Label31 = New Label()
        tb_MaxcounterN = New TextBox()
        Label30 = New Label()
        tb_MaxPointN = New TextBox()
        Label29 = New Label()
        tb_cutoff = New TextBox()
        Label15 = New Label()
        Node_plot = New Button()
        tb_point = New TextBox()
        Label7 = New Label()
        Label6 = New Label()
        Folder = New TextBox()
        Label17 = New Label()
        Label16 = New Label()
        Any = New Button()
        Plot = New Button()
        Label28 = New Label()
        Label2 = New Label()
        NodeSave = New Button()
        Innpoint = New Button()
        Innnode = New Button()
        BoundaryNode = New Button()
        tb_innerNodeN = New TextBox()
        Label27 = New Label()
        tb_innboundtotalN = New TextBox()
        Label26 = New Label()
        tb_outboundN = New TextBox()
        Label25 = New Label()
        tb_z = New TextBox()
        Label24 = New Label()
        tb_y = New TextBox()
        Label23 = New Label()
        tb_x = New TextBox()
        Label22 = New Label()
        tb_node = New TextBox()
        Label21 = New Label()
        tb_command = New TextBox()
        Label20 = New Label()
        tb_command1 = New TextBox()
        Label19 = New Label()
        Eenter = New Button()
        tb_maxCounterline = New TextBox()
        Label14 = New Label()
        tb_Maxbound = New TextBox()
        Label13 = New Label()
        tb_MaxNode = New TextBox()
        Label12 = New Label()
        tb_maxlayoutline = New TextBox()
        Label11 = New Label()
        Label5 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Map = New TextBox()
        Fname = New TextBox()
        PictureBox1 = New PictureBox()
        Label1 = New Label()
        EndNode = New Button()
        tb_lte = New TextBox()
        Label35 = New Label()
        tb_kcm = New TextBox()
        Label36 = New Label()
        tb_Boundary = New TextBox()
        Label9 = New Label()
        Label8 = New Label()
        Label10 = New Label()
        Label18 = New Label()
        tb_Nyb = New TextBox()
        tb_Nxb = New TextBox()
        Label59 = New Label()
        tb_Nch = New TextBox()
        Label34 = New Label()
        tb_Nzone = New TextBox()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' tb_Nx
        ' 
        tb_Nx.BackColor = SystemColors.Info
        tb_Nx.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Nx.Location = New Point(1845, 215)
        tb_Nx.Name = "tb_Nx"
        tb_Nx.Size = New Size(46, 27)
        tb_Nx.TabIndex = 310
        tb_Nx.Text = "免填"
        ' 
        ' Label33
        ' 
        Label33.AutoSize = True
        Label33.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label33.ForeColor = Color.Black
        Label33.Location = New Point(1752, 218)
        Label33.Name = "Label33"
        Label33.Size = New Size(71, 16)
        Label33.TabIndex = 309
        Label33.Text = "水平面Nx"
        ' 
        ' tb_Ny
        ' 
        tb_Ny.BackColor = SystemColors.Info
        tb_Ny.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Ny.Location = New Point(1623, 215)
        tb_Ny.Name = "tb_Ny"
        tb_Ny.Size = New Size(49, 27)
        tb_Ny.TabIndex = 308
        tb_Ny.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label32
        ' 
        Label32.AutoSize = True
        Label32.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label32.ForeColor = Color.Black
        Label32.Location = New Point(1542, 218)
        Label32.Name = "Label32"
        Label32.Size = New Size(71, 16)
        Label32.TabIndex = 307
        Label32.Text = "水平面Ny"
        ' 
        ' tb_maxall
        ' 
        tb_maxall.BackColor = SystemColors.Info
        tb_maxall.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_maxall.Location = New Point(1832, 479)
        tb_maxall.Name = "tb_maxall"
        tb_maxall.Size = New Size(51, 27)
        tb_maxall.TabIndex = 306
        tb_maxall.Text = "50000"
        tb_maxall.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label31
        ' 
        Label31.AutoSize = True
        Label31.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label31.ForeColor = Color.Black
        Label31.Location = New Point(1706, 487)
        Label31.Name = "Label31"
        Label31.Size = New Size(119, 16)
        Label31.TabIndex = 305
        Label31.Text = "最多全部節點數"
        ' 
        ' tb_MaxcounterN
        ' 
        tb_MaxcounterN.BackColor = SystemColors.Info
        tb_MaxcounterN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_MaxcounterN.Location = New Point(1651, 542)
        tb_MaxcounterN.Name = "tb_MaxcounterN"
        tb_MaxcounterN.Size = New Size(51, 27)
        tb_MaxcounterN.TabIndex = 304
        tb_MaxcounterN.Text = "500"
        tb_MaxcounterN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label30
        ' 
        Label30.AutoSize = True
        Label30.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label30.ForeColor = Color.Black
        Label30.Location = New Point(1529, 547)
        Label30.Name = "Label30"
        Label30.Size = New Size(119, 16)
        Label30.TabIndex = 303
        Label30.Text = "最多等深線節點"
        ' 
        ' tb_MaxPointN
        ' 
        tb_MaxPointN.BackColor = SystemColors.Info
        tb_MaxPointN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_MaxPointN.Location = New Point(1832, 458)
        tb_MaxPointN.Name = "tb_MaxPointN"
        tb_MaxPointN.Size = New Size(51, 27)
        tb_MaxPointN.TabIndex = 302
        tb_MaxPointN.Text = "500"
        tb_MaxPointN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label29
        ' 
        Label29.AutoSize = True
        Label29.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label29.ForeColor = Color.Black
        Label29.Location = New Point(1722, 461)
        Label29.Name = "Label29"
        Label29.Size = New Size(103, 16)
        Label29.TabIndex = 301
        Label29.Text = "最多加強點數"
        ' 
        ' tb_cutoff
        ' 
        tb_cutoff.BackColor = SystemColors.Info
        tb_cutoff.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_cutoff.Location = New Point(1801, 422)
        tb_cutoff.Name = "tb_cutoff"
        tb_cutoff.Size = New Size(52, 27)
        tb_cutoff.TabIndex = 300
        tb_cutoff.Text = "0.4"
        tb_cutoff.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label15.ForeColor = Color.Black
        Label15.Location = New Point(1532, 425)
        Label15.Name = "Label15"
        Label15.Size = New Size(263, 16)
        Label15.TabIndex = 299
        Label15.Text = "去除係數0.3～0.8(間隔大時取小值)"
        ' 
        ' Node_plot
        ' 
        Node_plot.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_plot.ForeColor = Color.ForestGreen
        Node_plot.Location = New Point(1647, 816)
        Node_plot.Margin = New Padding(2)
        Node_plot.Name = "Node_plot"
        Node_plot.Size = New Size(132, 28)
        Node_plot.TabIndex = 296
        Node_plot.Text = "5.節點繪製"
        Node_plot.TextAlign = ContentAlignment.MiddleLeft
        Node_plot.UseVisualStyleBackColor = True
        ' 
        ' tb_point
        ' 
        tb_point.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_point.Location = New Point(1804, 977)
        tb_point.Margin = New Padding(2)
        tb_point.Name = "tb_point"
        tb_point.Size = New Size(46, 27)
        tb_point.TabIndex = 295
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label7.ForeColor = Color.Black
        Label7.Location = New Point(1683, 979)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(103, 16)
        Label7.TabIndex = 294
        Label7.Text = "內部加強點數"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label6.ForeColor = Color.Black
        Label6.Location = New Point(1534, 9)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(189, 19)
        Label6.TabIndex = 292
        Label6.Text = "1.輸入下列各項後按"
        ' 
        ' Folder
        ' 
        Folder.BackColor = SystemColors.Info
        Folder.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Folder.Location = New Point(1608, 86)
        Folder.Margin = New Padding(2)
        Folder.Name = "Folder"
        Folder.Size = New Size(238, 27)
        Folder.TabIndex = 291
        Folder.Text = "八斗子"
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label17.ForeColor = Color.Black
        Label17.Location = New Point(1521, 89)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(71, 16)
        Label17.TabIndex = 290
        Label17.Text = "數據夾名"
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label16.Location = New Point(1568, 118)
        Label16.Margin = New Padding(2, 0, 2, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(191, 16)
        Label16.TabIndex = 289
        Label16.Text = " 輸入海圖檔名及完整路徑"
        ' 
        ' Any
        ' 
        Any.BackColor = Color.Turquoise
        Any.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Any.Location = New Point(1720, 600)
        Any.Margin = New Padding(2)
        Any.Name = "Any"
        Any.Size = New Size(120, 28)
        Any.TabIndex = 288
        Any.Text = "任意點水深"
        Any.UseVisualStyleBackColor = False
        ' 
        ' Plot
        ' 
        Plot.BackColor = Color.PeachPuff
        Plot.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Plot.ForeColor = Color.Black
        Plot.Location = New Point(1593, 600)
        Plot.Margin = New Padding(2)
        Plot.Name = "Plot"
        Plot.Size = New Size(117, 26)
        Plot.TabIndex = 287
        Plot.Text = "3.地形繪圖"
        Plot.UseVisualStyleBackColor = False
        ' 
        ' Label28
        ' 
        Label28.AutoSize = True
        Label28.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label28.ForeColor = Color.Maroon
        Label28.Location = New Point(1463, 933)
        Label28.Margin = New Padding(2, 0, 2, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(0, 16)
        Label28.TabIndex = 286
        Label28.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label2.ForeColor = Color.Black
        Label2.Location = New Point(1599, 646)
        Label2.Margin = New Padding(2, 0, 2, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(209, 19)
        Label2.TabIndex = 285
        Label2.Text = "4.邊界及內部節點設定"
        ' 
        ' NodeSave
        ' 
        NodeSave.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        NodeSave.ForeColor = Color.Blue
        NodeSave.Location = New Point(1647, 784)
        NodeSave.Margin = New Padding(2)
        NodeSave.Name = "NodeSave"
        NodeSave.Size = New Size(132, 28)
        NodeSave.TabIndex = 284
        NodeSave.Text = "4.節點存檔"
        NodeSave.TextAlign = ContentAlignment.MiddleLeft
        NodeSave.UseVisualStyleBackColor = True
        ' 
        ' Innpoint
        ' 
        Innpoint.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Innpoint.ForeColor = Color.Maroon
        Innpoint.Location = New Point(1649, 751)
        Innpoint.Margin = New Padding(2)
        Innpoint.Name = "Innpoint"
        Innpoint.Size = New Size(130, 29)
        Innpoint.TabIndex = 283
        Innpoint.Text = "3.內部加強點"
        Innpoint.TextAlign = ContentAlignment.MiddleLeft
        Innpoint.UseVisualStyleBackColor = True
        ' 
        ' Innnode
        ' 
        Innnode.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Innnode.ForeColor = Color.Black
        Innnode.Location = New Point(1647, 719)
        Innnode.Margin = New Padding(2)
        Innnode.Name = "Innnode"
        Innnode.Size = New Size(132, 28)
        Innnode.TabIndex = 282
        Innnode.Text = "2.內部網格點"
        Innnode.TextAlign = ContentAlignment.MiddleLeft
        Innnode.UseVisualStyleBackColor = True
        ' 
        ' BoundaryNode
        ' 
        BoundaryNode.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        BoundaryNode.ForeColor = Color.OrangeRed
        BoundaryNode.Location = New Point(1647, 687)
        BoundaryNode.Margin = New Padding(2)
        BoundaryNode.Name = "BoundaryNode"
        BoundaryNode.Size = New Size(132, 28)
        BoundaryNode.TabIndex = 281
        BoundaryNode.Text = "1.內外邊界節點"
        BoundaryNode.TextAlign = ContentAlignment.MiddleLeft
        BoundaryNode.UseVisualStyleBackColor = True
        ' 
        ' tb_innerNodeN
        ' 
        tb_innerNodeN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_innerNodeN.Location = New Point(1804, 958)
        tb_innerNodeN.Margin = New Padding(2)
        tb_innerNodeN.Name = "tb_innerNodeN"
        tb_innerNodeN.Size = New Size(46, 27)
        tb_innerNodeN.TabIndex = 280
        ' 
        ' Label27
        ' 
        Label27.AutoSize = True
        Label27.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label27.ForeColor = Color.Black
        Label27.Location = New Point(1683, 960)
        Label27.Margin = New Padding(2, 0, 2, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(87, 16)
        Label27.TabIndex = 279
        Label27.Text = "內部節點數"
        ' 
        ' tb_innboundtotalN
        ' 
        tb_innboundtotalN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_innboundtotalN.Location = New Point(1804, 939)
        tb_innboundtotalN.Margin = New Padding(2)
        tb_innboundtotalN.Name = "tb_innboundtotalN"
        tb_innboundtotalN.Size = New Size(46, 27)
        tb_innboundtotalN.TabIndex = 278
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label26.ForeColor = Color.Black
        Label26.Location = New Point(1683, 940)
        Label26.Margin = New Padding(2, 0, 2, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(135, 16)
        Label26.TabIndex = 277
        Label26.Text = "內部邊界節點數："
        ' 
        ' tb_outboundN
        ' 
        tb_outboundN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_outboundN.Location = New Point(1804, 919)
        tb_outboundN.Margin = New Padding(2)
        tb_outboundN.Name = "tb_outboundN"
        tb_outboundN.Size = New Size(46, 27)
        tb_outboundN.TabIndex = 276
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label25.ForeColor = Color.Black
        Label25.Location = New Point(1683, 922)
        Label25.Margin = New Padding(2, 0, 2, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(119, 16)
        Label25.TabIndex = 275
        Label25.Text = "外部邊界節點數"
        ' 
        ' tb_z
        ' 
        tb_z.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_z.Location = New Point(1610, 977)
        tb_z.Margin = New Padding(2)
        tb_z.Name = "tb_z"
        tb_z.Size = New Size(62, 27)
        tb_z.TabIndex = 274
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label24.ForeColor = Color.Black
        Label24.Location = New Point(1563, 980)
        Label24.Margin = New Padding(2, 0, 2, 0)
        Label24.Name = "Label24"
        Label24.Size = New Size(39, 16)
        Label24.TabIndex = 273
        Label24.Text = "水深"
        ' 
        ' tb_y
        ' 
        tb_y.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_y.Location = New Point(1610, 956)
        tb_y.Margin = New Padding(2)
        tb_y.Name = "tb_y"
        tb_y.Size = New Size(62, 27)
        tb_y.TabIndex = 272
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label23.ForeColor = Color.Black
        Label23.Location = New Point(1547, 961)
        Label23.Margin = New Padding(2, 0, 2, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(55, 16)
        Label23.TabIndex = 271
        Label23.Text = "y 座標"
        ' 
        ' tb_x
        ' 
        tb_x.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_x.Location = New Point(1610, 937)
        tb_x.Margin = New Padding(2)
        tb_x.Name = "tb_x"
        tb_x.Size = New Size(62, 27)
        tb_x.TabIndex = 270
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label22.ForeColor = Color.Black
        Label22.Location = New Point(1547, 941)
        Label22.Margin = New Padding(2, 0, 2, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(55, 16)
        Label22.TabIndex = 269
        Label22.Text = "x 座標"
        ' 
        ' tb_node
        ' 
        tb_node.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_node.Location = New Point(1610, 919)
        tb_node.Margin = New Padding(2)
        tb_node.Name = "tb_node"
        tb_node.Size = New Size(62, 27)
        tb_node.TabIndex = 268
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label21.ForeColor = Color.Black
        Label21.Location = New Point(1534, 922)
        Label21.Margin = New Padding(2, 0, 2, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(71, 16)
        Label21.TabIndex = 267
        Label21.Text = "節點編號"
        ' 
        ' tb_command
        ' 
        tb_command.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command.Location = New Point(1610, 861)
        tb_command.Margin = New Padding(2)
        tb_command.Name = "tb_command"
        tb_command.Size = New Size(240, 27)
        tb_command.TabIndex = 266
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label20.ForeColor = Color.Black
        Label20.Location = New Point(1539, 871)
        Label20.Margin = New Padding(2, 0, 2, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(71, 16)
        Label20.TabIndex = 265
        Label20.Text = "執行項目"
        ' 
        ' tb_command1
        ' 
        tb_command1.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command1.Location = New Point(1610, 888)
        tb_command1.Margin = New Padding(2)
        tb_command1.Name = "tb_command1"
        tb_command1.Size = New Size(240, 27)
        tb_command1.TabIndex = 264
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label19.ForeColor = Color.Black
        Label19.Location = New Point(1539, 898)
        Label19.Margin = New Padding(2, 0, 2, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(71, 16)
        Label19.TabIndex = 263
        Label19.Text = "執行工作"
        ' 
        ' Eenter
        ' 
        Eenter.BackColor = Color.Bisque
        Eenter.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Eenter.ForeColor = Color.Black
        Eenter.Location = New Point(1727, 4)
        Eenter.Margin = New Padding(2)
        Eenter.Name = "Eenter"
        Eenter.Size = New Size(70, 24)
        Eenter.TabIndex = 262
        Eenter.Text = "確 認"
        Eenter.UseVisualStyleBackColor = False
        ' 
        ' tb_maxCounterline
        ' 
        tb_maxCounterline.BackColor = SystemColors.Info
        tb_maxCounterline.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_maxCounterline.Location = New Point(1649, 487)
        tb_maxCounterline.Margin = New Padding(2)
        tb_maxCounterline.Name = "tb_maxCounterline"
        tb_maxCounterline.Size = New Size(53, 27)
        tb_maxCounterline.TabIndex = 261
        tb_maxCounterline.Text = "200"
        tb_maxCounterline.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label14.ForeColor = Color.Black
        Label14.Location = New Point(1540, 493)
        Label14.Margin = New Padding(2, 0, 2, 0)
        Label14.Name = "Label14"
        Label14.Size = New Size(103, 16)
        Label14.TabIndex = 260
        Label14.Text = "最多等深線數"
        ' 
        ' tb_Maxbound
        ' 
        tb_Maxbound.BackColor = SystemColors.Info
        tb_Maxbound.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Maxbound.Location = New Point(1651, 516)
        tb_Maxbound.Margin = New Padding(2)
        tb_Maxbound.Name = "tb_Maxbound"
        tb_Maxbound.Size = New Size(51, 27)
        tb_Maxbound.TabIndex = 259
        tb_Maxbound.Text = "5000"
        tb_Maxbound.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label13.ForeColor = Color.Black
        Label13.Location = New Point(1528, 519)
        Label13.Margin = New Padding(2, 0, 2, 0)
        Label13.Name = "Label13"
        Label13.Size = New Size(119, 16)
        Label13.TabIndex = 258
        Label13.Text = "最多各邊界節點"
        ' 
        ' tb_MaxNode
        ' 
        tb_MaxNode.BackColor = SystemColors.Info
        tb_MaxNode.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_MaxNode.Location = New Point(1651, 569)
        tb_MaxNode.Margin = New Padding(2)
        tb_MaxNode.Name = "tb_MaxNode"
        tb_MaxNode.Size = New Size(51, 27)
        tb_MaxNode.TabIndex = 257
        tb_MaxNode.Text = "30000"
        tb_MaxNode.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label12.ForeColor = Color.Black
        Label12.Location = New Point(1541, 577)
        Label12.Margin = New Padding(2, 0, 2, 0)
        Label12.Name = "Label12"
        Label12.Size = New Size(103, 16)
        Label12.TabIndex = 256
        Label12.Text = "最多內節點數"
        ' 
        ' tb_maxlayoutline
        ' 
        tb_maxlayoutline.BackColor = SystemColors.Info
        tb_maxlayoutline.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_maxlayoutline.Location = New Point(1647, 458)
        tb_maxlayoutline.Margin = New Padding(2)
        tb_maxlayoutline.Name = "tb_maxlayoutline"
        tb_maxlayoutline.Size = New Size(55, 27)
        tb_maxlayoutline.TabIndex = 255
        tb_maxlayoutline.Text = "10"
        tb_maxlayoutline.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label11.ForeColor = Color.Black
        Label11.Location = New Point(1556, 461)
        Label11.Margin = New Padding(2, 0, 2, 0)
        Label11.Name = "Label11"
        Label11.Size = New Size(87, 16)
        Label11.TabIndex = 254
        Label11.Text = "最多境界數"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label5.ForeColor = Color.Black
        Label5.Location = New Point(1053, 54)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(13, 20)
        Label5.TabIndex = 252
        Label5.Text = " "
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label4.ForeColor = Color.Black
        Label4.Location = New Point(1580, 165)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(175, 16)
        Label4.TabIndex = 247
        Label4.Text = "儲存檔名(不含副檔名):"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label3.ForeColor = Color.Black
        Label3.Location = New Point(926, 54)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(0, 20)
        Label3.TabIndex = 246
        ' 
        ' Map
        ' 
        Map.BackColor = SystemColors.Info
        Map.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Map.Location = New Point(1528, 183)
        Map.Margin = New Padding(2)
        Map.Name = "Map"
        Map.Size = New Size(319, 27)
        Map.TabIndex = 245
        Map.Text = "八斗子/八斗子"
        ' 
        ' Fname
        ' 
        Fname.BackColor = SystemColors.Info
        Fname.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Fname.Location = New Point(1525, 136)
        Fname.Margin = New Padding(2)
        Fname.Name = "Fname"
        Fname.Size = New Size(321, 27)
        Fname.TabIndex = 244
        Fname.Text = "八斗子/八斗子.jpg"
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Location = New Point(18, 43)
        PictureBox1.Margin = New Padding(4, 3, 4, 3)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(1500, 1000)
        PictureBox1.TabIndex = 243
        PictureBox1.TabStop = False
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("標楷體", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label1.ForeColor = Color.Black
        Label1.Location = New Point(668, 24)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(670, 16)
        Label1.TabIndex = 242
        Label1.Text = "適用於海岸環境數值分析用平面節點生成  mitadex  2023/04/16  Ver.2.0 2023/07/12"
        ' 
        ' EndNode
        ' 
        EndNode.BackColor = Color.LightSalmon
        EndNode.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        EndNode.Location = New Point(1646, 1009)
        EndNode.Name = "EndNode"
        EndNode.Size = New Size(162, 29)
        EndNode.TabIndex = 313
        EndNode.Text = "節點繪製結束"
        EndNode.UseVisualStyleBackColor = False
        ' 
        ' tb_lte
        ' 
        tb_lte.BackColor = SystemColors.Info
        tb_lte.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_lte.Location = New Point(1833, 541)
        tb_lte.Margin = New Padding(2)
        tb_lte.Name = "tb_lte"
        tb_lte.Size = New Size(50, 27)
        tb_lte.TabIndex = 317
        tb_lte.Text = "1000"
        tb_lte.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label35
        ' 
        Label35.AutoSize = True
        Label35.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label35.ForeColor = Color.Black
        Label35.Location = New Point(1706, 544)
        Label35.Margin = New Padding(2, 0, 2, 0)
        Label35.Name = "Label35"
        Label35.Size = New Size(119, 16)
        Label35.TabIndex = 316
        Label35.Text = "多角形最多邊數"
        ' 
        ' tb_kcm
        ' 
        tb_kcm.BackColor = SystemColors.Info
        tb_kcm.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_kcm.Location = New Point(1833, 510)
        tb_kcm.Margin = New Padding(2)
        tb_kcm.Name = "tb_kcm"
        tb_kcm.Size = New Size(50, 27)
        tb_kcm.TabIndex = 315
        tb_kcm.Text = "100"
        tb_kcm.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label36
        ' 
        Label36.AutoSize = True
        Label36.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label36.ForeColor = Color.Black
        Label36.Location = New Point(1706, 516)
        Label36.Margin = New Padding(2, 0, 2, 0)
        Label36.Name = "Label36"
        Label36.Size = New Size(119, 16)
        Label36.TabIndex = 314
        Label36.Text = "節點最多元素數"
        ' 
        ' tb_Boundary
        ' 
        tb_Boundary.BackColor = SystemColors.Info
        tb_Boundary.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Boundary.Location = New Point(1732, 54)
        tb_Boundary.Name = "tb_Boundary"
        tb_Boundary.Size = New Size(47, 27)
        tb_Boundary.TabIndex = 318
        tb_Boundary.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label9.Location = New Point(1679, 57)
        Label9.Name = "Label9"
        Label9.Size = New Size(47, 16)
        Label9.TabIndex = 343
        Label9.Text = "選定:"
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label8.Location = New Point(1525, 30)
        Label8.Name = "Label8"
        Label8.Size = New Size(423, 16)
        Label8.TabIndex = 345
        Label8.Text = "水面：1  海底：2  起始面：3  右邊界面：4  左邊界面:5"
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label10.Location = New Point(1539, 251)
        Label10.Name = "Label10"
        Label10.Size = New Size(79, 16)
        Label10.TabIndex = 346
        Label10.Text = "海底面Nyb"
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label18.Location = New Point(1752, 251)
        Label18.Name = "Label18"
        Label18.Size = New Size(79, 16)
        Label18.TabIndex = 347
        Label18.Text = "海底面Nxb"
        ' 
        ' tb_Nyb
        ' 
        tb_Nyb.BackColor = SystemColors.Info
        tb_Nyb.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Nyb.Location = New Point(1625, 249)
        tb_Nyb.Name = "tb_Nyb"
        tb_Nyb.Size = New Size(47, 28)
        tb_Nyb.TabIndex = 348
        ' 
        ' tb_Nxb
        ' 
        tb_Nxb.BackColor = SystemColors.Info
        tb_Nxb.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Nxb.Location = New Point(1846, 249)
        tb_Nxb.Name = "tb_Nxb"
        tb_Nxb.Size = New Size(45, 27)
        tb_Nxb.TabIndex = 349
        tb_Nxb.Text = "免填"
        ' 
        ' Label59
        ' 
        Label59.AutoSize = True
        Label59.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label59.Location = New Point(1523, 288)
        Label59.Margin = New Padding(2, 0, 2, 0)
        Label59.Name = "Label59"
        Label59.Size = New Size(95, 16)
        Label59.TabIndex = 615
        Label59.Text = "造波板數Nch"
        ' 
        ' tb_Nch
        ' 
        tb_Nch.BackColor = SystemColors.Info
        tb_Nch.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Nch.Location = New Point(1624, 285)
        tb_Nch.Margin = New Padding(4)
        tb_Nch.Name = "tb_Nch"
        tb_Nch.Size = New Size(48, 27)
        tb_Nch.TabIndex = 624
        tb_Nch.Text = "128"
        ' 
        ' Label34
        ' 
        Label34.AutoSize = True
        Label34.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label34.Location = New Point(1678, 285)
        Label34.Name = "Label34"
        Label34.Size = New Size(159, 16)
        Label34.TabIndex = 671
        Label34.Text = "水深中間節點數Nzone"
        ' 
        ' tb_Nzone
        ' 
        tb_Nzone.BackColor = SystemColors.Info
        tb_Nzone.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Nzone.Location = New Point(1843, 282)
        tb_Nzone.Name = "tb_Nzone"
        tb_Nzone.Size = New Size(48, 27)
        tb_Nzone.TabIndex = 672
        tb_Nzone.Text = "1"
        ' 
        ' Form3
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1971, 1067)
        Controls.Add(tb_Nzone)
        Controls.Add(Label34)
        Controls.Add(tb_Nch)
        Controls.Add(Label59)
        Controls.Add(tb_Nxb)
        Controls.Add(tb_Nyb)
        Controls.Add(Label18)
        Controls.Add(Label10)
        Controls.Add(Label8)
        Controls.Add(Label9)
        Controls.Add(tb_Boundary)
        Controls.Add(tb_lte)
        Controls.Add(Label35)
        Controls.Add(tb_kcm)
        Controls.Add(Label36)
        Controls.Add(EndNode)
        Controls.Add(tb_Nx)
        Controls.Add(Label33)
        Controls.Add(tb_Ny)
        Controls.Add(Label32)
        Controls.Add(tb_maxall)
        Controls.Add(Label31)
        Controls.Add(tb_MaxcounterN)
        Controls.Add(Label30)
        Controls.Add(tb_MaxPointN)
        Controls.Add(Label29)
        Controls.Add(tb_cutoff)
        Controls.Add(Label15)
        Controls.Add(Node_plot)
        Controls.Add(tb_point)
        Controls.Add(Label7)
        Controls.Add(Label6)
        Controls.Add(Folder)
        Controls.Add(Label17)
        Controls.Add(Label16)
        Controls.Add(Any)
        Controls.Add(Plot)
        Controls.Add(Label28)
        Controls.Add(Label2)
        Controls.Add(NodeSave)
        Controls.Add(Innpoint)
        Controls.Add(Innnode)
        Controls.Add(BoundaryNode)
        Controls.Add(tb_innerNodeN)
        Controls.Add(Label27)
        Controls.Add(tb_innboundtotalN)
        Controls.Add(Label26)
        Controls.Add(tb_outboundN)
        Controls.Add(Label25)
        Controls.Add(tb_z)
        Controls.Add(Label24)
        Controls.Add(tb_y)
        Controls.Add(Label23)
        Controls.Add(tb_x)
        Controls.Add(Label22)
        Controls.Add(tb_node)
        Controls.Add(Label21)
        Controls.Add(tb_command)
        Controls.Add(Label20)
        Controls.Add(tb_command1)
        Controls.Add(Label19)
        Controls.Add(Eenter)
        Controls.Add(tb_maxCounterline)
        Controls.Add(Label14)
        Controls.Add(tb_Maxbound)
        Controls.Add(Label13)
        Controls.Add(tb_MaxNode)
        Controls.Add(Label12)
        Controls.Add(tb_maxlayoutline)
        Controls.Add(Label11)
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(Map)
        Controls.Add(Fname)
        Controls.Add(PictureBox1)
        Controls.Add(Label1)
        Name = "Form3"
        Text = "Form3"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
