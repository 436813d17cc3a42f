Partial Class Form4
    Inherits System.Windows.Forms.Form

    'Windows Form 設計工具需要下列程序。
    'Windows Form 設計工具可以使用 Form.vb 進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Label37 = New Label()
        ADelm = New Button()
        Label28 = New Label()
        NeiborElm = New Button()
        tb_innboundN = New TextBox()
        Label15 = New Label()
        Node_plot = New Button()
        TriSave = New Button()
        tb_point = New TextBox()
        Label7 = New Label()
        Label6 = New Label()
        Folder = New TextBox()
        Label17 = New Label()
        Label16 = New Label()
        Any = New Button()
        Plot = New Button()
        Label10 = New Label()
        RemoveOut = New Button()
        Triplot = New Button()
        Trimesh_Boundary = New Button()
        tb_innerNodeN = New TextBox()
        Label27 = New Label()
        tb_totalN = New TextBox()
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
        Label5 = New Label()
        Label4 = New Label()
        Label3 = New Label()
        Map = New TextBox()
        Fname = New TextBox()
        PictureBox1 = New PictureBox()
        Label1 = New Label()
        EndTriAngle = New Button()
        tb_Boundary = New TextBox()
        Label8 = New Label()
        Label9 = New Label()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label37.ForeColor = Color.Black
        Label37.Location = New Point(1693, 684)
        Label37.Margin = New Padding(2, 0, 2, 0)
        Label37.Name = "Label37"
        Label37.Size = New Size(103, 16)
        Label37.TabIndex = 339
        Label37.Text = "全部節點數："
        ' 
        ' ADelm
        ' 
        ADelm.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        ADelm.Location = New Point(1701, 371)
        ADelm.Margin = New Padding(4)
        ADelm.Name = "ADelm"
        ADelm.Size = New Size(173, 32)
        ADelm.TabIndex = 312
        ADelm.Text = "繪製各元素相鄰元素"
        ADelm.UseVisualStyleBackColor = True
        ' 
        ' Label28
        ' 
        Label28.AutoSize = True
        Label28.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label28.Location = New Point(1747, 321)
        Label28.Margin = New Padding(4, 0, 4, 0)
        Label28.Name = "Label28"
        Label28.Size = New Size(87, 16)
        Label28.TabIndex = 311
        Label28.Text = "檢証參考用"
        ' 
        ' NeiborElm
        ' 
        NeiborElm.BackColor = Color.PapayaWhip
        NeiborElm.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        NeiborElm.Location = New Point(1701, 339)
        NeiborElm.Margin = New Padding(2)
        NeiborElm.Name = "NeiborElm"
        NeiborElm.Size = New Size(173, 26)
        NeiborElm.TabIndex = 310
        NeiborElm.Text = "繪製各節點周邊元素"
        NeiborElm.UseVisualStyleBackColor = False
        ' 
        ' tb_innboundN
        ' 
        tb_innboundN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_innboundN.Location = New Point(1799, 587)
        tb_innboundN.Margin = New Padding(2)
        tb_innboundN.Name = "tb_innboundN"
        tb_innboundN.Size = New Size(56, 27)
        tb_innboundN.TabIndex = 309
        tb_innboundN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label15.ForeColor = Color.Black
        Label15.Location = New Point(1685, 590)
        Label15.Margin = New Padding(2, 0, 2, 0)
        Label15.Name = "Label15"
        Label15.Size = New Size(119, 16)
        Label15.TabIndex = 308
        Label15.Text = "內部邊岸點數："
        ' 
        ' Node_plot
        ' 
        Node_plot.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_plot.ForeColor = Color.DarkRed
        Node_plot.Location = New Point(1655, 272)
        Node_plot.Margin = New Padding(2)
        Node_plot.Name = "Node_plot"
        Node_plot.Size = New Size(86, 28)
        Node_plot.TabIndex = 305
        Node_plot.Text = "節點繪圖"
        Node_plot.UseVisualStyleBackColor = True
        ' 
        ' TriSave
        ' 
        TriSave.BackColor = Color.SandyBrown
        TriSave.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        TriSave.Location = New Point(1543, 401)
        TriSave.Margin = New Padding(2)
        TriSave.Name = "TriSave"
        TriSave.Size = New Size(147, 31)
        TriSave.TabIndex = 304
        TriSave.Text = "3.三角形存檔"
        TriSave.TextAlign = ContentAlignment.MiddleLeft
        TriSave.UseVisualStyleBackColor = False
        ' 
        ' tb_point
        ' 
        tb_point.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_point.Location = New Point(1799, 650)
        tb_point.Margin = New Padding(2)
        tb_point.Name = "tb_point"
        tb_point.Size = New Size(56, 27)
        tb_point.TabIndex = 303
        tb_point.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label7.ForeColor = Color.Black
        Label7.Location = New Point(1685, 650)
        Label7.Margin = New Padding(2, 0, 2, 0)
        Label7.Name = "Label7"
        Label7.Size = New Size(119, 16)
        Label7.TabIndex = 302
        Label7.Text = "內部加強點數："
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label6.ForeColor = Color.Black
        Label6.Location = New Point(1533, 9)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(189, 19)
        Label6.TabIndex = 301
        Label6.Text = "1.輸入下列各項後按"
        ' 
        ' Folder
        ' 
        Folder.BackColor = SystemColors.Info
        Folder.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Folder.Location = New Point(1655, 109)
        Folder.Margin = New Padding(2)
        Folder.Name = "Folder"
        Folder.Size = New Size(237, 27)
        Folder.TabIndex = 300
        Folder.Text = "八斗子"
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label17.ForeColor = Color.Black
        Label17.Location = New Point(1580, 116)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(71, 16)
        Label17.TabIndex = 299
        Label17.Text = "數據夾名"
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label16.Location = New Point(1571, 143)
        Label16.Margin = New Padding(2, 0, 2, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(191, 16)
        Label16.TabIndex = 298
        Label16.Text = " 輸入海圖檔名及完整路徑"
        ' 
        ' Any
        ' 
        Any.BackColor = Color.Turquoise
        Any.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Any.Location = New Point(1760, 272)
        Any.Margin = New Padding(2)
        Any.Name = "Any"
        Any.Size = New Size(107, 28)
        Any.TabIndex = 297
        Any.Text = "任意點水深"
        Any.UseVisualStyleBackColor = False
        ' 
        ' Plot
        ' 
        Plot.BackColor = Color.PeachPuff
        Plot.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Plot.Location = New Point(1533, 272)
        Plot.Margin = New Padding(2)
        Plot.Name = "Plot"
        Plot.Size = New Size(117, 28)
        Plot.TabIndex = 296
        Plot.Text = "2.地形繪圖"
        Plot.TextAlign = ContentAlignment.MiddleLeft
        Plot.UseVisualStyleBackColor = False
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label10.ForeColor = Color.Black
        Label10.Location = New Point(1543, 316)
        Label10.Margin = New Padding(2, 0, 2, 0)
        Label10.Name = "Label10"
        Label10.Size = New Size(169, 19)
        Label10.TabIndex = 295
        Label10.Text = "3.三角形元素建立"
        ' 
        ' RemoveOut
        ' 
        RemoveOut.BackColor = Color.Salmon
        RemoveOut.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        RemoveOut.ForeColor = Color.Blue
        RemoveOut.Location = New Point(1543, 370)
        RemoveOut.Margin = New Padding(2)
        RemoveOut.Name = "RemoveOut"
        RemoveOut.Size = New Size(147, 33)
        RemoveOut.TabIndex = 294
        RemoveOut.Text = "2.去除不要三角形"
        RemoveOut.TextAlign = ContentAlignment.MiddleLeft
        RemoveOut.UseVisualStyleBackColor = False
        ' 
        ' Triplot
        ' 
        Triplot.BackColor = Color.LightSalmon
        Triplot.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Triplot.ForeColor = Color.Blue
        Triplot.ImageAlign = ContentAlignment.MiddleLeft
        Triplot.Location = New Point(1543, 436)
        Triplot.Margin = New Padding(2)
        Triplot.Name = "Triplot"
        Triplot.Size = New Size(147, 28)
        Triplot.TabIndex = 293
        Triplot.Text = "4.三角形繪圖"
        Triplot.TextAlign = ContentAlignment.MiddleLeft
        Triplot.UseVisualStyleBackColor = False
        ' 
        ' Trimesh_Boundary
        ' 
        Trimesh_Boundary.BackColor = Color.MistyRose
        Trimesh_Boundary.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Trimesh_Boundary.ForeColor = Color.Blue
        Trimesh_Boundary.Location = New Point(1543, 339)
        Trimesh_Boundary.Margin = New Padding(2)
        Trimesh_Boundary.Name = "Trimesh_Boundary"
        Trimesh_Boundary.Size = New Size(147, 26)
        Trimesh_Boundary.TabIndex = 292
        Trimesh_Boundary.Text = "1.邊界三角形元素"
        Trimesh_Boundary.TextAlign = ContentAlignment.MiddleLeft
        Trimesh_Boundary.UseVisualStyleBackColor = False
        ' 
        ' tb_innerNodeN
        ' 
        tb_innerNodeN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_innerNodeN.Location = New Point(1800, 619)
        tb_innerNodeN.Margin = New Padding(2)
        tb_innerNodeN.Name = "tb_innerNodeN"
        tb_innerNodeN.Size = New Size(56, 27)
        tb_innerNodeN.TabIndex = 291
        tb_innerNodeN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label27
        ' 
        Label27.AutoSize = True
        Label27.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label27.ForeColor = Color.Black
        Label27.Location = New Point(1701, 622)
        Label27.Margin = New Padding(2, 0, 2, 0)
        Label27.Name = "Label27"
        Label27.Size = New Size(103, 16)
        Label27.TabIndex = 290
        Label27.Text = "內部格點數："
        ' 
        ' tb_totalN
        ' 
        tb_totalN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_totalN.Location = New Point(1800, 681)
        tb_totalN.Margin = New Padding(2)
        tb_totalN.Name = "tb_totalN"
        tb_totalN.Size = New Size(56, 27)
        tb_totalN.TabIndex = 289
        tb_totalN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label26
        ' 
        Label26.AutoSize = True
        Label26.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label26.ForeColor = Color.Black
        Label26.Location = New Point(1961, 1033)
        Label26.Margin = New Padding(2, 0, 2, 0)
        Label26.Name = "Label26"
        Label26.Size = New Size(103, 16)
        Label26.TabIndex = 288
        Label26.Text = "全部節點數："
        ' 
        ' tb_outboundN
        ' 
        tb_outboundN.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_outboundN.Location = New Point(1799, 556)
        tb_outboundN.Margin = New Padding(2)
        tb_outboundN.Name = "tb_outboundN"
        tb_outboundN.Size = New Size(56, 27)
        tb_outboundN.TabIndex = 287
        tb_outboundN.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label25
        ' 
        Label25.AutoSize = True
        Label25.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label25.ForeColor = Color.Black
        Label25.Location = New Point(1685, 560)
        Label25.Margin = New Padding(2, 0, 2, 0)
        Label25.Name = "Label25"
        Label25.Size = New Size(119, 16)
        Label25.TabIndex = 286
        Label25.Text = "外部邊界點數："
        ' 
        ' tb_z
        ' 
        tb_z.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_z.Location = New Point(1605, 649)
        tb_z.Margin = New Padding(2)
        tb_z.Name = "tb_z"
        tb_z.Size = New Size(76, 28)
        tb_z.TabIndex = 285
        tb_z.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label24.ForeColor = Color.Black
        Label24.Location = New Point(1545, 652)
        Label24.Margin = New Padding(2, 0, 2, 0)
        Label24.Name = "Label24"
        Label24.Size = New Size(55, 16)
        Label24.TabIndex = 284
        Label24.Text = "水深："
        ' 
        ' tb_y
        ' 
        tb_y.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_y.Location = New Point(1605, 617)
        tb_y.Margin = New Padding(2)
        tb_y.Name = "tb_y"
        tb_y.Size = New Size(76, 28)
        tb_y.TabIndex = 283
        tb_y.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label23.ForeColor = Color.Black
        Label23.Location = New Point(1530, 620)
        Label23.Margin = New Padding(2, 0, 2, 0)
        Label23.Name = "Label23"
        Label23.Size = New Size(71, 16)
        Label23.TabIndex = 282
        Label23.Text = "y 座標："
        ' 
        ' tb_x
        ' 
        tb_x.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_x.Location = New Point(1605, 585)
        tb_x.Margin = New Padding(2)
        tb_x.Name = "tb_x"
        tb_x.Size = New Size(76, 28)
        tb_x.TabIndex = 281
        tb_x.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label22.ForeColor = Color.Black
        Label22.Location = New Point(1529, 588)
        Label22.Margin = New Padding(2, 0, 2, 0)
        Label22.Name = "Label22"
        Label22.Size = New Size(71, 16)
        Label22.TabIndex = 280
        Label22.Text = "x 座標："
        ' 
        ' tb_node
        ' 
        tb_node.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_node.Location = New Point(1605, 554)
        tb_node.Margin = New Padding(2)
        tb_node.Name = "tb_node"
        tb_node.Size = New Size(76, 28)
        tb_node.TabIndex = 279
        tb_node.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label21.ForeColor = Color.Black
        Label21.Location = New Point(1514, 558)
        Label21.Margin = New Padding(2, 0, 2, 0)
        Label21.Name = "Label21"
        Label21.Size = New Size(87, 16)
        Label21.TabIndex = 278
        Label21.Text = "節點編號："
        ' 
        ' tb_command
        ' 
        tb_command.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command.Location = New Point(1605, 483)
        tb_command.Margin = New Padding(2)
        tb_command.Name = "tb_command"
        tb_command.Size = New Size(276, 27)
        tb_command.TabIndex = 277
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label20.ForeColor = Color.Black
        Label20.Location = New Point(1514, 486)
        Label20.Margin = New Padding(2, 0, 2, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(87, 16)
        Label20.TabIndex = 276
        Label20.Text = "執行項目："
        ' 
        ' tb_command1
        ' 
        tb_command1.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command1.Location = New Point(1605, 514)
        tb_command1.Margin = New Padding(2)
        tb_command1.Name = "tb_command1"
        tb_command1.Size = New Size(276, 27)
        tb_command1.TabIndex = 275
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label19.ForeColor = Color.Black
        Label19.Location = New Point(1514, 518)
        Label19.Margin = New Padding(2, 0, 2, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(87, 16)
        Label19.TabIndex = 274
        Label19.Text = "執行工作："
        ' 
        ' Eenter
        ' 
        Eenter.BackColor = Color.Bisque
        Eenter.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Eenter.ForeColor = Color.Black
        Eenter.Location = New Point(1726, 5)
        Eenter.Margin = New Padding(2)
        Eenter.Name = "Eenter"
        Eenter.Size = New Size(84, 23)
        Eenter.TabIndex = 273
        Eenter.Text = "確  認"
        Eenter.UseVisualStyleBackColor = False
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label5.ForeColor = Color.Black
        Label5.Location = New Point(1166, 113)
        Label5.Margin = New Padding(2, 0, 2, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(13, 20)
        Label5.TabIndex = 272
        Label5.Text = " "
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label4.ForeColor = Color.Black
        Label4.Location = New Point(1582, 199)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(175, 16)
        Label4.TabIndex = 267
        Label4.Text = "儲存檔名(不含副檔名):"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Microsoft JhengHei UI", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label3.ForeColor = Color.Black
        Label3.Location = New Point(1007, 113)
        Label3.Margin = New Padding(2, 0, 2, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(0, 20)
        Label3.TabIndex = 266
        ' 
        ' Map
        ' 
        Map.BackColor = SystemColors.Info
        Map.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Map.Location = New Point(1528, 221)
        Map.Margin = New Padding(2)
        Map.Name = "Map"
        Map.Size = New Size(364, 27)
        Map.TabIndex = 265
        Map.Text = "八斗子/八斗子"
        ' 
        ' Fname
        ' 
        Fname.BackColor = SystemColors.Info
        Fname.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Fname.Location = New Point(1528, 165)
        Fname.Margin = New Padding(2)
        Fname.Name = "Fname"
        Fname.Size = New Size(364, 27)
        Fname.TabIndex = 264
        Fname.Text = "八斗子/八斗子.jpg"
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Location = New Point(1, 39)
        PictureBox1.Margin = New Padding(5, 4, 5, 4)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(1500, 1000)
        PictureBox1.TabIndex = 263
        PictureBox1.TabStop = False
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label1.ForeColor = Color.Black
        Label1.Location = New Point(508, 9)
        Label1.Margin = New Padding(5, 0, 5, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(671, 16)
        Label1.TabIndex = 262
        Label1.Text = "適用於海岸環境數值分析用三角形元素自動生成  王大同   2023/05/26  Ver.2.0 2023/07/15"
        ' 
        ' EndTriAngle
        ' 
        EndTriAngle.BackColor = Color.Salmon
        EndTriAngle.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        EndTriAngle.Location = New Point(1634, 722)
        EndTriAngle.Name = "EndTriAngle"
        EndTriAngle.Size = New Size(162, 29)
        EndTriAngle.TabIndex = 340
        EndTriAngle.Text = "三角形網格結東"
        EndTriAngle.UseVisualStyleBackColor = False
        ' 
        ' tb_Boundary
        ' 
        tb_Boundary.BackColor = SystemColors.Info
        tb_Boundary.Location = New Point(1768, 81)
        tb_Boundary.Name = "tb_Boundary"
        tb_Boundary.Size = New Size(59, 23)
        tb_Boundary.TabIndex = 341
        tb_Boundary.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label8.Location = New Point(1514, 39)
        Label8.Name = "Label8"
        Label8.Size = New Size(423, 16)
        Label8.TabIndex = 346
        Label8.Text = "水面：1  海底：2  起始面：3  右邊界面：4  左邊界面:5"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label9.Location = New Point(1715, 83)
        Label9.Name = "Label9"
        Label9.Size = New Size(47, 16)
        Label9.TabIndex = 347
        Label9.Text = "選定:"
        ' 
        ' Form4
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1956, 1067)
        Controls.Add(Label9)
        Controls.Add(Label8)
        Controls.Add(tb_Boundary)
        Controls.Add(EndTriAngle)
        Controls.Add(Label37)
        Controls.Add(ADelm)
        Controls.Add(Label28)
        Controls.Add(NeiborElm)
        Controls.Add(tb_innboundN)
        Controls.Add(Label15)
        Controls.Add(Node_plot)
        Controls.Add(TriSave)
        Controls.Add(tb_point)
        Controls.Add(Label7)
        Controls.Add(Label6)
        Controls.Add(Folder)
        Controls.Add(Label17)
        Controls.Add(Label16)
        Controls.Add(Any)
        Controls.Add(Plot)
        Controls.Add(Label10)
        Controls.Add(RemoveOut)
        Controls.Add(Triplot)
        Controls.Add(Trimesh_Boundary)
        Controls.Add(tb_innerNodeN)
        Controls.Add(Label27)
        Controls.Add(tb_totalN)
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
        Controls.Add(Label5)
        Controls.Add(Label4)
        Controls.Add(Label3)
        Controls.Add(Map)
        Controls.Add(Fname)
        Controls.Add(PictureBox1)
        Controls.Add(Label1)
        Name = "Form4"
        Text = "Form4"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
