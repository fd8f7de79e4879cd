<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PlayerBlock1 = New System.Windows.Forms.PictureBox()
        Me.PlayerBlock2 = New System.Windows.Forms.PictureBox()
        Me.Ball = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.surface = New System.Windows.Forms.PictureBox()
        Me.p2Upgrade3 = New System.Windows.Forms.PictureBox()
        Me.p2Upgrade2 = New System.Windows.Forms.PictureBox()
        Me.p1Upgrade3 = New System.Windows.Forms.PictureBox()
        Me.p1Upgrade2 = New System.Windows.Forms.PictureBox()
        Me.p1Upgrade1 = New System.Windows.Forms.PictureBox()
        Me.p2Upgrade1 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        CType(Me.PlayerBlock1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PlayerBlock2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Ball, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.surface, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p2Upgrade3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p2Upgrade2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p1Upgrade3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p1Upgrade2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p1Upgrade1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p2Upgrade1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PlayerBlock1
        '
        Me.PlayerBlock1.BackColor = System.Drawing.Color.Red
        Me.PlayerBlock1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayerBlock1.Location = New System.Drawing.Point(296, 717)
        Me.PlayerBlock1.Margin = New System.Windows.Forms.Padding(4)
        Me.PlayerBlock1.Name = "PlayerBlock1"
        Me.PlayerBlock1.Size = New System.Drawing.Size(125, 14)
        Me.PlayerBlock1.TabIndex = 1
        Me.PlayerBlock1.TabStop = False
        '
        'PlayerBlock2
        '
        Me.PlayerBlock2.BackColor = System.Drawing.Color.Red
        Me.PlayerBlock2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PlayerBlock2.Location = New System.Drawing.Point(296, 63)
        Me.PlayerBlock2.Margin = New System.Windows.Forms.Padding(4)
        Me.PlayerBlock2.Name = "PlayerBlock2"
        Me.PlayerBlock2.Size = New System.Drawing.Size(125, 14)
        Me.PlayerBlock2.TabIndex = 2
        Me.PlayerBlock2.TabStop = False
        '
        'Ball
        '
        Me.Ball.BackColor = System.Drawing.Color.Blue
        Me.Ball.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Ball.Location = New System.Drawing.Point(346, 666)
        Me.Ball.Margin = New System.Windows.Forms.Padding(4)
        Me.Ball.Name = "Ball"
        Me.Ball.Size = New System.Drawing.Size(30, 30)
        Me.Ball.TabIndex = 3
        Me.Ball.TabStop = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(13, 753)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 23)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Label1"
        '
        'surface
        '
        Me.surface.BackColor = System.Drawing.Color.Black
        Me.surface.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.surface.Location = New System.Drawing.Point(737, 0)
        Me.surface.Margin = New System.Windows.Forms.Padding(4)
        Me.surface.Name = "surface"
        Me.surface.Size = New System.Drawing.Size(159, 795)
        Me.surface.TabIndex = 6
        Me.surface.TabStop = False
        '
        'p2Upgrade3
        '
        Me.p2Upgrade3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p2Upgrade3.Location = New System.Drawing.Point(769, 239)
        Me.p2Upgrade3.Margin = New System.Windows.Forms.Padding(4)
        Me.p2Upgrade3.Name = "p2Upgrade3"
        Me.p2Upgrade3.Size = New System.Drawing.Size(97, 97)
        Me.p2Upgrade3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.p2Upgrade3.TabIndex = 10
        Me.p2Upgrade3.TabStop = False
        '
        'p2Upgrade2
        '
        Me.p2Upgrade2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p2Upgrade2.Location = New System.Drawing.Point(769, 134)
        Me.p2Upgrade2.Margin = New System.Windows.Forms.Padding(4)
        Me.p2Upgrade2.Name = "p2Upgrade2"
        Me.p2Upgrade2.Size = New System.Drawing.Size(97, 97)
        Me.p2Upgrade2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.p2Upgrade2.TabIndex = 12
        Me.p2Upgrade2.TabStop = False
        '
        'p1Upgrade3
        '
        Me.p1Upgrade3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p1Upgrade3.Location = New System.Drawing.Point(769, 448)
        Me.p1Upgrade3.Margin = New System.Windows.Forms.Padding(4)
        Me.p1Upgrade3.Name = "p1Upgrade3"
        Me.p1Upgrade3.Size = New System.Drawing.Size(97, 97)
        Me.p1Upgrade3.TabIndex = 13
        Me.p1Upgrade3.TabStop = False
        '
        'p1Upgrade2
        '
        Me.p1Upgrade2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p1Upgrade2.Location = New System.Drawing.Point(769, 553)
        Me.p1Upgrade2.Margin = New System.Windows.Forms.Padding(4)
        Me.p1Upgrade2.Name = "p1Upgrade2"
        Me.p1Upgrade2.Size = New System.Drawing.Size(97, 97)
        Me.p1Upgrade2.TabIndex = 14
        Me.p1Upgrade2.TabStop = False
        '
        'p1Upgrade1
        '
        Me.p1Upgrade1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.p1Upgrade1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p1Upgrade1.Location = New System.Drawing.Point(769, 658)
        Me.p1Upgrade1.Margin = New System.Windows.Forms.Padding(4)
        Me.p1Upgrade1.Name = "p1Upgrade1"
        Me.p1Upgrade1.Size = New System.Drawing.Size(97, 97)
        Me.p1Upgrade1.TabIndex = 15
        Me.p1Upgrade1.TabStop = False
        '
        'p2Upgrade1
        '
        Me.p2Upgrade1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.p2Upgrade1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.p2Upgrade1.ErrorImage = Nothing
        Me.p2Upgrade1.Location = New System.Drawing.Point(769, 29)
        Me.p2Upgrade1.Margin = New System.Windows.Forms.Padding(4)
        Me.p2Upgrade1.Name = "p2Upgrade1"
        Me.p2Upgrade1.Size = New System.Drawing.Size(97, 97)
        Me.p2Upgrade1.TabIndex = 16
        Me.p2Upgrade1.TabStop = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 23)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Label2"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(13, 384)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 25)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "Label3"
        Me.Label3.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(13, 409)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 25)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Label4"
        Me.Label4.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 434)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(71, 25)
        Me.Label5.TabIndex = 19
        Me.Label5.Text = "Label5"
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 459)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(71, 25)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Label6"
        Me.Label6.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(13, 484)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(71, 25)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Label7"
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(13, 509)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(71, 25)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Label8"
        Me.Label8.Visible = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(13, 359)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(71, 25)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Label9"
        Me.Label9.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 534)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(82, 25)
        Me.Label10.TabIndex = 24
        Me.Label10.Text = "Label10"
        Me.Label10.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 559)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(82, 25)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Label11"
        Me.Label11.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(13, 334)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(82, 25)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Label12"
        Me.Label12.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(13, 309)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(82, 25)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Label13"
        Me.Label13.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(769, 359)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 64)
        Me.PictureBox1.TabIndex = 28
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(790, 429)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(52, 12)
        Me.PictureBox2.TabIndex = 29
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.Visible = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(810, 340)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(15, 15)
        Me.PictureBox8.TabIndex = 35
        Me.PictureBox8.TabStop = False
        Me.PictureBox8.Visible = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(815, 361)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(54, 63)
        Me.PictureBox10.TabIndex = 37
        Me.PictureBox10.TabStop = False
        Me.PictureBox10.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.ClientSize = New System.Drawing.Size(892, 785)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.p2Upgrade1)
        Me.Controls.Add(Me.p1Upgrade1)
        Me.Controls.Add(Me.p1Upgrade2)
        Me.Controls.Add(Me.p1Upgrade3)
        Me.Controls.Add(Me.p2Upgrade2)
        Me.Controls.Add(Me.p2Upgrade3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Ball)
        Me.Controls.Add(Me.surface)
        Me.Controls.Add(Me.PlayerBlock1)
        Me.Controls.Add(Me.PlayerBlock2)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tennis"
        CType(Me.PlayerBlock1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PlayerBlock2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Ball, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.surface, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p2Upgrade3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p2Upgrade2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p1Upgrade3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p1Upgrade2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p1Upgrade1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p2Upgrade1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox10, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents PlayerBlock1 As System.Windows.Forms.PictureBox
    Friend WithEvents PlayerBlock2 As System.Windows.Forms.PictureBox
    Friend WithEvents Ball As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents surface As System.Windows.Forms.PictureBox
    Friend WithEvents p2Upgrade3 As System.Windows.Forms.PictureBox
    Friend WithEvents p1Upgrade3 As System.Windows.Forms.PictureBox
    Friend WithEvents p1Upgrade2 As System.Windows.Forms.PictureBox
    Friend WithEvents p1Upgrade1 As System.Windows.Forms.PictureBox
    Friend WithEvents p2Upgrade1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents p2Upgrade2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox10 As System.Windows.Forms.PictureBox

End Class
