<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form5
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意: 以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.tb_nelm4 = New System.Windows.Forms.TextBox()
        Me.tb_node4 = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.tb_itera = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.tb_totalNode = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.tb_element = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SquareSave = New System.Windows.Forms.Button()
        Me.Node_plot = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Folder = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Any = New System.Windows.Forms.Button()
        Me.Plot = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Relocate = New System.Windows.Forms.Button()
        Me.Squareplot = New System.Windows.Forms.Button()
        Me.Squmesh = New System.Windows.Forms.Button()
        Me.Triplot = New System.Windows.Forms.Button()
        Me.tb_z = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.tb_y = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tb_x = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tb_node = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.tb_command = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.tb_command1 = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Eenter = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Map = New System.Windows.Forms.TextBox()
        Me.Fname = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EndSquare = New System.Windows.Forms.Button()
        Me.tb_Boundary = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'tb_nelm4
        '
        Me.tb_nelm4.Location = New System.Drawing.Point(1839, 679)
        Me.tb_nelm4.Name = "tb_nelm4"
        Me.tb_nelm4.Size = New System.Drawing.Size(56, 23)
        Me.tb_nelm4.TabIndex = 351
        Me.tb_nelm4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tb_node4
        '
        Me.tb_node4.Location = New System.Drawing.Point(1839, 652)
        Me.tb_node4.Name = "tb_node4"
        Me.tb_node4.Size = New System.Drawing.Size(56, 23)
        Me.tb_node4.TabIndex = 350
        Me.tb_node4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(1730, 685)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(103, 16)
        Me.Label35.TabIndex = 349
        Me.Label35.Text = "四邊形元素數"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(1732, 658)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(103, 16)
        Me.Label34.TabIndex = 348
        Me.Label34.Text = "四邊形節點數"
        '
        'tb_itera
        '
        Me.tb_itera.BackColor = System.Drawing.SystemColors.Info
        Me.tb_itera.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_itera.Location = New System.Drawing.Point(1734, 244)
        Me.tb_itera.Name = "tb_itera"
        Me.tb_itera.Size = New System.Drawing.Size(49, 27)
        Me.tb_itera.TabIndex = 347
        Me.tb_itera.Text = "5"
        Me.tb_itera.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(1625, 248)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(103, 16)
        Me.Label26.TabIndex = 346
        Me.Label26.Text = "反復修正次數"
        '
        'tb_totalNode
        '
        Me.tb_totalNode.BackColor = System.Drawing.SystemColors.Info
        Me.tb_totalNode.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_totalNode.Location = New System.Drawing.Point(1839, 594)
        Me.tb_totalNode.Name = "tb_totalNode"
        Me.tb_totalNode.Size = New System.Drawing.Size(56, 27)
        Me.tb_totalNode.TabIndex = 325
        Me.tb_totalNode.Text = "免填"
        Me.tb_totalNode.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(1714, 600)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(119, 16)
        Me.Label28.TabIndex = 324
        Me.Label28.Text = "總三角形節點數"
        '
        'tb_element
        '
        Me.tb_element.BackColor = System.Drawing.SystemColors.Info
        Me.tb_element.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_element.Location = New System.Drawing.Point(1839, 623)
        Me.tb_element.Name = "tb_element"
        Me.tb_element.Size = New System.Drawing.Size(56, 27)
        Me.tb_element.TabIndex = 323
        Me.tb_element.Text = "免填"
        Me.tb_element.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(1732, 629)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(103, 16)
        Me.Label10.TabIndex = 322
        Me.Label10.Text = "三角形元素數"
        '
        'SquareSave
        '
        Me.SquareSave.BackColor = System.Drawing.Color.Salmon
        Me.SquareSave.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.SquareSave.ForeColor = System.Drawing.Color.Black
        Me.SquareSave.Location = New System.Drawing.Point(1651, 425)
        Me.SquareSave.Name = "SquareSave"
        Me.SquareSave.Size = New System.Drawing.Size(157, 31)
        Me.SquareSave.TabIndex = 319
        Me.SquareSave.Text = "2.四邊形元素存檔"
        Me.SquareSave.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SquareSave.UseVisualStyleBackColor = False
        '
        'Node_plot
        '
        Me.Node_plot.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Node_plot.ForeColor = System.Drawing.Color.DarkRed
        Me.Node_plot.Location = New System.Drawing.Point(1683, 319)
        Me.Node_plot.Name = "Node_plot"
        Me.Node_plot.Size = New System.Drawing.Size(86, 24)
        Me.Node_plot.TabIndex = 318
        Me.Node_plot.Text = "節點繪圖"
        Me.Node_plot.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("標楷體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(1538, 19)
        Me.Label6.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(189, 19)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "1.輸入下列各項後按"
        '
        'Folder
        '
        Me.Folder.BackColor = System.Drawing.SystemColors.Info
        Me.Folder.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Folder.Location = New System.Drawing.Point(1614, 105)
        Me.Folder.Margin = New System.Windows.Forms.Padding(2)
        Me.Folder.Name = "Folder"
        Me.Folder.Size = New System.Drawing.Size(268, 27)
        Me.Folder.TabIndex = 314
        Me.Folder.Text = "八斗子"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label17.ForeColor = System.Drawing.Color.Black
        Me.Label17.Location = New System.Drawing.Point(1536, 109)
        Me.Label17.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(71, 16)
        Me.Label17.TabIndex = 313
        Me.Label17.Text = "數據夾名"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label16.Location = New System.Drawing.Point(1528, 137)
        Me.Label16.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(191, 16)
        Me.Label16.TabIndex = 312
        Me.Label16.Text = " 輸入海圖檔名及完整路徑"
        '
        'Any
        '
        Me.Any.BackColor = System.Drawing.Color.Turquoise
        Me.Any.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Any.Location = New System.Drawing.Point(1782, 319)
        Me.Any.Margin = New System.Windows.Forms.Padding(2)
        Me.Any.Name = "Any"
        Me.Any.Size = New System.Drawing.Size(101, 24)
        Me.Any.TabIndex = 311
        Me.Any.Text = "任意點水深"
        Me.Any.UseVisualStyleBackColor = False
        '
        'Plot
        '
        Me.Plot.BackColor = System.Drawing.Color.PeachPuff
        Me.Plot.Font = New System.Drawing.Font("標楷體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Plot.Location = New System.Drawing.Point(1660, 286)
        Me.Plot.Margin = New System.Windows.Forms.Padding(2)
        Me.Plot.Name = "Plot"
        Me.Plot.Size = New System.Drawing.Size(129, 28)
        Me.Plot.TabIndex = 310
        Me.Plot.Text = "2.地形繪圖"
        Me.Plot.UseVisualStyleBackColor = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("標楷體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label15.ForeColor = System.Drawing.Color.Black
        Me.Label15.Location = New System.Drawing.Point(1639, 360)
        Me.Label15.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(169, 19)
        Me.Label15.TabIndex = 309
        Me.Label15.Text = "3.四邊形元素建立"
        '
        'Relocate
        '
        Me.Relocate.BackColor = System.Drawing.Color.LightSalmon
        Me.Relocate.Enabled = False
        Me.Relocate.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Relocate.ForeColor = System.Drawing.Color.Black
        Me.Relocate.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Relocate.Location = New System.Drawing.Point(1651, 493)
        Me.Relocate.Margin = New System.Windows.Forms.Padding(2)
        Me.Relocate.Name = "Relocate"
        Me.Relocate.Size = New System.Drawing.Size(157, 25)
        Me.Relocate.TabIndex = 308
        Me.Relocate.Text = "2.調整節點配置"
        Me.Relocate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Relocate.UseVisualStyleBackColor = False
        Me.Relocate.Visible = False
        '
        'Squareplot
        '
        Me.Squareplot.BackColor = System.Drawing.Color.DarkOrange
        Me.Squareplot.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Squareplot.ForeColor = System.Drawing.Color.Black
        Me.Squareplot.Location = New System.Drawing.Point(1651, 461)
        Me.Squareplot.Margin = New System.Windows.Forms.Padding(2)
        Me.Squareplot.Name = "Squareplot"
        Me.Squareplot.Size = New System.Drawing.Size(157, 28)
        Me.Squareplot.TabIndex = 307
        Me.Squareplot.Text = "3.四邊形元素繪圖"
        Me.Squareplot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Squareplot.UseVisualStyleBackColor = False
        '
        'Squmesh
        '
        Me.Squmesh.BackColor = System.Drawing.Color.MistyRose
        Me.Squmesh.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Squmesh.ForeColor = System.Drawing.Color.Black
        Me.Squmesh.Location = New System.Drawing.Point(1651, 392)
        Me.Squmesh.Margin = New System.Windows.Forms.Padding(2)
        Me.Squmesh.Name = "Squmesh"
        Me.Squmesh.Size = New System.Drawing.Size(157, 28)
        Me.Squmesh.TabIndex = 306
        Me.Squmesh.Text = "1.四邊形元素生成"
        Me.Squmesh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Squmesh.UseVisualStyleBackColor = False
        '
        'Triplot
        '
        Me.Triplot.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Triplot.ForeColor = System.Drawing.Color.Blue
        Me.Triplot.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Triplot.Location = New System.Drawing.Point(1549, 319)
        Me.Triplot.Margin = New System.Windows.Forms.Padding(2)
        Me.Triplot.Name = "Triplot"
        Me.Triplot.Size = New System.Drawing.Size(129, 26)
        Me.Triplot.TabIndex = 305
        Me.Triplot.Text = "三角形網格繪圖"
        Me.Triplot.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Triplot.UseVisualStyleBackColor = True
        '
        'tb_z
        '
        Me.tb_z.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_z.Location = New System.Drawing.Point(1642, 667)
        Me.tb_z.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_z.Name = "tb_z"
        Me.tb_z.Size = New System.Drawing.Size(67, 28)
        Me.tb_z.TabIndex = 300
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(1579, 673)
        Me.Label24.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 16)
        Me.Label24.TabIndex = 299
        Me.Label24.Text = "水深："
        '
        'tb_y
        '
        Me.tb_y.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_y.Location = New System.Drawing.Point(1642, 640)
        Me.tb_y.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_y.Name = "tb_y"
        Me.tb_y.Size = New System.Drawing.Size(67, 28)
        Me.tb_y.TabIndex = 298
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(1563, 646)
        Me.Label23.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 16)
        Me.Label23.TabIndex = 297
        Me.Label23.Text = "y 座標："
        '
        'tb_x
        '
        Me.tb_x.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_x.Location = New System.Drawing.Point(1642, 616)
        Me.tb_x.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_x.Name = "tb_x"
        Me.tb_x.Size = New System.Drawing.Size(67, 28)
        Me.tb_x.TabIndex = 296
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Location = New System.Drawing.Point(1563, 622)
        Me.Label22.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 16)
        Me.Label22.TabIndex = 295
        Me.Label22.Text = "x 座標："
        '
        'tb_node
        '
        Me.tb_node.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_node.Location = New System.Drawing.Point(1642, 594)
        Me.tb_node.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_node.Name = "tb_node"
        Me.tb_node.Size = New System.Drawing.Size(67, 28)
        Me.tb_node.TabIndex = 294
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(1547, 598)
        Me.Label21.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(87, 16)
        Me.Label21.TabIndex = 293
        Me.Label21.Text = "節點編號："
        '
        'tb_command
        '
        Me.tb_command.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_command.Location = New System.Drawing.Point(1623, 522)
        Me.tb_command.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_command.Name = "tb_command"
        Me.tb_command.Size = New System.Drawing.Size(277, 27)
        Me.tb_command.TabIndex = 292
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label20.ForeColor = System.Drawing.Color.Black
        Me.Label20.Location = New System.Drawing.Point(1548, 533)
        Me.Label20.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(71, 16)
        Me.Label20.TabIndex = 291
        Me.Label20.Text = "執行項目"
        '
        'tb_command1
        '
        Me.tb_command1.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.tb_command1.Location = New System.Drawing.Point(1623, 562)
        Me.tb_command1.Margin = New System.Windows.Forms.Padding(2)
        Me.tb_command1.Name = "tb_command1"
        Me.tb_command1.Size = New System.Drawing.Size(276, 27)
        Me.tb_command1.TabIndex = 290
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(1548, 567)
        Me.Label19.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 16)
        Me.Label19.TabIndex = 289
        Me.Label19.Text = "執行工作"
        '
        'Eenter
        '
        Me.Eenter.BackColor = System.Drawing.Color.Bisque
        Me.Eenter.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Eenter.ForeColor = System.Drawing.Color.Black
        Me.Eenter.Location = New System.Drawing.Point(1728, 14)
        Me.Eenter.Margin = New System.Windows.Forms.Padding(2)
        Me.Eenter.Name = "Eenter"
        Me.Eenter.Size = New System.Drawing.Size(68, 30)
        Me.Eenter.TabIndex = 288
        Me.Eenter.Text = "確  認"
        Me.Eenter.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(1311, 47)
        Me.Label5.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 20)
        Me.Label5.TabIndex = 287
        Me.Label5.Text = " "
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(1536, 188)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(175, 16)
        Me.Label4.TabIndex = 282
        Me.Label4.Text = "儲存檔名(不含副檔名):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft JhengHei UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(1152, 47)
        Me.Label3.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(0, 20)
        Me.Label3.TabIndex = 281
        '
        'Map
        '
        Me.Map.BackColor = System.Drawing.SystemColors.Info
        Me.Map.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Map.Location = New System.Drawing.Point(1523, 206)
        Me.Map.Margin = New System.Windows.Forms.Padding(2)
        Me.Map.Name = "Map"
        Me.Map.Size = New System.Drawing.Size(359, 27)
        Me.Map.TabIndex = 280
        Me.Map.Text = "八斗子/八斗子"
        '
        'Fname
        '
        Me.Fname.BackColor = System.Drawing.SystemColors.Info
        Me.Fname.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Fname.Location = New System.Drawing.Point(1524, 155)
        Me.Fname.Margin = New System.Windows.Forms.Padding(2)
        Me.Fname.Name = "Fname"
        Me.Fname.Size = New System.Drawing.Size(358, 27)
        Me.Fname.TabIndex = 279
        Me.Fname.Text = "八斗子/八斗子.jpg"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(17, 33)
        Me.PictureBox1.Margin = New System.Windows.Forms.Padding(5, 4, 5, 4)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(1500, 1000)
        Me.PictureBox1.TabIndex = 278
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(548, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(730, 16)
        Me.Label1.TabIndex = 277
        Me.Label1.Text = "適用於海岸環境數值分析用四邊形元素自動生成  mitadex  2023/06/12   Ve.2.0  2023/07/15"
        '
        'EndSquare
        '
        Me.EndSquare.BackColor = System.Drawing.Color.MistyRose
        Me.EndSquare.Font = New System.Drawing.Font("標楷體", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.EndSquare.Location = New System.Drawing.Point(1660, 716)
        Me.EndSquare.Name = "EndSquare"
        Me.EndSquare.Size = New System.Drawing.Size(162, 29)
        Me.EndSquare.TabIndex = 354
        Me.EndSquare.Text = "四邊形網格結束"
        Me.EndSquare.UseVisualStyleBackColor = False
        '
        'tb_Boundary
        '
        Me.tb_Boundary.BackColor = System.Drawing.SystemColors.Info
        Me.tb_Boundary.Location = New System.Drawing.Point(1701, 77)
        Me.tb_Boundary.Name = "tb_Boundary"
        Me.tb_Boundary.Size = New System.Drawing.Size(59, 23)
        Me.tb_Boundary.TabIndex = 355
        Me.tb_Boundary.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label9.Location = New System.Drawing.Point(1648, 84)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 16)
        Me.Label9.TabIndex = 357
        Me.Label9.Text = "選定:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("標楷體", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Label8.Location = New System.Drawing.Point(1523, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(423, 16)
        Me.Label8.TabIndex = 358
        Me.Label8.Text = "水面：1  海底：2  起始面：3  右邊界面：4  左邊界面:5"
        '
        'Form5
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1955, 1067)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.tb_Boundary)
        Me.Controls.Add(Me.EndSquare)
        Me.Controls.Add(Me.tb_nelm4)
        Me.Controls.Add(Me.tb_node4)
        Me.Controls.Add(Me.Label35)
        Me.Controls.Add(Me.Label34)
        Me.Controls.Add(Me.tb_itera)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.tb_totalNode)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.tb_element)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.SquareSave)
        Me.Controls.Add(Me.Node_plot)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Folder)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Any)
        Me.Controls.Add(Me.Plot)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Relocate)
        Me.Controls.Add(Me.Squareplot)
        Me.Controls.Add(Me.Squmesh)
        Me.Controls.Add(Me.Triplot)
        Me.Controls.Add(Me.tb_z)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.tb_y)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.tb_x)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.tb_node)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.tb_command)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.tb_command1)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Eenter)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Map)
        Me.Controls.Add(Me.Fname)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form5"
        Me.Text = "Form5"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tb_nelm4 As TextBox
    Friend WithEvents tb_node4 As TextBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents tb_itera As TextBox
    Friend WithEvents Label26 As Label
    Friend WithEvents tb_totalNode As TextBox
    Friend WithEvents Label28 As Label
    Friend WithEvents tb_element As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents SquareSave As Button
    Friend WithEvents Node_plot As Button
    Friend WithEvents Label6 As Label
    Friend WithEvents Folder As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Any As Button
    Friend WithEvents Plot As Button
    Friend WithEvents Label15 As Label
    Friend WithEvents Relocate As Button
    Friend WithEvents Squareplot As Button
    Friend WithEvents Squmesh As Button
    Friend WithEvents Triplot As Button
    Friend WithEvents tb_z As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents tb_y As TextBox
    Friend WithEvents Label23 As Label
    Friend WithEvents tb_x As TextBox
    Friend WithEvents Label22 As Label
    Friend WithEvents tb_node As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents tb_command As TextBox
    Friend WithEvents Label20 As Label
    Friend WithEvents tb_command1 As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Eenter As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Map As TextBox
    Friend WithEvents Fname As TextBox
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents Label1 As Label
    Friend WithEvents EndSquare As Button
    Friend WithEvents tb_Boundary As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
End Class
