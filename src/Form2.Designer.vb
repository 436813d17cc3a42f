Partial Class Form2
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tb_depStart = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tb_number = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.tb_contourline = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.tb_layoutline = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.WaterDepth = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Contour_repair = New System.Windows.Forms.Button()
        Me.Contour_append = New System.Windows.Forms.Button()
        Me.Harborrepair = New System.Windows.Forms.Button()
        Me.Harborappend = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Folder = New System.Windows.Forms.TextBox()
        Me.Plot = New System.Windows.Forms.Button()
        Me.ScreenY = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.ScreenX = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CooriY = New System.Windows.Forms.TextBox()
        Me.CooriX = New System.Windows.Forms.TextBox()
        Me.Grid = New System.Windows.Forms.Button()
        Me.Any = New System.Windows.Forms.Button()
        Me.All_end = New System.Windows.Forms.Button()
        Me.Endd = New System.Windows.Forms.Button()
        Me.Contour_new = New System.Windows.Forms.Button()
        Me.Harbornew = New System.Windows.Forms.Button()
        Me.GridY = New System.Windows.Forms.TextBox()
        Me.GridX = New System.Windows.Forms.TextBox()
        Me.Ylength = New System.Windows.Forms.TextBox()
        Me.Xlength = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Map = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Fname = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.EndSeaMap = New System.Windows.Forms.Button()
        Me.Bt_perspective = New System.Windows.Forms.Button()
        Me.Lss = New System.Windows.Forms.TextBox()
        Me.Lee = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Phii = New System.Windows.Forms.TextBox()
        Me.Thetaa = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tb_quayNode = New System.Windows.Forms.Button()
        Me.tb_quayDepth = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tb_depStart
        '
        Me.tb_depStart.BackColor = System.Drawing.SystemColors.Info
        Me.tb_depStart.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_depStart.Location = New System.Drawing.Point(1830, 269)
        Me.tb_depStart.Name = "tb_depStart"
        Me.tb_depStart.Size = New System.Drawing.Size(52, 27)
        Me.tb_depStart.TabIndex = 250
        Me.tb_depStart.Text = "免填"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label14.Location = New System.Drawing.Point(1738, 275)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(71, 16)
        Me.Label14.TabIndex = 249
        Me.Label14.Text = "起始水深"
        '
        'tb_number
        '
        Me.tb_number.BackColor = System.Drawing.SystemColors.Info
        Me.tb_number.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_number.Location = New System.Drawing.Point(1867, 779)
        Me.tb_number.Name = "tb_number"
        Me.tb_number.Size = New System.Drawing.Size(45, 27)
        Me.tb_number.TabIndex = 247
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label36.Location = New System.Drawing.Point(1822, 781)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(39, 16)
        Me.Label36.TabIndex = 246
        Me.Label36.Text = "編號"
        '
        'tb_contourline
        '
        Me.tb_contourline.BackColor = System.Drawing.SystemColors.Info
        Me.tb_contourline.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_contourline.Location = New System.Drawing.Point(1658, 297)
        Me.tb_contourline.Name = "tb_contourline"
        Me.tb_contourline.Size = New System.Drawing.Size(51, 27)
        Me.tb_contourline.TabIndex = 245
        Me.tb_contourline.Text = "免填"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label35.Location = New System.Drawing.Point(1553, 300)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(87, 16)
        Me.Label35.TabIndex = 243
        Me.Label35.Text = "等水深線數"
        '
        'tb_layoutline
        '
        Me.tb_layoutline.BackColor = System.Drawing.SystemColors.Info
        Me.tb_layoutline.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_layoutline.Location = New System.Drawing.Point(1658, 266)
        Me.tb_layoutline.Name = "tb_layoutline"
        Me.tb_layoutline.Size = New System.Drawing.Size(51, 27)
        Me.tb_layoutline.TabIndex = 241
        Me.tb_layoutline.Text = "免填"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label33.Location = New System.Drawing.Point(1566, 269)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(71, 16)
        Me.Label33.TabIndex = 240
        Me.Label33.Text = "港形線數"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label10.Location = New System.Drawing.Point(1697, 782)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 16)
        Me.Label10.TabIndex = 236
        Me.Label10.Text = "木深(m)"
        '
        'WaterDepth
        '
        Me.WaterDepth.BackColor = System.Drawing.SystemColors.Info
        Me.WaterDepth.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.WaterDepth.Location = New System.Drawing.Point(1763, 778)
        Me.WaterDepth.Name = "WaterDepth"
        Me.WaterDepth.Size = New System.Drawing.Size(53, 27)
        Me.WaterDepth.TabIndex = 235
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label18.Location = New System.Drawing.Point(1604, 393)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(183, 16)
        Me.Label18.TabIndex = 229
        Me.Label18.Text = "b. 先在滑鼠區按右鍵1次"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label5.Location = New System.Drawing.Point(1642, 463)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(0, 16)
        Me.Label5.TabIndex = 228
        '
        'Contour_repair
        '
        Me.Contour_repair.BackColor = System.Drawing.Color.GreenYellow
        Me.Contour_repair.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Contour_repair.Location = New System.Drawing.Point(1770, 677)
        Me.Contour_repair.Name = "Contour_repair"
        Me.Contour_repair.Size = New System.Drawing.Size(114, 27)
        Me.Contour_repair.TabIndex = 227
        Me.Contour_repair.Text = "等深線修政"
        Me.Contour_repair.UseVisualStyleBackColor = False
        '
        'Contour_append
        '
        Me.Contour_append.BackColor = System.Drawing.Color.PaleGreen
        Me.Contour_append.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Contour_append.Location = New System.Drawing.Point(1772, 646)
        Me.Contour_append.Name = "Contour_append"
        Me.Contour_append.Size = New System.Drawing.Size(115, 25)
        Me.Contour_append.TabIndex = 226
        Me.Contour_append.Text = "等深線追加"
        Me.Contour_append.UseVisualStyleBackColor = False
        '
        'Harborrepair
        '
        Me.Harborrepair.BackColor = System.Drawing.Color.AntiqueWhite
        Me.Harborrepair.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Harborrepair.Location = New System.Drawing.Point(1537, 677)
        Me.Harborrepair.Name = "Harborrepair"
        Me.Harborrepair.Size = New System.Drawing.Size(103, 29)
        Me.Harborrepair.TabIndex = 225
        Me.Harborrepair.Text = "港形修改"
        Me.Harborrepair.UseVisualStyleBackColor = False
        '
        'Harborappend
        '
        Me.Harborappend.BackColor = System.Drawing.Color.PeachPuff
        Me.Harborappend.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Harborappend.Location = New System.Drawing.Point(1534, 646)
        Me.Harborappend.Name = "Harborappend"
        Me.Harborappend.Size = New System.Drawing.Size(103, 25)
        Me.Harborappend.TabIndex = 224
        Me.Harborappend.Text = "港形追加"
        Me.Harborappend.UseVisualStyleBackColor = False
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(1549, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 16)
        Me.Label17.TabIndex = 223
        Me.Label17.Text = "數據夾名"
        '
        'Folder
        '
        Me.Folder.BackColor = System.Drawing.SystemColors.Info
        Me.Folder.Location = New System.Drawing.Point(1637, 39)
        Me.Folder.Name = "Folder"
        Me.Folder.Size = New System.Drawing.Size(245, 27)
        Me.Folder.TabIndex = 222
        Me.Folder.Text = "八斗子"
        '
        'Plot
        '
        Me.Plot.BackColor = System.Drawing.Color.PeachPuff
        Me.Plot.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Plot.Location = New System.Drawing.Point(1670, 743)
        Me.Plot.Name = "Plot"
        Me.Plot.Size = New System.Drawing.Size(119, 29)
        Me.Plot.TabIndex = 221
        Me.Plot.Text = "4.顯示港形"
        Me.Plot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Plot.UseVisualStyleBackColor = False
        '
        'ScreenY
        '
        Me.ScreenY.BackColor = System.Drawing.SystemColors.Info
        Me.ScreenY.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ScreenY.Location = New System.Drawing.Point(1657, 211)
        Me.ScreenY.Name = "ScreenY"
        Me.ScreenY.Size = New System.Drawing.Size(52, 27)
        Me.ScreenY.TabIndex = 220
        Me.ScreenY.Text = "898"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label27.Location = New System.Drawing.Point(1548, 219)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(95, 16)
        Me.Label27.TabIndex = 219
        Me.Label27.Text = "影像高(dot)"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label26.Location = New System.Drawing.Point(1718, 217)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(95, 16)
        Me.Label26.TabIndex = 218
        Me.Label26.Text = "影像寬(dot)"
        '
        'ScreenX
        '
        Me.ScreenX.BackColor = System.Drawing.SystemColors.Info
        Me.ScreenX.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.ScreenX.Location = New System.Drawing.Point(1830, 214)
        Me.ScreenX.Name = "ScreenX"
        Me.ScreenX.Size = New System.Drawing.Size(52, 27)
        Me.ScreenX.TabIndex = 217
        Me.ScreenX.Text = "1000"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label25.Location = New System.Drawing.Point(1604, 461)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(191, 16)
        Me.Label25.TabIndex = 216
        Me.Label25.Text = "f. 全部結束時按結束存檔"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label24.Location = New System.Drawing.Point(1604, 444)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(207, 16)
        Me.Label24.TabIndex = 215
        Me.Label24.Text = "e. 等深線以各水深各自執行"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label23.Location = New System.Drawing.Point(1604, 427)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(183, 16)
        Me.Label23.TabIndex = 214
        Me.Label23.Text = "d. 結束時按單項確定1次"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label22.Location = New System.Drawing.Point(1603, 410)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(199, 16)
        Me.Label22.TabIndex = 213
        Me.Label22.Text = "c. 按左鍵閘始繪製(第2次)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(1587, 571)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(0, 16)
        Me.Label21.TabIndex = 212
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label20.Location = New System.Drawing.Point(1604, 376)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(175, 16)
        Me.Label20.TabIndex = 211
        Me.Label20.Text = "a. 選定工作項目按左鍵"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label11.Location = New System.Drawing.Point(1323, 530)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 16)
        Me.Label11.TabIndex = 209
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label3.Location = New System.Drawing.Point(1532, 72)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(287, 16)
        Me.Label3.TabIndex = 208
        Me.Label3.Text = "   輸入海圖檔名及完整路徑(含副檔名)"
        '
        'CooriY
        '
        Me.CooriY.BackColor = System.Drawing.SystemColors.Info
        Me.CooriY.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CooriY.Location = New System.Drawing.Point(1630, 778)
        Me.CooriY.Name = "CooriY"
        Me.CooriY.Size = New System.Drawing.Size(54, 27)
        Me.CooriY.TabIndex = 207
        '
        'CooriX
        '
        Me.CooriX.BackColor = System.Drawing.SystemColors.Info
        Me.CooriX.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CooriX.Location = New System.Drawing.Point(1543, 779)
        Me.CooriX.Name = "CooriX"
        Me.CooriX.Size = New System.Drawing.Size(58, 27)
        Me.CooriX.TabIndex = 206
        '
        'Grid
        '
        Me.Grid.BackColor = System.Drawing.Color.YellowGreen
        Me.Grid.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Grid.Location = New System.Drawing.Point(1524, 743)
        Me.Grid.Name = "Grid"
        Me.Grid.Size = New System.Drawing.Size(140, 29)
        Me.Grid.TabIndex = 205
        Me.Grid.Text = "3.格點水深製作"
        Me.Grid.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Grid.UseVisualStyleBackColor = False
        '
        'Any
        '
        Me.Any.BackColor = System.Drawing.Color.Turquoise
        Me.Any.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Any.Location = New System.Drawing.Point(1765, 302)
        Me.Any.Name = "Any"
        Me.Any.Size = New System.Drawing.Size(117, 29)
        Me.Any.TabIndex = 204
        Me.Any.Text = "任意點水深"
        Me.Any.UseVisualStyleBackColor = False
        '
        'All_end
        '
        Me.All_end.BackColor = System.Drawing.Color.OldLace
        Me.All_end.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.All_end.Location = New System.Drawing.Point(1654, 710)
        Me.All_end.Name = "All_end"
        Me.All_end.Size = New System.Drawing.Size(105, 27)
        Me.All_end.TabIndex = 203
        Me.All_end.Text = "存檔"
        Me.All_end.UseVisualStyleBackColor = False
        '
        'Endd
        '
        Me.Endd.BackColor = System.Drawing.Color.MistyRose
        Me.Endd.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Endd.Location = New System.Drawing.Point(1653, 677)
        Me.Endd.Name = "Endd"
        Me.Endd.Size = New System.Drawing.Size(105, 27)
        Me.Endd.TabIndex = 202
        Me.Endd.Text = "單項確定"
        Me.Endd.UseVisualStyleBackColor = False
        '
        'Contour_new
        '
        Me.Contour_new.BackColor = System.Drawing.Color.Chartreuse
        Me.Contour_new.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Contour_new.Location = New System.Drawing.Point(1772, 617)
        Me.Contour_new.Name = "Contour_new"
        Me.Contour_new.Size = New System.Drawing.Size(115, 27)
        Me.Contour_new.TabIndex = 201
        Me.Contour_new.Text = "等  深  線"
        Me.Contour_new.UseVisualStyleBackColor = False
        '
        'Harbornew
        '
        Me.Harbornew.BackColor = System.Drawing.Color.LightSalmon
        Me.Harbornew.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Harbornew.Location = New System.Drawing.Point(1535, 617)
        Me.Harbornew.Name = "Harbornew"
        Me.Harbornew.Size = New System.Drawing.Size(104, 27)
        Me.Harbornew.TabIndex = 200
        Me.Harbornew.Text = "港    形"
        Me.Harbornew.UseVisualStyleBackColor = False
        '
        'GridY
        '
        Me.GridY.BackColor = System.Drawing.SystemColors.Info
        Me.GridY.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.GridY.Location = New System.Drawing.Point(1658, 241)
        Me.GridY.Name = "GridY"
        Me.GridY.Size = New System.Drawing.Size(51, 27)
        Me.GridY.TabIndex = 199
        Me.GridY.Text = "49"
        '
        'GridX
        '
        Me.GridX.BackColor = System.Drawing.SystemColors.Info
        Me.GridX.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.GridX.Location = New System.Drawing.Point(1830, 241)
        Me.GridX.Name = "GridX"
        Me.GridX.Size = New System.Drawing.Size(53, 27)
        Me.GridX.TabIndex = 198
        Me.GridX.Text = "免填"
        '
        'Ylength
        '
        Me.Ylength.BackColor = System.Drawing.SystemColors.Info
        Me.Ylength.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Ylength.Location = New System.Drawing.Point(1828, 186)
        Me.Ylength.Name = "Ylength"
        Me.Ylength.Size = New System.Drawing.Size(54, 27)
        Me.Ylength.TabIndex = 197
        Me.Ylength.Text = "1850"
        '
        'Xlength
        '
        Me.Xlength.BackColor = System.Drawing.SystemColors.Info
        Me.Xlength.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Xlength.Location = New System.Drawing.Point(1657, 186)
        Me.Xlength.Name = "Xlength"
        Me.Xlength.Size = New System.Drawing.Size(51, 27)
        Me.Xlength.TabIndex = 196
        Me.Xlength.Text = "1850"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label16.Location = New System.Drawing.Point(1607, 781)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(15, 16)
        Me.Label16.TabIndex = 195
        Me.Label16.Text = "Y"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label15.Location = New System.Drawing.Point(1523, 782)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(15, 16)
        Me.Label15.TabIndex = 194
        Me.Label15.Text = "X"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.MistyRose
        Me.Label12.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label12.Location = New System.Drawing.Point(1603, 346)
        Me.Label12.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(175, 16)
        Me.Label12.TabIndex = 191
        Me.Label12.Text = "2. 開始繪製(操作步驟)"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label9.Location = New System.Drawing.Point(1581, 245)
        Me.Label9.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 16)
        Me.Label9.TabIndex = 190
        Me.Label9.Text = "NyGrid"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label8.Location = New System.Drawing.Point(1769, 245)
        Me.Label8.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(47, 16)
        Me.Label8.TabIndex = 189
        Me.Label8.Text = "NxGid"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label7.Location = New System.Drawing.Point(1732, 193)
        Me.Label7.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 16)
        Me.Label7.TabIndex = 188
        Me.Label7.Text = "海圖高(m)"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label6.Location = New System.Drawing.Point(1562, 193)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 16)
        Me.Label6.TabIndex = 187
        Me.Label6.Text = "海圖寬(m)"
        '
        'Map
        '
        Me.Map.BackColor = System.Drawing.SystemColors.Info
        Me.Map.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Map.Location = New System.Drawing.Point(1540, 151)
        Me.Map.Name = "Map"
        Me.Map.Size = New System.Drawing.Size(342, 27)
        Me.Map.TabIndex = 186
        Me.Map.Text = "八斗子/八斗子"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label4.Location = New System.Drawing.Point(1591, 130)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 16)
        Me.Label4.TabIndex = 185
        Me.Label4.Text = "儲存檔名(不含副檔名):"
        '
        'Fname
        '
        Me.Fname.BackColor = System.Drawing.SystemColors.Info
        Me.Fname.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Fname.Location = New System.Drawing.Point(1540, 92)
        Me.Fname.Name = "Fname"
        Me.Fname.Size = New System.Drawing.Size(342, 27)
        Me.Fname.TabIndex = 184
        Me.Fname.Text = "八斗子/八斗子.jpg"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightSalmon
        Me.Button1.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button1.Location = New System.Drawing.Point(1782, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(102, 30)
        Me.Button1.TabIndex = 183
        Me.Button1.Text = "確  定"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.InitialImage = Nothing
        Me.PictureBox1.Location = New System.Drawing.Point(3, 46)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1500, 1000)
        Me.PictureBox1.TabIndex = 182
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label1.Location = New System.Drawing.Point(707, 10)
        Me.Label1.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(471, 20)
        Me.Label1.TabIndex = 181
        Me.Label1.Text = "海圖及港灣模型繪製  王明華  2023/03/21 Ver.3.1  2023/08/28"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label2.Location = New System.Drawing.Point(1540, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(191, 16)
        Me.Label2.TabIndex = 180
        Me.Label2.Text = "1. 建立下列基本資料後按"
        '
        'EndSeaMap
        '
        Me.EndSeaMap.BackColor = System.Drawing.Color.Bisque
        Me.EndSeaMap.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.EndSeaMap.Location = New System.Drawing.Point(1656, 915)
        Me.EndSeaMap.Name = "EndSeaMap"
        Me.EndSeaMap.Size = New System.Drawing.Size(150, 33)
        Me.EndSeaMap.TabIndex = 251
        Me.EndSeaMap.Text = "海圖及港形結束"
        Me.EndSeaMap.UseVisualStyleBackColor = False
        '
        'Bt_perspective
        '
        Me.Bt_perspective.BackColor = System.Drawing.Color.RosyBrown
        Me.Bt_perspective.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Bt_perspective.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Bt_perspective.Location = New System.Drawing.Point(1659, 811)
        Me.Bt_perspective.Name = "Bt_perspective"
        Me.Bt_perspective.Size = New System.Drawing.Size(128, 27)
        Me.Bt_perspective.TabIndex = 504
        Me.Bt_perspective.Text = "透視設定"
        Me.Bt_perspective.UseVisualStyleBackColor = False
        '
        'Lss
        '
        Me.Lss.BackColor = System.Drawing.SystemColors.Info
        Me.Lss.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Lss.Location = New System.Drawing.Point(1839, 881)
        Me.Lss.Name = "Lss"
        Me.Lss.Size = New System.Drawing.Size(63, 27)
        Me.Lss.TabIndex = 500
        Me.Lss.Text = "2000"
        Me.Lss.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Lee
        '
        Me.Lee.BackColor = System.Drawing.SystemColors.Info
        Me.Lee.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Lee.Location = New System.Drawing.Point(1839, 852)
        Me.Lee.Name = "Lee"
        Me.Lee.Size = New System.Drawing.Size(63, 27)
        Me.Lee.TabIndex = 499
        Me.Lee.Text = "2000"
        Me.Lee.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label44.Location = New System.Drawing.Point(1734, 884)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(87, 16)
        Me.Label44.TabIndex = 498
        Me.Label44.Text = "透視距離Ls"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label43.Location = New System.Drawing.Point(1734, 855)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(87, 16)
        Me.Label43.TabIndex = 497
        Me.Label43.Text = "視點距離Le"
        '
        'Phii
        '
        Me.Phii.BackColor = System.Drawing.SystemColors.Info
        Me.Phii.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Phii.Location = New System.Drawing.Point(1655, 882)
        Me.Phii.Name = "Phii"
        Me.Phii.Size = New System.Drawing.Size(63, 27)
        Me.Phii.TabIndex = 496
        Me.Phii.Text = "50"
        Me.Phii.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Thetaa
        '
        Me.Thetaa.BackColor = System.Drawing.SystemColors.Info
        Me.Thetaa.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Thetaa.Location = New System.Drawing.Point(1656, 852)
        Me.Thetaa.Name = "Thetaa"
        Me.Thetaa.Size = New System.Drawing.Size(62, 27)
        Me.Thetaa.TabIndex = 495
        Me.Thetaa.Text = "50"
        Me.Thetaa.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label42.Location = New System.Drawing.Point(1551, 883)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(87, 16)
        Me.Label42.TabIndex = 494
        Me.Label42.Text = "天頂角(。)"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label41.Location = New System.Drawing.Point(1550, 855)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(87, 16)
        Me.Label41.TabIndex = 493
        Me.Label41.Text = "水平角(。)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label13.Location = New System.Drawing.Point(1604, 531)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(263, 16)
        Me.Label13.TabIndex = 510
        Me.Label13.Text = "h.先執行「港形」再執行「等深線」"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label31.Location = New System.Drawing.Point(1559, 592)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(167, 16)
        Me.Label31.TabIndex = 508
        Me.Label31.Text = "「等深線」，「港形」"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label30.Location = New System.Drawing.Point(1559, 575)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(287, 16)
        Me.Label30.TabIndex = 507
        Me.Label30.Text = "再開始繪製，連續追加時第2次以後改按"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label29.Location = New System.Drawing.Point(1673, 558)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(199, 16)
        Me.Label29.TabIndex = 506
        Me.Label29.Text = "先「確定」→「顯示港形」"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label28.Location = New System.Drawing.Point(1559, 558)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(103, 16)
        Me.Label28.TabIndex = 505
        Me.Label28.Text = "追加或修改時"
        '
        'tb_quayNode
        '
        Me.tb_quayNode.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_quayNode.Location = New System.Drawing.Point(1649, 617)
        Me.tb_quayNode.Name = "tb_quayNode"
        Me.tb_quayNode.Size = New System.Drawing.Size(110, 25)
        Me.tb_quayNode.TabIndex = 511
        Me.tb_quayNode.Text = "邊界節點"
        Me.tb_quayNode.UseVisualStyleBackColor = True
        '
        'tb_quayDepth
        '
        Me.tb_quayDepth.Location = New System.Drawing.Point(1653, 648)
        Me.tb_quayDepth.Name = "tb_quayDepth"
        Me.tb_quayDepth.Size = New System.Drawing.Size(105, 25)
        Me.tb_quayDepth.TabIndex = 512
        Me.tb_quayDepth.Text = "碼頭水深"
        Me.tb_quayDepth.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label19.ForeColor = System.Drawing.Color.Red
        Me.Label19.Location = New System.Drawing.Point(1604, 479)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(255, 48)
        Me.Label19.TabIndex = 584
        Me.Label19.Text = "g. 完成「港形」後按「單項確定」" & vbCrLf & "   執行邊界節點及碼頭水深建置，" & vbCrLf & "   按「存檔」，追加或修改亦亦同"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1919, 1189)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.tb_quayDepth)
        Me.Controls.Add(Me.tb_quayNode)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Bt_perspective)
        Me.Controls.Add(Me.Lss)
        Me.Controls.Add(Me.Lee)
        Me.Controls.Add(Me.Label44)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.Phii)
        Me.Controls.Add(Me.Thetaa)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.EndSeaMap)
        Me.Controls.Add(Me.tb_depStart)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.tb_number)
        Me.Controls.Add(Me.Label36)
        Me.Controls.Add(Me.tb_contourline)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.tb_layoutline)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.WaterDepth)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Contour_repair)
        Me.Controls.Add(Me.Contour_append)
        Me.Controls.Add(Me.Harborrepair)
        Me.Controls.Add(Me.Harborappend)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Folder)
        Me.Controls.Add(Me.Plot)
        Me.Controls.Add(Me.ScreenY)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.ScreenX)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CooriY)
        Me.Controls.Add(Me.CooriX)
        Me.Controls.Add(Me.Grid)
        Me.Controls.Add(Me.Any)
        Me.Controls.Add(Me.All_end)
        Me.Controls.Add(Me.Endd)
        Me.Controls.Add(Me.Contour_new)
        Me.Controls.Add(Me.Harbornew)
        Me.Controls.Add(Me.GridY)
        Me.Controls.Add(Me.GridX)
        Me.Controls.Add(Me.Ylength)
        Me.Controls.Add(Me.Xlength)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Map)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Fname)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Name = "Form2"
        Me.Text = "Form2"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents tb_depStart As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents tb_number As TextBox
    Friend WithEvents Label36 As Label
    Friend WithEvents tb_contourline As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents tb_layoutline As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents WaterDepth As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Contour_repair As System.Windows.Forms.Button
    Friend WithEvents Contour_append As System.Windows.Forms.Button
    Friend WithEvents Harborrepair As System.Windows.Forms.Button
    Friend WithEvents Harborappend As System.Windows.Forms.Button
    Friend WithEvents Label17 As Label
    Friend WithEvents Folder As TextBox
    Friend WithEvents Plot As System.Windows.Forms.Button
    Friend WithEvents ScreenY As TextBox
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents ScreenX As TextBox
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents CooriY As TextBox
    Friend WithEvents CooriX As TextBox
    Friend WithEvents Grid As System.Windows.Forms.Button
    Friend WithEvents Any As System.Windows.Forms.Button
    Friend WithEvents All_end As System.Windows.Forms.Button
    Friend WithEvents Endd As System.Windows.Forms.Button
    Friend WithEvents Contour_new As System.Windows.Forms.Button
    Friend WithEvents Harbornew As System.Windows.Forms.Button
    Friend WithEvents GridY As TextBox
    Friend WithEvents GridX As TextBox
    Friend WithEvents Ylength As TextBox
    Friend WithEvents Xlength As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Map As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Fname As TextBox
    Friend WithEvents Button1 As Button
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents EndSeaMap As Button
    Friend WithEvents Bt_perspective As Button
    Friend WithEvents Lss As TextBox
    Friend WithEvents Lee As TextBox
    Friend WithEvents Label44 As Label
    Friend WithEvents Label43 As Label
    Friend WithEvents Phii As TextBox
    Friend WithEvents Thetaa As TextBox
    Friend WithEvents Label42 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents tb_quayNode As Button
    Friend WithEvents tb_quayDepth As Button
    Friend WithEvents Label19 As Label
End Class
