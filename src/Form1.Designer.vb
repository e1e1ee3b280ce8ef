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

    Private components As System.ComponentModel.IContainer

    'The controls are declared in Form1.vb.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.PictureBox10 = New System.Windows.Forms.PictureBox()
        Me.PictureBox11 = New System.Windows.Forms.PictureBox()
        Me.PictureBox12 = New System.Windows.Forms.PictureBox()
        Me.PictureBox13 = New System.Windows.Forms.PictureBox()
        Me.PictureBox14 = New System.Windows.Forms.PictureBox()
        Me.PictureBox15 = New System.Windows.Forms.PictureBox()
        Me.PictureBox16 = New System.Windows.Forms.PictureBox()
        Me.PictureBox17 = New System.Windows.Forms.PictureBox()
        Me.PictureBox18 = New System.Windows.Forms.PictureBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.SuspendLayout()
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(74, 26)
        Me.Button3.Text = "Supports"
        Me.ToolTip1.SetToolTip(Me.Button3, "Set the supports")
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(82, 6)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(74, 26)
        Me.Button4.Text = "Nodal loads"
        Me.ToolTip1.SetToolTip(Me.Button4, "Set the concentrated loads")
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(158, 6)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(74, 26)
        Me.Button5.Text = "Distributed"
        Me.ToolTip1.SetToolTip(Me.Button5, "Set the distributed loads")
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(234, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(74, 26)
        Me.Button6.Text = "Rigidity ratio"
        Me.ToolTip1.SetToolTip(Me.Button6, "Set the ratios to the common bending rigidity")
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(310, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 26)
        Me.Button1.Text = "Analyze"
        Me.ToolTip1.SetToolTip(Me.Button1, "Analyze the current model")
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(386, 6)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(74, 26)
        Me.Button7.Text = "Write"
        Me.ToolTip1.SetToolTip(Me.Button7, "Data output")
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(462, 6)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(74, 26)
        Me.Button8.Text = "Read"
        Me.ToolTip1.SetToolTip(Me.Button8, "Data input")
        '
        'Button9
        '
        Me.Button9.Location = New System.Drawing.Point(538, 6)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(74, 26)
        Me.Button9.Text = "E / J"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(614, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(74, 26)
        Me.Button2.Text = "End"
        Me.ToolTip1.SetToolTip(Me.Button2, "Bye-bye!")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(300, 16)
        Me.Label4.AutoSize = True
        Me.Label4.Text = " L = element length, EI = common base bending rigidity"
        Me.ToolTip1.SetToolTip(Me.Label4, "Double-click to reset all data")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(330, 40)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 16)
        Me.Label9.AutoSize = True
        Me.Label9.Text = "No file operations so far"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(628, 40)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(28, 16)
        Me.Label10.AutoSize = True
        Me.Label10.Text = "?"
        Me.ToolTip1.SetToolTip(Me.Label10, "Click here!")
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(656, 40)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(30, 16)
        Me.Label16.AutoSize = True
        Me.Label16.Text = "Tip"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(8, 60)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(616, 100)
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Setup; close all small windows to analyze!")
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(8, 180)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(616, 100)
        Me.PictureBox2.BackColor = System.Drawing.Color.Aquamarine
        Me.PictureBox2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox2, "Deflection; downward positive")
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(8, 300)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(616, 200)
        Me.PictureBox3.BackColor = System.Drawing.Color.PaleTurquoise
        Me.PictureBox3.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox3, "Moment diagram; downward positive")
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(8, 520)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(616, 200)
        Me.PictureBox4.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PictureBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox4, "Shear force diagram; upward positive")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(628, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(60, 16)
        Me.Label5.AutoSize = True
        Me.Label5.Text = "q"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(628, 85)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(60, 16)
        Me.Label6.AutoSize = True
        Me.Label6.Text = "S, M"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(628, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(60, 16)
        Me.Label7.AutoSize = True
        Me.Label7.Text = "BC"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(628, 135)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 16)
        Me.Label8.AutoSize = True
        Me.Label8.Text = "EI"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(8, 162)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(600, 16)
        Me.Label11.AutoSize = True
        Me.Label11.Visible = False
        Me.Label11.Text = ""
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(628, 180)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.AutoSize = True
        Me.Label1.Text = "w/L"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(628, 300)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 16)
        Me.Label2.AutoSize = True
        Me.Label2.Text = "ML/EI"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(628, 520)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.AutoSize = True
        Me.Label3.Text = "SL^2/EI"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(628, 200)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 56)
        Me.Label12.Visible = False
        Me.Label12.Text = ""
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(628, 320)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(66, 56)
        Me.Label13.Visible = False
        Me.Label13.Text = ""
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(628, 540)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(66, 56)
        Me.Label14.Visible = False
        Me.Label14.Text = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(628, 700)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(60, 16)
        Me.Label15.AutoSize = True
        Me.Label15.Text = "CBeam"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(632, 380)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox5.TabStop = False
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(656, 380)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox6.TabStop = False
        '
        'PictureBox7
        '
        Me.PictureBox7.Location = New System.Drawing.Point(632, 396)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox7.TabStop = False
        '
        'PictureBox8
        '
        Me.PictureBox8.Location = New System.Drawing.Point(656, 396)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox8.TabStop = False
        '
        'PictureBox9
        '
        Me.PictureBox9.Location = New System.Drawing.Point(632, 412)
        Me.PictureBox9.Name = "PictureBox9"
        Me.PictureBox9.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox9.TabStop = False
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(656, 412)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox10.TabStop = False
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(632, 428)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox11.TabStop = False
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(656, 428)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox12.TabStop = False
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(632, 444)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox13.TabStop = False
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(656, 444)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox14.TabStop = False
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(632, 460)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox15.TabStop = False
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(656, 460)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox16.TabStop = False
        '
        'PictureBox17
        '
        Me.PictureBox17.Location = New System.Drawing.Point(632, 476)
        Me.PictureBox17.Name = "PictureBox17"
        Me.PictureBox17.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox17.TabStop = False
        '
        'PictureBox18
        '
        Me.PictureBox18.Location = New System.Drawing.Point(656, 476)
        Me.PictureBox18.Name = "PictureBox18"
        Me.PictureBox18.Size = New System.Drawing.Size(12, 12)
        Me.PictureBox18.TabStop = False
        '
        'Form1
        '
        Me.AllowDrop = True
        Me.ClientSize = New System.Drawing.Size(694, 722)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.Button7)
        Me.Controls.Add(Me.Button8)
        Me.Controls.Add(Me.Button9)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox5)
        Me.Controls.Add(Me.PictureBox6)
        Me.Controls.Add(Me.PictureBox7)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.PictureBox9)
        Me.Controls.Add(Me.PictureBox10)
        Me.Controls.Add(Me.PictureBox11)
        Me.Controls.Add(Me.PictureBox12)
        Me.Controls.Add(Me.PictureBox13)
        Me.Controls.Add(Me.PictureBox14)
        Me.Controls.Add(Me.PictureBox15)
        Me.Controls.Add(Me.PictureBox16)
        Me.Controls.Add(Me.PictureBox17)
        Me.Controls.Add(Me.PictureBox18)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Finite Element Analysis of a Continuous Beam"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
