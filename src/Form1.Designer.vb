<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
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

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Square = New System.Windows.Forms.Button()
        Me.TriAngle = New System.Windows.Forms.Button()
        Me.NodeGen = New System.Windows.Forms.Button()
        Me.SeaMap = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Tb_model = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Square
        '
        Me.Square.BackColor = System.Drawing.Color.MistyRose
        Me.Square.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.Square.Location = New System.Drawing.Point(225, 250)
        Me.Square.Margin = New System.Windows.Forms.Padding(4)
        Me.Square.Name = "Square"
        Me.Square.Size = New System.Drawing.Size(274, 37)
        Me.Square.TabIndex = 18
        Me.Square.Text = "4.四邊形網格繪製"
        Me.Square.UseVisualStyleBackColor = False
        '
        'TriAngle
        '
        Me.TriAngle.BackColor = System.Drawing.Color.Salmon
        Me.TriAngle.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.TriAngle.Location = New System.Drawing.Point(225, 188)
        Me.TriAngle.Margin = New System.Windows.Forms.Padding(4)
        Me.TriAngle.Name = "TriAngle"
        Me.TriAngle.Size = New System.Drawing.Size(274, 37)
        Me.TriAngle.TabIndex = 17
        Me.TriAngle.Text = "3.三角形網格繪製"
        Me.TriAngle.UseVisualStyleBackColor = False
        '
        'NodeGen
        '
        Me.NodeGen.BackColor = System.Drawing.Color.LightSalmon
        Me.NodeGen.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.NodeGen.Location = New System.Drawing.Point(225, 132)
        Me.NodeGen.Margin = New System.Windows.Forms.Padding(4)
        Me.NodeGen.Name = "NodeGen"
        Me.NodeGen.Size = New System.Drawing.Size(274, 37)
        Me.NodeGen.TabIndex = 16
        Me.NodeGen.Text = "2.節點繪製"
        Me.NodeGen.UseVisualStyleBackColor = False
        '
        'SeaMap
        '
        Me.SeaMap.BackColor = System.Drawing.Color.Bisque
        Me.SeaMap.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.SeaMap.Location = New System.Drawing.Point(225, 71)
        Me.SeaMap.Margin = New System.Windows.Forms.Padding(4)
        Me.SeaMap.Name = "SeaMap"
        Me.SeaMap.Size = New System.Drawing.Size(274, 39)
        Me.SeaMap.TabIndex = 15
        Me.SeaMap.Text = "1.海圖及港形繪製"
        Me.SeaMap.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LimeGreen
        Me.Button1.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.Button1.Location = New System.Drawing.Point(225, 370)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(274, 37)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "全部結束"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Tb_model
        '
        Me.Tb_model.Location = New System.Drawing.Point(225, 312)
        Me.Tb_model.Name = "Tb_model"
        Me.Tb_model.Size = New System.Drawing.Size(274, 32)
        Me.Tb_model.TabIndex = 30
        Me.Tb_model.Text = "5.港灣海域地理模型"
        Me.Tb_model.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("標楷體", 18.0!, System.Drawing.FontStyle.Bold)
        Me.Label1.Location = New System.Drawing.Point(12, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(684, 24)
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "海岸水理環境地理網格建置  Ver.2.0  王大同  2026/01/05"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(717, 453)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Tb_model)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Square)
        Me.Controls.Add(Me.TriAngle)
        Me.Controls.Add(Me.NodeGen)
        Me.Controls.Add(Me.SeaMap)
        Me.Font = New System.Drawing.Font("標楷體", 14.25!)
        Me.IsMdiContainer = True
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Square As Button
    Friend WithEvents TriAngle As Button
    Friend WithEvents NodeGen As Button
    Friend WithEvents SeaMap As Button
    Friend WithEvents Button1 As Button
    Friend WithEvents Model As Button
    Friend WithEvents Tb_model As Button
    Friend WithEvents Label1 As Label
End Class
