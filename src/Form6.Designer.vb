Partial Class Form6
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Label6 = New Label()
        Folder = New TextBox()
        Label17 = New Label()
        Label16 = New Label()
        Any = New Button()
        Plot = New Button()
        Eenter = New Button()
        Label4 = New Label()
        Map = New TextBox()
        Fname = New TextBox()
        tb_command = New TextBox()
        Label20 = New Label()
        tb_command1 = New TextBox()
        Label19 = New Label()
        PictureBox1 = New PictureBox()
        Label1 = New Label()
        Label3 = New Label()
        tb_Zone = New TextBox()
        Node_surface = New TextBox()
        Node_start = New TextBox()
        Node_right = New TextBox()
        Node_Harbor = New TextBox()
        Node_left = New TextBox()
        Node_bed = New TextBox()
        Label40 = New Label()
        Label41 = New Label()
        Elm_bed = New TextBox()
        Elm_left = New TextBox()
        Elm_Harbor = New TextBox()
        Elm_right = New TextBox()
        Elm_start = New TextBox()
        Elm_surface = New TextBox()
        Node_plot = New Button()
        Elm_inn = New TextBox()
        Node_inn = New TextBox()
        Bt_start = New Button()
        Bt_surface = New Button()
        Bt_right = New Button()
        Bt_left = New Button()
        Bt_seabed = New Button()
        Bt_Harbor = New Button()
        Label51 = New Label()
        tb_NyStart = New TextBox()
        Bt_Island = New Button()
        EndModel = New Button()
        Label8 = New Label()
        ModelSave = New Button()
        CalcuData = New Button()
        Tb_krquay = New TextBox()
        Label2 = New Label()
        Label5 = New Label()
        Tb_fr = New TextBox()
        Label7 = New Label()
        Tb_uv = New TextBox()
        Label11 = New Label()
        Label9 = New Label()
        Label10 = New Label()
        Tb_krcoastR = New TextBox()
        Tb_krbreakR = New TextBox()
        Label12 = New Label()
        Label13 = New Label()
        Tb_NocoastR = New TextBox()
        Tb_NobreakR = New TextBox()
        Label14 = New Label()
        Label18 = New Label()
        Label21 = New Label()
        Label22 = New Label()
        Label15 = New Label()
        Label24 = New Label()
        Tb_krcoastL = New TextBox()
        Tb_NocoastL = New TextBox()
        Tb_krbreakL = New TextBox()
        Tb_NobreakL = New TextBox()
        Label23 = New Label()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label6.ForeColor = Color.Black
        Label6.Location = New Point(1546, 34)
        Label6.Margin = New Padding(2, 0, 2, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(189, 19)
        Label6.TabIndex = 327
        Label6.Text = "1.輸入下列各項後按"
        ' 
        ' Folder
        ' 
        Folder.BackColor = SystemColors.Info
        Folder.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Folder.Location = New Point(1635, 62)
        Folder.Margin = New Padding(2)
        Folder.Name = "Folder"
        Folder.Size = New Size(278, 27)
        Folder.TabIndex = 326
        Folder.Text = "八斗子"
        ' 
        ' Label17
        ' 
        Label17.AutoSize = True
        Label17.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label17.ForeColor = Color.Black
        Label17.Location = New Point(1546, 66)
        Label17.Margin = New Padding(2, 0, 2, 0)
        Label17.Name = "Label17"
        Label17.Size = New Size(71, 16)
        Label17.TabIndex = 325
        Label17.Text = "數據夾名"
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label16.Location = New Point(1536, 96)
        Label16.Margin = New Padding(2, 0, 2, 0)
        Label16.Name = "Label16"
        Label16.Size = New Size(191, 16)
        Label16.TabIndex = 324
        Label16.Text = " 輸入海圖檔名及完整路徑"
        ' 
        ' Any
        ' 
        Any.BackColor = Color.Turquoise
        Any.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Any.Location = New Point(1683, 210)
        Any.Margin = New Padding(2)
        Any.Name = "Any"
        Any.Size = New Size(108, 31)
        Any.TabIndex = 323
        Any.Text = "任意點水深"
        Any.UseVisualStyleBackColor = False
        ' 
        ' Plot
        ' 
        Plot.BackColor = Color.PeachPuff
        Plot.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Plot.Location = New Point(1532, 211)
        Plot.Margin = New Padding(2)
        Plot.Name = "Plot"
        Plot.Size = New Size(147, 30)
        Plot.TabIndex = 322
        Plot.Text = "2.地形繪圖"
        Plot.UseVisualStyleBackColor = False
        ' 
        ' Eenter
        ' 
        Eenter.BackColor = Color.Bisque
        Eenter.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Eenter.ForeColor = Color.Black
        Eenter.Location = New Point(1739, 21)
        Eenter.Margin = New Padding(2)
        Eenter.Name = "Eenter"
        Eenter.Size = New Size(102, 32)
        Eenter.TabIndex = 320
        Eenter.Text = "確  認"
        Eenter.UseVisualStyleBackColor = False
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label4.ForeColor = Color.Black
        Label4.Location = New Point(1546, 150)
        Label4.Margin = New Padding(2, 0, 2, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(175, 16)
        Label4.TabIndex = 319
        Label4.Text = "儲存檔名(不含副檔名):"
        ' 
        ' Map
        ' 
        Map.BackColor = SystemColors.Info
        Map.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Map.Location = New Point(1531, 169)
        Map.Margin = New Padding(2)
        Map.Name = "Map"
        Map.Size = New Size(382, 27)
        Map.TabIndex = 318
        Map.Text = "八斗子/八斗子"
        ' 
        ' Fname
        ' 
        Fname.BackColor = SystemColors.Info
        Fname.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Fname.Location = New Point(1532, 115)
        Fname.Margin = New Padding(2)
        Fname.Name = "Fname"
        Fname.Size = New Size(381, 27)
        Fname.TabIndex = 317
        Fname.Text = "八斗子/八斗子.jpg"
        ' 
        ' tb_command
        ' 
        tb_command.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command.Location = New Point(1613, 281)
        tb_command.Margin = New Padding(2)
        tb_command.Name = "tb_command"
        tb_command.Size = New Size(300, 27)
        tb_command.TabIndex = 358
        ' 
        ' Label20
        ' 
        Label20.AutoSize = True
        Label20.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label20.ForeColor = Color.Black
        Label20.Location = New Point(1532, 284)
        Label20.Margin = New Padding(2, 0, 2, 0)
        Label20.Name = "Label20"
        Label20.Size = New Size(87, 16)
        Label20.TabIndex = 357
        Label20.Text = "執行項目："
        ' 
        ' tb_command1
        ' 
        tb_command1.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_command1.Location = New Point(1613, 312)
        tb_command1.Margin = New Padding(2)
        tb_command1.Name = "tb_command1"
        tb_command1.Size = New Size(300, 27)
        tb_command1.TabIndex = 356
        ' 
        ' Label19
        ' 
        Label19.AutoSize = True
        Label19.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label19.ForeColor = Color.Black
        Label19.Location = New Point(1532, 320)
        Label19.Margin = New Padding(2, 0, 2, 0)
        Label19.Name = "Label19"
        Label19.Size = New Size(87, 16)
        Label19.TabIndex = 355
        Label19.Text = "執行工作："
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Location = New Point(12, 28)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(1500, 1000)
        PictureBox1.TabIndex = 406
        PictureBox1.TabStop = False
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label1.Location = New Point(469, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(429, 19)
        Label1.TabIndex = 407
        Label1.Text = "港灣附近海域網格模型建立 mitadex  2023/7/24"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label3.Location = New Point(1536, 253)
        Label3.Name = "Label3"
        Label3.Size = New Size(71, 16)
        Label3.TabIndex = 408
        Label3.Text = "水深層數"
        ' 
        ' tb_Zone
        ' 
        tb_Zone.BackColor = SystemColors.Info
        tb_Zone.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_Zone.Location = New Point(1613, 250)
        tb_Zone.Name = "tb_Zone"
        tb_Zone.Size = New Size(34, 27)
        tb_Zone.TabIndex = 409
        tb_Zone.Text = "2"
        tb_Zone.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_surface
        ' 
        Node_surface.BackColor = SystemColors.Info
        Node_surface.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_surface.Location = New Point(1755, 390)
        Node_surface.Name = "Node_surface"
        Node_surface.Size = New Size(53, 27)
        Node_surface.TabIndex = 416
        Node_surface.Text = "免填"
        Node_surface.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_start
        ' 
        Node_start.BackColor = SystemColors.Info
        Node_start.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_start.Location = New Point(1756, 452)
        Node_start.Name = "Node_start"
        Node_start.Size = New Size(53, 27)
        Node_start.TabIndex = 417
        Node_start.Text = "免填"
        Node_start.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_right
        ' 
        Node_right.BackColor = SystemColors.Info
        Node_right.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_right.Location = New Point(1756, 482)
        Node_right.Name = "Node_right"
        Node_right.Size = New Size(53, 27)
        Node_right.TabIndex = 418
        Node_right.Text = "免填"
        Node_right.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_Harbor
        ' 
        Node_Harbor.BackColor = SystemColors.Info
        Node_Harbor.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_Harbor.Location = New Point(1756, 513)
        Node_Harbor.Name = "Node_Harbor"
        Node_Harbor.Size = New Size(53, 27)
        Node_Harbor.TabIndex = 419
        Node_Harbor.Text = "免填"
        Node_Harbor.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_left
        ' 
        Node_left.BackColor = SystemColors.Info
        Node_left.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_left.Location = New Point(1756, 544)
        Node_left.Name = "Node_left"
        Node_left.Size = New Size(53, 27)
        Node_left.TabIndex = 420
        Node_left.Text = "免填"
        Node_left.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_bed
        ' 
        Node_bed.BackColor = SystemColors.Info
        Node_bed.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_bed.Location = New Point(1755, 421)
        Node_bed.Name = "Node_bed"
        Node_bed.Size = New Size(53, 27)
        Node_bed.TabIndex = 421
        Node_bed.Text = "免填"
        Node_bed.TextAlign = HorizontalAlignment.Center
        ' 
        ' Label40
        ' 
        Label40.AutoSize = True
        Label40.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label40.Location = New Point(1747, 369)
        Label40.Name = "Label40"
        Label40.Size = New Size(55, 16)
        Label40.TabIndex = 422
        Label40.Text = "節點數"
        ' 
        ' Label41
        ' 
        Label41.AutoSize = True
        Label41.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label41.Location = New Point(1806, 369)
        Label41.Name = "Label41"
        Label41.Size = New Size(55, 16)
        Label41.TabIndex = 423
        Label41.Text = "元素數"
        ' 
        ' Elm_bed
        ' 
        Elm_bed.BackColor = SystemColors.Info
        Elm_bed.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_bed.Location = New Point(1815, 421)
        Elm_bed.Name = "Elm_bed"
        Elm_bed.Size = New Size(53, 27)
        Elm_bed.TabIndex = 429
        Elm_bed.Text = "免填"
        Elm_bed.TextAlign = HorizontalAlignment.Center
        ' 
        ' Elm_left
        ' 
        Elm_left.BackColor = SystemColors.Info
        Elm_left.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_left.Location = New Point(1817, 544)
        Elm_left.Name = "Elm_left"
        Elm_left.Size = New Size(53, 27)
        Elm_left.TabIndex = 428
        Elm_left.Text = "免填"
        Elm_left.TextAlign = HorizontalAlignment.Center
        ' 
        ' Elm_Harbor
        ' 
        Elm_Harbor.BackColor = SystemColors.Info
        Elm_Harbor.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_Harbor.Location = New Point(1817, 513)
        Elm_Harbor.Name = "Elm_Harbor"
        Elm_Harbor.Size = New Size(53, 27)
        Elm_Harbor.TabIndex = 427
        Elm_Harbor.Text = "免填"
        Elm_Harbor.TextAlign = HorizontalAlignment.Center
        ' 
        ' Elm_right
        ' 
        Elm_right.BackColor = SystemColors.Info
        Elm_right.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_right.Location = New Point(1817, 482)
        Elm_right.Name = "Elm_right"
        Elm_right.Size = New Size(53, 27)
        Elm_right.TabIndex = 426
        Elm_right.Text = "免填"
        Elm_right.TextAlign = HorizontalAlignment.Center
        ' 
        ' Elm_start
        ' 
        Elm_start.BackColor = SystemColors.Info
        Elm_start.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_start.Location = New Point(1817, 452)
        Elm_start.Name = "Elm_start"
        Elm_start.Size = New Size(53, 27)
        Elm_start.TabIndex = 425
        Elm_start.Text = "免填"
        Elm_start.TextAlign = HorizontalAlignment.Center
        ' 
        ' Elm_surface
        ' 
        Elm_surface.BackColor = SystemColors.Info
        Elm_surface.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_surface.Location = New Point(1815, 390)
        Elm_surface.Name = "Elm_surface"
        Elm_surface.Size = New Size(53, 27)
        Elm_surface.TabIndex = 424
        Elm_surface.Text = "免填"
        Elm_surface.TextAlign = HorizontalAlignment.Center
        ' 
        ' Node_plot
        ' 
        Node_plot.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_plot.Location = New Point(1796, 211)
        Node_plot.Name = "Node_plot"
        Node_plot.Size = New Size(84, 32)
        Node_plot.TabIndex = 430
        Node_plot.Text = "節點繪圖"
        Node_plot.UseVisualStyleBackColor = True
        ' 
        ' Elm_inn
        ' 
        Elm_inn.BackColor = SystemColors.Info
        Elm_inn.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Elm_inn.Location = New Point(1817, 573)
        Elm_inn.Name = "Elm_inn"
        Elm_inn.Size = New Size(53, 27)
        Elm_inn.TabIndex = 433
        Elm_inn.Text = "免填"
        Elm_inn.TextAlign = HorizontalAlignment.Center
        Elm_inn.Visible = False
        ' 
        ' Node_inn
        ' 
        Node_inn.BackColor = SystemColors.Info
        Node_inn.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Node_inn.Location = New Point(1756, 571)
        Node_inn.Name = "Node_inn"
        Node_inn.Size = New Size(53, 27)
        Node_inn.TabIndex = 432
        Node_inn.Text = "免填"
        Node_inn.TextAlign = HorizontalAlignment.Center
        Node_inn.Visible = False
        ' 
        ' Bt_start
        ' 
        Bt_start.BackColor = Color.NavajoWhite
        Bt_start.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_start.Location = New Point(1580, 452)
        Bt_start.Name = "Bt_start"
        Bt_start.Size = New Size(171, 25)
        Bt_start.TabIndex = 434
        Bt_start.Text = "起始邊界綱格製作"
        Bt_start.UseVisualStyleBackColor = False
        ' 
        ' Bt_surface
        ' 
        Bt_surface.BackColor = Color.AntiqueWhite
        Bt_surface.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_surface.Location = New Point(1577, 390)
        Bt_surface.Name = "Bt_surface"
        Bt_surface.Size = New Size(171, 25)
        Bt_surface.TabIndex = 435
        Bt_surface.Text = "水面邊界綱格製作"
        Bt_surface.UseVisualStyleBackColor = False
        ' 
        ' Bt_right
        ' 
        Bt_right.BackColor = Color.MistyRose
        Bt_right.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_right.Location = New Point(1580, 482)
        Bt_right.Name = "Bt_right"
        Bt_right.Size = New Size(169, 25)
        Bt_right.TabIndex = 436
        Bt_right.Text = "右邊界綱格製作"
        Bt_right.UseVisualStyleBackColor = False
        ' 
        ' Bt_left
        ' 
        Bt_left.BackColor = Color.Bisque
        Bt_left.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_left.Location = New Point(1580, 544)
        Bt_left.Name = "Bt_left"
        Bt_left.Size = New Size(169, 25)
        Bt_left.TabIndex = 437
        Bt_left.Text = "左邊界綱格製作"
        Bt_left.UseVisualStyleBackColor = False
        ' 
        ' Bt_seabed
        ' 
        Bt_seabed.BackColor = Color.NavajoWhite
        Bt_seabed.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_seabed.Location = New Point(1580, 421)
        Bt_seabed.Name = "Bt_seabed"
        Bt_seabed.Size = New Size(171, 25)
        Bt_seabed.TabIndex = 438
        Bt_seabed.Text = "海底邊界綱格製作"
        Bt_seabed.UseVisualStyleBackColor = False
        ' 
        ' Bt_Harbor
        ' 
        Bt_Harbor.BackColor = Color.Gold
        Bt_Harbor.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_Harbor.Location = New Point(1579, 513)
        Bt_Harbor.Name = "Bt_Harbor"
        Bt_Harbor.Size = New Size(169, 25)
        Bt_Harbor.TabIndex = 439
        Bt_Harbor.Text = "港池邊界綱格製作"
        Bt_Harbor.UseVisualStyleBackColor = False
        ' 
        ' Label51
        ' 
        Label51.AutoSize = True
        Label51.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label51.Location = New Point(1655, 253)
        Label51.Name = "Label51"
        Label51.Size = New Size(119, 16)
        Label51.TabIndex = 445
        Label51.Text = "起始邊界格點數"
        ' 
        ' tb_NyStart
        ' 
        tb_NyStart.BackColor = SystemColors.Info
        tb_NyStart.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        tb_NyStart.Location = New Point(1780, 249)
        tb_NyStart.Name = "tb_NyStart"
        tb_NyStart.Size = New Size(43, 27)
        tb_NyStart.TabIndex = 459
        tb_NyStart.Text = "65"
        tb_NyStart.TextAlign = HorizontalAlignment.Center
        ' 
        ' Bt_Island
        ' 
        Bt_Island.BackColor = Color.DarkKhaki
        Bt_Island.Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Bt_Island.Location = New Point(1581, 573)
        Bt_Island.Name = "Bt_Island"
        Bt_Island.Size = New Size(168, 31)
        Bt_Island.TabIndex = 465
        Bt_Island.Text = "離岸堤綱格製作"
        Bt_Island.UseVisualStyleBackColor = False
        ' 
        ' EndModel
        ' 
        EndModel.BackColor = Color.MistyRose
        EndModel.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        EndModel.Location = New Point(1553, 990)
        EndModel.Name = "EndModel"
        EndModel.Size = New Size(308, 34)
        EndModel.TabIndex = 475
        EndModel.Text = "模組結束"
        EndModel.UseVisualStyleBackColor = False
        ' 
        ' Label8
        ' 
        Label8.AutoSize = True
        Label8.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        Label8.Location = New Point(1648, 341)
        Label8.Name = "Label8"
        Label8.Size = New Size(169, 19)
        Label8.TabIndex = 476
        Label8.Text = "3.各邊界網格建構"
        ' 
        ' ModelSave
        ' 
        ModelSave.BackColor = Color.DarkSalmon
        ModelSave.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        ModelSave.Location = New Point(1553, 869)
        ModelSave.Name = "ModelSave"
        ModelSave.Size = New Size(308, 36)
        ModelSave.TabIndex = 478
        ModelSave.Text = "4.各邊界網格存檔存於Model檔"
        ModelSave.UseVisualStyleBackColor = False
        ' 
        ' CalcuData
        ' 
        CalcuData.BackColor = Color.LightCoral
        CalcuData.Font = New Font("標楷體", 14.25F, FontStyle.Regular, GraphicsUnit.Point)
        CalcuData.Location = New Point(1553, 911)
        CalcuData.Name = "CalcuData"
        CalcuData.Size = New Size(308, 73)
        CalcuData.TabIndex = 479
        CalcuData.Text = "5.數值計算用數據" & vbCrLf & "  頻率存檔 W3GOE.IN" & vbCrLf & "  時間存潘W3GOE_TIME.IN"
        CalcuData.TextAlign = ContentAlignment.TopLeft
        CalcuData.UseVisualStyleBackColor = False
        ' 
        ' Tb_krquay
        ' 
        Tb_krquay.Location = New Point(1687, 626)
        Tb_krquay.Name = "Tb_krquay"
        Tb_krquay.Size = New Size(50, 27)
        Tb_krquay.TabIndex = 480
        Tb_krquay.Text = "0.8"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.BackColor = SystemColors.Control
        Label2.Location = New Point(1639, 629)
        Label2.Name = "Label2"
        Label2.Size = New Size(39, 16)
        Label2.TabIndex = 481
        Label2.Text = "岸壁"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.BackColor = Color.LightSalmon
        Label5.Font = New Font("標楷體", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label5.Location = New Point(1569, 802)
        Label5.Name = "Label5"
        Label5.Size = New Size(109, 16)
        Label5.TabIndex = 482
        Label5.Text = "海底摩擦係數"
        ' 
        ' Tb_fr
        ' 
        Tb_fr.Location = New Point(1592, 821)
        Tb_fr.Name = "Tb_fr"
        Tb_fr.Size = New Size(67, 27)
        Tb_fr.TabIndex = 483
        Tb_fr.Text = "0.001"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.BackColor = Color.LightSalmon
        Label7.Font = New Font("標楷體", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label7.Location = New Point(1691, 802)
        Label7.Name = "Label7"
        Label7.Size = New Size(109, 16)
        Label7.TabIndex = 484
        Label7.Text = "流速分布指標"
        ' 
        ' Tb_uv
        ' 
        Tb_uv.Location = New Point(1810, 799)
        Tb_uv.Name = "Tb_uv"
        Tb_uv.Size = New Size(33, 27)
        Tb_uv.TabIndex = 485
        Tb_uv.Text = "0"
        ' 
        ' Label11
        ' 
        Label11.AutoSize = True
        Label11.Location = New Point(1716, 818)
        Label11.Name = "Label11"
        Label11.Size = New Size(87, 32)
        Label11.TabIndex = 488
        Label11.Text = "=0: 無潮流" & vbCrLf & "<>0:有潮流"
        ' 
        ' Label9
        ' 
        Label9.AutoSize = True
        Label9.Location = New Point(1626, 663)
        Label9.Name = "Label9"
        Label9.Size = New Size(55, 16)
        Label9.TabIndex = 489
        Label9.Text = "右海岸"
        ' 
        ' Label10
        ' 
        Label10.AutoSize = True
        Label10.Location = New Point(1578, 699)
        Label10.Name = "Label10"
        Label10.Size = New Size(103, 16)
        Label10.TabIndex = 490
        Label10.Text = "右外側防波堤" & vbCrLf
        ' 
        ' Tb_krcoastR
        ' 
        Tb_krcoastR.Location = New Point(1686, 660)
        Tb_krcoastR.Name = "Tb_krcoastR"
        Tb_krcoastR.Size = New Size(50, 27)
        Tb_krcoastR.TabIndex = 491
        Tb_krcoastR.Text = "0.2"
        ' 
        ' Tb_krbreakR
        ' 
        Tb_krbreakR.Location = New Point(1687, 691)
        Tb_krbreakR.Name = "Tb_krbreakR"
        Tb_krbreakR.Size = New Size(49, 27)
        Tb_krbreakR.TabIndex = 492
        Tb_krbreakR.Text = "0.5"
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New Point(1748, 660)
        Label12.Name = "Label12"
        Label12.Size = New Size(55, 16)
        Label12.TabIndex = 493
        Label12.Text = "元素數"
        ' 
        ' Label13
        ' 
        Label13.AutoSize = True
        Label13.Location = New Point(1748, 693)
        Label13.Name = "Label13"
        Label13.Size = New Size(55, 16)
        Label13.TabIndex = 494
        Label13.Text = "元素數"
        ' 
        ' Tb_NocoastR
        ' 
        Tb_NocoastR.Location = New Point(1809, 658)
        Tb_NocoastR.Name = "Tb_NocoastR"
        Tb_NocoastR.Size = New Size(34, 27)
        Tb_NocoastR.TabIndex = 495
        Tb_NocoastR.Text = "30"
        ' 
        ' Tb_NobreakR
        ' 
        Tb_NobreakR.Location = New Point(1809, 690)
        Tb_NobreakR.Name = "Tb_NobreakR"
        Tb_NobreakR.Size = New Size(35, 27)
        Tb_NobreakR.TabIndex = 496
        Tb_NobreakR.Text = "30"
        ' 
        ' Label14
        ' 
        Label14.AutoSize = True
        Label14.Location = New Point(1748, 629)
        Label14.Name = "Label14"
        Label14.Size = New Size(151, 16)
        Label14.TabIndex = 497
        Label14.Text = "將延長換算成元素數"
        ' 
        ' Label18
        ' 
        Label18.AutoSize = True
        Label18.Location = New Point(1578, 758)
        Label18.Name = "Label18"
        Label18.Size = New Size(103, 16)
        Label18.TabIndex = 500
        Label18.Text = "左外側防波堤" & vbCrLf
        ' 
        ' Label21
        ' 
        Label21.AutoSize = True
        Label21.Location = New Point(1626, 727)
        Label21.Name = "Label21"
        Label21.Size = New Size(55, 16)
        Label21.TabIndex = 499
        Label21.Text = "左海岸"
        ' 
        ' Label22
        ' 
        Label22.AutoSize = True
        Label22.BackColor = Color.LightSalmon
        Label22.Font = New Font("標楷體", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label22.Location = New Point(1669, 607)
        Label22.Name = "Label22"
        Label22.Size = New Size(58, 16)
        Label22.TabIndex = 501
        Label22.Text = "反射率"
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Location = New Point(1749, 731)
        Label15.Name = "Label15"
        Label15.Size = New Size(55, 16)
        Label15.TabIndex = 502
        Label15.Text = "元素數"
        ' 
        ' Label24
        ' 
        Label24.AutoSize = True
        Label24.Location = New Point(1749, 761)
        Label24.Name = "Label24"
        Label24.Size = New Size(55, 16)
        Label24.TabIndex = 503
        Label24.Text = "元素數"
        ' 
        ' Tb_krcoastL
        ' 
        Tb_krcoastL.Location = New Point(1687, 728)
        Tb_krcoastL.Name = "Tb_krcoastL"
        Tb_krcoastL.Size = New Size(49, 27)
        Tb_krcoastL.TabIndex = 504
        Tb_krcoastL.Text = "0.2"
        ' 
        ' Tb_NocoastL
        ' 
        Tb_NocoastL.Location = New Point(1809, 726)
        Tb_NocoastL.Name = "Tb_NocoastL"
        Tb_NocoastL.Size = New Size(35, 27)
        Tb_NocoastL.TabIndex = 505
        Tb_NocoastL.Text = "20"
        ' 
        ' Tb_krbreakL
        ' 
        Tb_krbreakL.Location = New Point(1686, 761)
        Tb_krbreakL.Name = "Tb_krbreakL"
        Tb_krbreakL.Size = New Size(48, 27)
        Tb_krbreakL.TabIndex = 506
        Tb_krbreakL.Text = "0.5"
        ' 
        ' Tb_NobreakL
        ' 
        Tb_NobreakL.Location = New Point(1810, 758)
        Tb_NobreakL.Name = "Tb_NobreakL"
        Tb_NobreakL.Size = New Size(34, 27)
        Tb_NobreakL.TabIndex = 507
        Tb_NobreakL.Text = "20"
        ' 
        ' Label23
        ' 
        Label23.AutoSize = True
        Label23.Location = New Point(1691, 850)
        Label23.Name = "Label23"
        Label23.Size = New Size(135, 16)
        Label23.TabIndex = 508
        Label23.Text = "潮流分布另行考量"
        ' 
        ' Form6
        ' 
        AutoScaleDimensions = New SizeF(8F, 16F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1922, 1053)
        Controls.Add(Label23)
        Controls.Add(Tb_NobreakL)
        Controls.Add(Tb_krbreakL)
        Controls.Add(Tb_NocoastL)
        Controls.Add(Tb_krcoastL)
        Controls.Add(Label24)
        Controls.Add(Label15)
        Controls.Add(Label22)
        Controls.Add(Label18)
        Controls.Add(Label21)
        Controls.Add(Label14)
        Controls.Add(Tb_NobreakR)
        Controls.Add(Tb_NocoastR)
        Controls.Add(Label13)
        Controls.Add(Label12)
        Controls.Add(Tb_krbreakR)
        Controls.Add(Tb_krcoastR)
        Controls.Add(Label10)
        Controls.Add(Label9)
        Controls.Add(Label11)
        Controls.Add(Tb_uv)
        Controls.Add(Label7)
        Controls.Add(Tb_fr)
        Controls.Add(Label5)
        Controls.Add(Label2)
        Controls.Add(Tb_krquay)
        Controls.Add(CalcuData)
        Controls.Add(ModelSave)
        Controls.Add(Label8)
        Controls.Add(EndModel)
        Controls.Add(Bt_Island)
        Controls.Add(tb_NyStart)
        Controls.Add(Label51)
        Controls.Add(Bt_Harbor)
        Controls.Add(Bt_seabed)
        Controls.Add(Bt_left)
        Controls.Add(Bt_right)
        Controls.Add(Bt_surface)
        Controls.Add(Bt_start)
        Controls.Add(Elm_inn)
        Controls.Add(Node_inn)
        Controls.Add(Node_plot)
        Controls.Add(Elm_bed)
        Controls.Add(Elm_left)
        Controls.Add(Elm_Harbor)
        Controls.Add(Elm_right)
        Controls.Add(Elm_start)
        Controls.Add(Elm_surface)
        Controls.Add(Label41)
        Controls.Add(Label40)
        Controls.Add(Node_bed)
        Controls.Add(Node_left)
        Controls.Add(Node_Harbor)
        Controls.Add(Node_right)
        Controls.Add(Node_start)
        Controls.Add(Node_surface)
        Controls.Add(tb_Zone)
        Controls.Add(Label3)
        Controls.Add(Label1)
        Controls.Add(PictureBox1)
        Controls.Add(tb_command)
        Controls.Add(Label20)
        Controls.Add(tb_command1)
        Controls.Add(Label19)
        Controls.Add(Label6)
        Controls.Add(Folder)
        Controls.Add(Label17)
        Controls.Add(Label16)
        Controls.Add(Any)
        Controls.Add(Plot)
        Controls.Add(Eenter)
        Controls.Add(Label4)
        Controls.Add(Map)
        Controls.Add(Fname)
        Font = New Font("標楷體", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Name = "Form6"
        Text = "Form6"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
