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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Third_check = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fov_3p_value = New System.Windows.Forms.Label
        Me.Box_Map_Name = New System.Windows.Forms.TextBox
        Me.byte_key = New System.Windows.Forms.Label
        Me.get_fov_1p_label = New System.Windows.Forms.Label
        Me.Value_3p = New System.Windows.Forms.Label
        Me.height_get = New System.Windows.Forms.Label
        Me.Degrees_1p = New System.Windows.Forms.Label
        Me.Radian_1p = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.mycrapper_here_1p_pointer = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.HScrollBar3 = New System.Windows.Forms.HScrollBar
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Height_up = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.FOV_3p_on_off = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.FOV_1p_on_off = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.fov_3p_out = New System.Windows.Forms.Button
        Me.fov_3p_in = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.fov_1p_out = New System.Windows.Forms.Button
        Me.fov_1p_in = New System.Windows.Forms.Button
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Height_Down = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Fov_1p_check = New System.Windows.Forms.Timer(Me.components)
        Me.Fov_3p_check = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button2.Location = New System.Drawing.Point(6, 32)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(89, 23)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.ToolTipTitle = "Help"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(6, 17)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Height:"
        '
        'TextBox2
        '
        Me.TextBox2.Enabled = False
        Me.TextBox2.Location = New System.Drawing.Point(126, 81)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(37, 20)
        Me.TextBox2.TabIndex = 9
        Me.TextBox2.Visible = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 105)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Third Person:"
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(6, 133)
        Me.HScrollBar1.Maximum = 201
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(163, 17)
        Me.HScrollBar1.TabIndex = 11
        Me.HScrollBar1.Value = 122
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(59, 179)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(19, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "70"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(53, 162)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "1.22"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 179)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "Degrees:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 162)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Radian:"
        '
        'Button3
        '
        Me.Button3.Enabled = False
        Me.Button3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button3.Location = New System.Drawing.Point(126, 174)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(43, 23)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "BETA"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(95, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(68, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "My Shit Here"
        Me.Label2.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(73, 20)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "my other shit here"
        Me.Label3.Visible = False
        '
        'Third_check
        '
        Me.Third_check.Interval = 1
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.fov_3p_value)
        Me.GroupBox2.Controls.Add(Me.Box_Map_Name)
        Me.GroupBox2.Controls.Add(Me.byte_key)
        Me.GroupBox2.Controls.Add(Me.get_fov_1p_label)
        Me.GroupBox2.Controls.Add(Me.Value_3p)
        Me.GroupBox2.Controls.Add(Me.height_get)
        Me.GroupBox2.Controls.Add(Me.Degrees_1p)
        Me.GroupBox2.Controls.Add(Me.Radian_1p)
        Me.GroupBox2.Controls.Add(Me.Label12)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.TextBox2)
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.HScrollBar2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.HScrollBar1)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 71)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(175, 203)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Field of View"
        '
        'fov_3p_value
        '
        Me.fov_3p_value.AutoSize = True
        Me.fov_3p_value.Location = New System.Drawing.Point(103, 158)
        Me.fov_3p_value.Name = "fov_3p_value"
        Me.fov_3p_value.Size = New System.Drawing.Size(66, 13)
        Me.fov_3p_value.TabIndex = 26
        Me.fov_3p_value.Text = "3p_stuff_fov"
        Me.fov_3p_value.Visible = False
        '
        'Box_Map_Name
        '
        Me.Box_Map_Name.Enabled = False
        Me.Box_Map_Name.Location = New System.Drawing.Point(126, 101)
        Me.Box_Map_Name.Name = "Box_Map_Name"
        Me.Box_Map_Name.Size = New System.Drawing.Size(37, 20)
        Me.Box_Map_Name.TabIndex = 25
        Me.Box_Map_Name.Visible = False
        '
        'byte_key
        '
        Me.byte_key.AutoSize = True
        Me.byte_key.Location = New System.Drawing.Point(81, 16)
        Me.byte_key.Name = "byte_key"
        Me.byte_key.Size = New System.Drawing.Size(31, 13)
        Me.byte_key.TabIndex = 24
        Me.byte_key.Text = "none"
        Me.byte_key.Visible = False
        '
        'get_fov_1p_label
        '
        Me.get_fov_1p_label.AutoSize = True
        Me.get_fov_1p_label.Location = New System.Drawing.Point(95, 16)
        Me.get_fov_1p_label.Name = "get_fov_1p_label"
        Me.get_fov_1p_label.Size = New System.Drawing.Size(37, 13)
        Me.get_fov_1p_label.TabIndex = 23
        Me.get_fov_1p_label.Text = "1p fov"
        Me.get_fov_1p_label.Visible = False
        '
        'Value_3p
        '
        Me.Value_3p.AutoSize = True
        Me.Value_3p.Location = New System.Drawing.Point(118, 16)
        Me.Value_3p.Name = "Value_3p"
        Me.Value_3p.Size = New System.Drawing.Size(47, 13)
        Me.Value_3p.TabIndex = 22
        Me.Value_3p.Text = "3p stuffs"
        Me.Value_3p.Visible = False
        '
        'height_get
        '
        Me.height_get.AutoSize = True
        Me.height_get.Location = New System.Drawing.Point(118, 16)
        Me.height_get.Name = "height_get"
        Me.height_get.Size = New System.Drawing.Size(36, 13)
        Me.height_get.TabIndex = 21
        Me.height_get.Text = "height"
        Me.height_get.Visible = False
        '
        'Degrees_1p
        '
        Me.Degrees_1p.AutoSize = True
        Me.Degrees_1p.Location = New System.Drawing.Point(60, 84)
        Me.Degrees_1p.Name = "Degrees_1p"
        Me.Degrees_1p.Size = New System.Drawing.Size(19, 13)
        Me.Degrees_1p.TabIndex = 20
        Me.Degrees_1p.Text = "70"
        '
        'Radian_1p
        '
        Me.Radian_1p.AutoSize = True
        Me.Radian_1p.Location = New System.Drawing.Point(51, 67)
        Me.Radian_1p.Name = "Radian_1p"
        Me.Radian_1p.Size = New System.Drawing.Size(28, 13)
        Me.Radian_1p.TabIndex = 19
        Me.Radian_1p.Text = "1.22"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Text = "Degrees:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 67)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Radian:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(65, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "First Person:"
        '
        'HScrollBar2
        '
        Me.HScrollBar2.Location = New System.Drawing.Point(6, 39)
        Me.HScrollBar2.Maximum = 201
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(163, 17)
        Me.HScrollBar2.TabIndex = 15
        Me.HScrollBar2.Value = 122
        '
        'mycrapper_here_1p_pointer
        '
        Me.mycrapper_here_1p_pointer.AutoSize = True
        Me.mycrapper_here_1p_pointer.Location = New System.Drawing.Point(103, 16)
        Me.mycrapper_here_1p_pointer.Name = "mycrapper_here_1p_pointer"
        Me.mycrapper_here_1p_pointer.Size = New System.Drawing.Size(43, 13)
        Me.mycrapper_here_1p_pointer.TabIndex = 17
        Me.mycrapper_here_1p_pointer.Text = "crapper"
        Me.mycrapper_here_1p_pointer.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.HScrollBar3)
        Me.GroupBox3.Controls.Add(Me.Label28)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.mycrapper_here_1p_pointer)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 280)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(174, 95)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Third Person View"
        '
        'HScrollBar3
        '
        Me.HScrollBar3.Location = New System.Drawing.Point(9, 44)
        Me.HScrollBar3.Maximum = 14
        Me.HScrollBar3.Name = "HScrollBar3"
        Me.HScrollBar3.Size = New System.Drawing.Size(160, 17)
        Me.HScrollBar3.TabIndex = 18
        Me.HScrollBar3.Value = 1
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(60, 73)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(37, 13)
        Me.Label28.TabIndex = 9
        Me.Label28.Text = "Value:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(103, 73)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(13, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "1"
        '
        'Height_up
        '
        Me.Height_up.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Height_up.Location = New System.Drawing.Point(6, 74)
        Me.Height_up.Name = "Height_up"
        Me.Height_up.Size = New System.Drawing.Size(89, 23)
        Me.Height_up.TabIndex = 10
        Me.Height_up.Text = "Num Pad 8"
        Me.Height_up.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(121, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 13)
        Me.Label14.TabIndex = 9
        Me.Label14.Text = "On / Off"
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox4.Controls.Add(Me.Label26)
        Me.GroupBox4.Controls.Add(Me.FOV_3p_on_off)
        Me.GroupBox4.Controls.Add(Me.Label25)
        Me.GroupBox4.Controls.Add(Me.FOV_1p_on_off)
        Me.GroupBox4.Controls.Add(Me.Label24)
        Me.GroupBox4.Controls.Add(Me.Label23)
        Me.GroupBox4.Controls.Add(Me.Label22)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.fov_3p_out)
        Me.GroupBox4.Controls.Add(Me.fov_3p_in)
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Controls.Add(Me.fov_1p_out)
        Me.GroupBox4.Controls.Add(Me.fov_1p_in)
        Me.GroupBox4.Controls.Add(Me.Label20)
        Me.GroupBox4.Controls.Add(Me.Label19)
        Me.GroupBox4.Controls.Add(Me.Height_Down)
        Me.GroupBox4.Controls.Add(Me.Label18)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.Height_up)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Button2)
        Me.GroupBox4.Location = New System.Drawing.Point(187, 71)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(174, 304)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Hotkeys"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(121, 234)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(46, 13)
        Me.Label26.TabIndex = 28
        Me.Label26.Text = "On / Off"
        '
        'FOV_3p_on_off
        '
        Me.FOV_3p_on_off.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FOV_3p_on_off.Location = New System.Drawing.Point(6, 229)
        Me.FOV_3p_on_off.Name = "FOV_3p_on_off"
        Me.FOV_3p_on_off.Size = New System.Drawing.Size(89, 23)
        Me.FOV_3p_on_off.TabIndex = 27
        Me.FOV_3p_on_off.Text = "Num Pad 6"
        Me.FOV_3p_on_off.UseVisualStyleBackColor = True
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(122, 145)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 13)
        Me.Label25.TabIndex = 26
        Me.Label25.Text = "On / Off"
        '
        'FOV_1p_on_off
        '
        Me.FOV_1p_on_off.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FOV_1p_on_off.Location = New System.Drawing.Point(6, 140)
        Me.FOV_1p_on_off.Name = "FOV_1p_on_off"
        Me.FOV_1p_on_off.Size = New System.Drawing.Size(89, 23)
        Me.FOV_1p_on_off.TabIndex = 25
        Me.FOV_1p_on_off.Text = "Num Pad 4"
        Me.FOV_1p_on_off.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(143, 282)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 13)
        Me.Label24.TabIndex = 24
        Me.Label24.Text = "Out"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(151, 258)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(16, 13)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "In"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(143, 192)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(24, 13)
        Me.Label22.TabIndex = 22
        Me.Label22.Text = "Out"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(151, 168)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(16, 13)
        Me.Label13.TabIndex = 21
        Me.Label13.Text = "In"
        '
        'fov_3p_out
        '
        Me.fov_3p_out.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fov_3p_out.Location = New System.Drawing.Point(6, 277)
        Me.fov_3p_out.Name = "fov_3p_out"
        Me.fov_3p_out.Size = New System.Drawing.Size(89, 23)
        Me.fov_3p_out.TabIndex = 20
        Me.fov_3p_out.Text = "Num Pad 3"
        Me.fov_3p_out.UseVisualStyleBackColor = True
        '
        'fov_3p_in
        '
        Me.fov_3p_in.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fov_3p_in.Location = New System.Drawing.Point(6, 253)
        Me.fov_3p_in.Name = "fov_3p_in"
        Me.fov_3p_in.Size = New System.Drawing.Size(89, 23)
        Me.fov_3p_in.TabIndex = 19
        Me.fov_3p_in.Text = "Num Pad 9"
        Me.fov_3p_in.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 213)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(136, 13)
        Me.Label21.TabIndex = 18
        Me.Label21.Text = "Field of View - Third Person"
        '
        'fov_1p_out
        '
        Me.fov_1p_out.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fov_1p_out.Location = New System.Drawing.Point(6, 187)
        Me.fov_1p_out.Name = "fov_1p_out"
        Me.fov_1p_out.Size = New System.Drawing.Size(89, 23)
        Me.fov_1p_out.TabIndex = 17
        Me.fov_1p_out.Text = "Num Pad 1"
        Me.fov_1p_out.UseVisualStyleBackColor = True
        '
        'fov_1p_in
        '
        Me.fov_1p_in.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fov_1p_in.Location = New System.Drawing.Point(6, 163)
        Me.fov_1p_in.Name = "fov_1p_in"
        Me.fov_1p_in.Size = New System.Drawing.Size(89, 23)
        Me.fov_1p_in.TabIndex = 16
        Me.fov_1p_in.Text = "Num Pad 7"
        Me.fov_1p_in.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(6, 124)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(131, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Field of View - First Person"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(132, 103)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(35, 13)
        Me.Label19.TabIndex = 14
        Me.Label19.Text = "Down"
        '
        'Height_Down
        '
        Me.Height_Down.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Height_Down.Location = New System.Drawing.Point(6, 98)
        Me.Height_Down.Name = "Height_Down"
        Me.Height_Down.Size = New System.Drawing.Size(89, 23)
        Me.Height_Down.TabIndex = 13
        Me.Height_Down.Text = "Num Pad 2"
        Me.Height_Down.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(146, 79)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(21, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Up"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 58)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(41, 13)
        Me.Label17.TabIndex = 11
        Me.Label17.Text = "Height:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Third Person:"
        '
        'Fov_1p_check
        '
        Me.Fov_1p_check.Interval = 1
        '
        'Fov_3p_check
        '
        Me.Fov_3p_check.Interval = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(6, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(355, 60)
        Me.GroupBox1.TabIndex = 21
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Instructions"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(6, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(342, 41)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(366, 380)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.Name = "Form1"
        Me.ShowIcon = False
        Me.Text = "Halo2 Vista Third Person-Beta 1.3"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Third_check As System.Windows.Forms.Timer
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Degrees_1p As System.Windows.Forms.Label
    Friend WithEvents Radian_1p As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents mycrapper_here_1p_pointer As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Height_up As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents fov_3p_out As System.Windows.Forms.Button
    Friend WithEvents fov_3p_in As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents fov_1p_out As System.Windows.Forms.Button
    Friend WithEvents fov_1p_in As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Height_Down As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents FOV_1p_on_off As System.Windows.Forms.Button
    Friend WithEvents FOV_3p_on_off As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Fov_1p_check As System.Windows.Forms.Timer
    Friend WithEvents Fov_3p_check As System.Windows.Forms.Timer
    Friend WithEvents height_get As System.Windows.Forms.Label
    Friend WithEvents Value_3p As System.Windows.Forms.Label
    Friend WithEvents get_fov_1p_label As System.Windows.Forms.Label
    Friend WithEvents HScrollBar3 As System.Windows.Forms.HScrollBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents byte_key As System.Windows.Forms.Label
    Friend WithEvents Box_Map_Name As System.Windows.Forms.TextBox
    Friend WithEvents fov_3p_value As System.Windows.Forms.Label
End Class
