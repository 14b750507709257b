<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWatch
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PicLed1 = New System.Windows.Forms.PictureBox
        Me.PicLed2 = New System.Windows.Forms.PictureBox
        Me.PicL1 = New System.Windows.Forms.PictureBox
        Me.PicL2 = New System.Windows.Forms.PictureBox
        Me.PicL3 = New System.Windows.Forms.PictureBox
        Me.PicL4 = New System.Windows.Forms.PictureBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label87 = New System.Windows.Forms.Label
        Me.Label88 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label89 = New System.Windows.Forms.Label
        Me.PictureBox68 = New System.Windows.Forms.PictureBox
        Me.PictureBox69 = New System.Windows.Forms.PictureBox
        Me.PictureBox70 = New System.Windows.Forms.PictureBox
        Me.PictureBox57 = New System.Windows.Forms.PictureBox
        Me.PictureBox61 = New System.Windows.Forms.PictureBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.PictureBox5 = New System.Windows.Forms.PictureBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox6 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.PictureBox28 = New System.Windows.Forms.PictureBox
        Me.Label56 = New System.Windows.Forms.Label
        Me.PictureBox16 = New System.Windows.Forms.PictureBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.PictureBox15 = New System.Windows.Forms.PictureBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.PictureBox14 = New System.Windows.Forms.PictureBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.PictureBox13 = New System.Windows.Forms.PictureBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.PictureBox12 = New System.Windows.Forms.PictureBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.lbl_Status_S1 = New System.Windows.Forms.Label
        Me.lbl_Status_S2 = New System.Windows.Forms.Label
        Me.lbl_Status_Gen = New System.Windows.Forms.Label
        Me.lbl_Status_ATS = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label77 = New System.Windows.Forms.Label
        Me.Label66 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.PictureBox37 = New System.Windows.Forms.PictureBox
        Me.Label65 = New System.Windows.Forms.Label
        Me.PictureBox36 = New System.Windows.Forms.PictureBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.PictureBox33 = New System.Windows.Forms.PictureBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.PictureBox32 = New System.Windows.Forms.PictureBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.PictureBox29 = New System.Windows.Forms.PictureBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox79 = New System.Windows.Forms.PictureBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.PictureBox78 = New System.Windows.Forms.PictureBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.PictureBox77 = New System.Windows.Forms.PictureBox
        Me.Label72 = New System.Windows.Forms.Label
        Me.PictureBox76 = New System.Windows.Forms.PictureBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.PictureBox59 = New System.Windows.Forms.PictureBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.PictureBox58 = New System.Windows.Forms.PictureBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.PictureBox11 = New System.Windows.Forms.PictureBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.PictureBox10 = New System.Windows.Forms.PictureBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Btn_11 = New System.Windows.Forms.Button
        Me.Btn_12 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 500
        '
        'PicLed1
        '
        Me.PicLed1.Location = New System.Drawing.Point(30, 20)
        Me.PicLed1.Name = "PicLed1"
        Me.PicLed1.Size = New System.Drawing.Size(24, 24)
        Me.PicLed1.Image = Global.HATC60.My.Resources.Resources.c1
        Me.PicLed1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PicLed2
        '
        Me.PicLed2.Location = New System.Drawing.Point(330, 20)
        Me.PicLed2.Name = "PicLed2"
        Me.PicLed2.Size = New System.Drawing.Size(24, 24)
        Me.PicLed2.Image = Global.HATC60.My.Resources.Resources.c1
        Me.PicLed2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PicL1
        '
        Me.PicL1.Location = New System.Drawing.Point(30, 60)
        Me.PicL1.Name = "PicL1"
        Me.PicL1.Size = New System.Drawing.Size(24, 24)
        Me.PicL1.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PicL1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PicL2
        '
        Me.PicL2.Location = New System.Drawing.Point(30, 60)
        Me.PicL2.Name = "PicL2"
        Me.PicL2.Size = New System.Drawing.Size(24, 24)
        Me.PicL2.Image = Global.HATC60.My.Resources.Resources.开关_合
        Me.PicL2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PicL3
        '
        Me.PicL3.Location = New System.Drawing.Point(330, 60)
        Me.PicL3.Name = "PicL3"
        Me.PicL3.Size = New System.Drawing.Size(24, 24)
        Me.PicL3.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PicL3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PicL4
        '
        Me.PicL4.Location = New System.Drawing.Point(330, 60)
        Me.PicL4.Name = "PicL4"
        Me.PicL4.Size = New System.Drawing.Size(24, 24)
        Me.PicL4.Image = Global.HATC60.My.Resources.Resources.开关_合
        Me.PicL4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(70, 65)
        Me.Label12.Name = "Label12"
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label12.ForeColor = System.Drawing.Color.Blue
        Me.Label12.Text = "QS1合闸"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(170, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label17.ForeColor = System.Drawing.Color.Blue
        Me.Label17.Text = "分闸"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(250, 65)
        Me.Label18.Name = "Label18"
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label18.ForeColor = System.Drawing.Color.Blue
        Me.Label18.Text = "QS2合闸"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(20, 100)
        Me.Label87.Name = "Label87"
        Me.Label87.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label87.ForeColor = System.Drawing.Color.Blue
        Me.Label87.Text = "S1切换优先"
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(300, 100)
        Me.Label88.Name = "Label88"
        Me.Label88.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label88.ForeColor = System.Drawing.Color.Blue
        Me.Label88.Text = "S2切换优先"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(20, 130)
        Me.Label19.Name = "Label19"
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label19.ForeColor = System.Drawing.Color.Blue
        Me.Label19.Text = "S1机组开机"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 150)
        Me.Label23.Name = "Label23"
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label23.ForeColor = System.Drawing.Color.Blue
        Me.Label23.Text = "S1机组停机"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(300, 130)
        Me.Label9.Name = "Label9"
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label9.ForeColor = System.Drawing.Color.Blue
        Me.Label9.Text = "S2机组开机"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(300, 150)
        Me.Label11.Name = "Label11"
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Hand
        Me.Label11.ForeColor = System.Drawing.Color.Blue
        Me.Label11.Text = "S2机组停机"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(150, 100)
        Me.Label24.Name = "Label24"
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(300, 195)
        Me.Label89.Name = "Label89"
        '
        'PictureBox68
        '
        Me.PictureBox68.Location = New System.Drawing.Point(110, 180)
        Me.PictureBox68.Name = "PictureBox68"
        Me.PictureBox68.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox68.Image = Global.HATC60.My.Resources.Resources._man
        Me.PictureBox68.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox68.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox69
        '
        Me.PictureBox69.Location = New System.Drawing.Point(170, 180)
        Me.PictureBox69.Name = "PictureBox69"
        Me.PictureBox69.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox69.Image = Global.HATC60.My.Resources.Resources._auto
        Me.PictureBox69.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox69.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox70
        '
        Me.PictureBox70.Location = New System.Drawing.Point(230, 180)
        Me.PictureBox70.Name = "PictureBox70"
        Me.PictureBox70.Size = New System.Drawing.Size(40, 40)
        Me.PictureBox70.Image = Global.HATC60.My.Resources.Resources._reset
        Me.PictureBox70.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox70.Cursor = System.Windows.Forms.Cursors.Hand
        '
        'PictureBox57
        '
        Me.PictureBox57.Location = New System.Drawing.Point(122, 224)
        Me.PictureBox57.Name = "PictureBox57"
        Me.PictureBox57.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox57.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox57.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'PictureBox61
        '
        Me.PictureBox61.Location = New System.Drawing.Point(182, 224)
        Me.PictureBox61.Name = "PictureBox61"
        Me.PictureBox61.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox61.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox61.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'CheckBox1
        '
        Me.CheckBox1.Location = New System.Drawing.Point(450, 225)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(15, 14)
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Panel3)
        Me.GroupBox2.Location = New System.Drawing.Point(10, 250)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(225, 100)
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "第一路"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox1)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.PictureBox3)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Controls.Add(Me.PictureBox4)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.PictureBox5)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.PictureBox6)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Name = "Panel3"
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(10, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox1.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 7)
        Me.Label1.Name = "Label1"
        '
        'PictureBox2
        '
        Me.PictureBox2.Location = New System.Drawing.Point(115, 5)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(135, 7)
        Me.Label2.Name = "Label2"
        '
        'PictureBox3
        '
        Me.PictureBox3.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox3.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(30, 32)
        Me.Label3.Name = "Label3"
        '
        'PictureBox4
        '
        Me.PictureBox4.Location = New System.Drawing.Point(115, 30)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(135, 32)
        Me.Label4.Name = "Label4"
        '
        'PictureBox5
        '
        Me.PictureBox5.Location = New System.Drawing.Point(10, 55)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox5.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(30, 57)
        Me.Label5.Name = "Label5"
        '
        'PictureBox6
        '
        Me.PictureBox6.Location = New System.Drawing.Point(115, 55)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox6.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(135, 57)
        Me.Label6.Name = "Label6"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Panel4)
        Me.GroupBox1.Location = New System.Drawing.Point(245, 250)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(225, 100)
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "第二路"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.PictureBox28)
        Me.Panel4.Controls.Add(Me.Label56)
        Me.Panel4.Controls.Add(Me.PictureBox16)
        Me.Panel4.Controls.Add(Me.Label55)
        Me.Panel4.Controls.Add(Me.PictureBox15)
        Me.Panel4.Controls.Add(Me.Label16)
        Me.Panel4.Controls.Add(Me.PictureBox14)
        Me.Panel4.Controls.Add(Me.Label15)
        Me.Panel4.Controls.Add(Me.PictureBox13)
        Me.Panel4.Controls.Add(Me.Label14)
        Me.Panel4.Controls.Add(Me.PictureBox12)
        Me.Panel4.Controls.Add(Me.Label13)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Name = "Panel4"
        '
        'PictureBox28
        '
        Me.PictureBox28.Location = New System.Drawing.Point(10, 5)
        Me.PictureBox28.Name = "PictureBox28"
        Me.PictureBox28.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox28.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox28.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(30, 7)
        Me.Label56.Name = "Label56"
        '
        'PictureBox16
        '
        Me.PictureBox16.Location = New System.Drawing.Point(115, 5)
        Me.PictureBox16.Name = "PictureBox16"
        Me.PictureBox16.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox16.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox16.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(135, 7)
        Me.Label55.Name = "Label55"
        '
        'PictureBox15
        '
        Me.PictureBox15.Location = New System.Drawing.Point(10, 30)
        Me.PictureBox15.Name = "PictureBox15"
        Me.PictureBox15.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox15.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox15.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(30, 32)
        Me.Label16.Name = "Label16"
        '
        'PictureBox14
        '
        Me.PictureBox14.Location = New System.Drawing.Point(115, 30)
        Me.PictureBox14.Name = "PictureBox14"
        Me.PictureBox14.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox14.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox14.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(135, 32)
        Me.Label15.Name = "Label15"
        '
        'PictureBox13
        '
        Me.PictureBox13.Location = New System.Drawing.Point(10, 55)
        Me.PictureBox13.Name = "PictureBox13"
        Me.PictureBox13.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox13.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox13.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(30, 57)
        Me.Label14.Name = "Label14"
        '
        'PictureBox12
        '
        Me.PictureBox12.Location = New System.Drawing.Point(115, 55)
        Me.PictureBox12.Name = "PictureBox12"
        Me.PictureBox12.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox12.Image = Global.HATC60.My.Resources.Resources.LED亮
        Me.PictureBox12.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(135, 57)
        Me.Label13.Name = "Label13"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lbl_Status_S1)
        Me.GroupBox10.Controls.Add(Me.lbl_Status_S2)
        Me.GroupBox10.Controls.Add(Me.lbl_Status_Gen)
        Me.GroupBox10.Controls.Add(Me.lbl_Status_ATS)
        Me.GroupBox10.Location = New System.Drawing.Point(480, 10)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(300, 110)
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "状态"
        '
        'lbl_Status_S1
        '
        Me.lbl_Status_S1.Location = New System.Drawing.Point(10, 22)
        Me.lbl_Status_S1.Name = "lbl_Status_S1"
        Me.lbl_Status_S1.Size = New System.Drawing.Size(280, 18)
        '
        'lbl_Status_S2
        '
        Me.lbl_Status_S2.Location = New System.Drawing.Point(10, 44)
        Me.lbl_Status_S2.Name = "lbl_Status_S2"
        Me.lbl_Status_S2.Size = New System.Drawing.Size(280, 18)
        '
        'lbl_Status_Gen
        '
        Me.lbl_Status_Gen.Location = New System.Drawing.Point(10, 66)
        Me.lbl_Status_Gen.Name = "lbl_Status_Gen"
        Me.lbl_Status_Gen.Size = New System.Drawing.Size(280, 18)
        '
        'lbl_Status_ATS
        '
        Me.lbl_Status_ATS.Location = New System.Drawing.Point(10, 88)
        Me.lbl_Status_ATS.Name = "lbl_Status_ATS"
        Me.lbl_Status_ATS.Size = New System.Drawing.Size(280, 18)
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Label57)
        Me.GroupBox8.Controls.Add(Me.ListBox1)
        Me.GroupBox8.Controls.Add(Me.Label10)
        Me.GroupBox8.Controls.Add(Me.ListBox2)
        Me.GroupBox8.Location = New System.Drawing.Point(480, 125)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(300, 200)
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "报警"
        '
        'Label57
        '
        Me.Label57.Location = New System.Drawing.Point(10, 20)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(280, 16)
        '
        'ListBox1
        '
        Me.ListBox1.Location = New System.Drawing.Point(10, 38)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(280, 64)
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 108)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(280, 16)
        '
        'ListBox2
        '
        Me.ListBox2.Location = New System.Drawing.Point(10, 126)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(280, 64)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label21)
        Me.GroupBox4.Location = New System.Drawing.Point(480, 330)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 45)
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "控制器时间"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(10, 20)
        Me.Label21.Name = "Label21"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Label76)
        Me.GroupBox9.Controls.Add(Me.Label75)
        Me.GroupBox9.Controls.Add(Me.Label77)
        Me.GroupBox9.Controls.Add(Me.Label66)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Controls.Add(Me.Label59)
        Me.GroupBox9.Location = New System.Drawing.Point(480, 380)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(300, 85)
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "版本信息"
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(10, 20)
        Me.Label76.Name = "Label76"
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(130, 20)
        Me.Label75.Name = "Label75"
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(10, 40)
        Me.Label77.Name = "Label77"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(130, 40)
        Me.Label66.Name = "Label66"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(10, 60)
        Me.Label20.Name = "Label20"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(130, 60)
        Me.Label59.Name = "Label59"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Panel5)
        Me.GroupBox3.Controls.Add(Me.Label65)
        Me.GroupBox3.Controls.Add(Me.Label64)
        Me.GroupBox3.Controls.Add(Me.Label61)
        Me.GroupBox3.Controls.Add(Me.Label60)
        Me.GroupBox3.Controls.Add(Me.Label40)
        Me.GroupBox3.Location = New System.Drawing.Point(10, 355)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(225, 140)
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "输入口"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.PictureBox37)
        Me.Panel5.Controls.Add(Me.PictureBox36)
        Me.Panel5.Controls.Add(Me.PictureBox33)
        Me.Panel5.Controls.Add(Me.PictureBox32)
        Me.Panel5.Controls.Add(Me.PictureBox29)
        Me.Panel5.Location = New System.Drawing.Point(10, 20)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(24, 115)
        '
        'PictureBox37
        '
        Me.PictureBox37.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox37.Name = "PictureBox37"
        Me.PictureBox37.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox37.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PictureBox37.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(40, 23)
        Me.Label65.Name = "Label65"
        '
        'PictureBox36
        '
        Me.PictureBox36.Location = New System.Drawing.Point(0, 22)
        Me.PictureBox36.Name = "PictureBox36"
        Me.PictureBox36.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox36.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PictureBox36.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(40, 45)
        Me.Label64.Name = "Label64"
        '
        'PictureBox33
        '
        Me.PictureBox33.Location = New System.Drawing.Point(0, 44)
        Me.PictureBox33.Name = "PictureBox33"
        Me.PictureBox33.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox33.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PictureBox33.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(40, 67)
        Me.Label61.Name = "Label61"
        '
        'PictureBox32
        '
        Me.PictureBox32.Location = New System.Drawing.Point(0, 66)
        Me.PictureBox32.Name = "PictureBox32"
        Me.PictureBox32.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox32.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PictureBox32.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(40, 89)
        Me.Label60.Name = "Label60"
        '
        'PictureBox29
        '
        Me.PictureBox29.Location = New System.Drawing.Point(0, 88)
        Me.PictureBox29.Name = "PictureBox29"
        Me.PictureBox29.Size = New System.Drawing.Size(24, 20)
        Me.PictureBox29.Image = Global.HATC60.My.Resources.Resources.开关_断
        Me.PictureBox29.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(40, 111)
        Me.Label40.Name = "Label40"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Panel2)
        Me.GroupBox7.Controls.Add(Me.Label74)
        Me.GroupBox7.Controls.Add(Me.Label73)
        Me.GroupBox7.Controls.Add(Me.Label72)
        Me.GroupBox7.Controls.Add(Me.Label71)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label35)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.Label83)
        Me.GroupBox7.Controls.Add(Me.Btn_11)
        Me.GroupBox7.Controls.Add(Me.Btn_12)
        Me.GroupBox7.Controls.Add(Me.Button1)
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.Button3)
        Me.GroupBox7.Controls.Add(Me.Button4)
        Me.GroupBox7.Controls.Add(Me.Button5)
        Me.GroupBox7.Controls.Add(Me.Button6)
        Me.GroupBox7.Location = New System.Drawing.Point(245, 355)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(225, 205)
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "输出口"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox79)
        Me.Panel2.Controls.Add(Me.PictureBox78)
        Me.Panel2.Controls.Add(Me.PictureBox77)
        Me.Panel2.Controls.Add(Me.PictureBox76)
        Me.Panel2.Controls.Add(Me.PictureBox59)
        Me.Panel2.Controls.Add(Me.PictureBox58)
        Me.Panel2.Controls.Add(Me.PictureBox11)
        Me.Panel2.Controls.Add(Me.PictureBox10)
        Me.Panel2.Location = New System.Drawing.Point(10, 20)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(20, 176)
        '
        'PictureBox79
        '
        Me.PictureBox79.Location = New System.Drawing.Point(0, 2)
        Me.PictureBox79.Name = "PictureBox79"
        Me.PictureBox79.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox79.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox79.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label74
        '
        Me.Label74.Location = New System.Drawing.Point(35, 23)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox78
        '
        Me.PictureBox78.Location = New System.Drawing.Point(0, 24)
        Me.PictureBox78.Name = "PictureBox78"
        Me.PictureBox78.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox78.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox78.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label73
        '
        Me.Label73.Location = New System.Drawing.Point(35, 45)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox77
        '
        Me.PictureBox77.Location = New System.Drawing.Point(0, 46)
        Me.PictureBox77.Name = "PictureBox77"
        Me.PictureBox77.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox77.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox77.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label72
        '
        Me.Label72.Location = New System.Drawing.Point(35, 67)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox76
        '
        Me.PictureBox76.Location = New System.Drawing.Point(0, 68)
        Me.PictureBox76.Name = "PictureBox76"
        Me.PictureBox76.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox76.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox76.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label71
        '
        Me.Label71.Location = New System.Drawing.Point(35, 89)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox59
        '
        Me.PictureBox59.Location = New System.Drawing.Point(0, 90)
        Me.PictureBox59.Name = "PictureBox59"
        Me.PictureBox59.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox59.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox59.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(35, 111)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox58
        '
        Me.PictureBox58.Location = New System.Drawing.Point(0, 112)
        Me.PictureBox58.Name = "PictureBox58"
        Me.PictureBox58.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox58.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox58.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(35, 133)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox11
        '
        Me.PictureBox11.Location = New System.Drawing.Point(0, 134)
        Me.PictureBox11.Name = "PictureBox11"
        Me.PictureBox11.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox11.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(35, 155)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(105, 16)
        '
        'PictureBox10
        '
        Me.PictureBox10.Location = New System.Drawing.Point(0, 156)
        Me.PictureBox10.Name = "PictureBox10"
        Me.PictureBox10.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox10.Image = Global.HATC60.My.Resources.Resources.Gray_ULight
        Me.PictureBox10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        '
        'Label83
        '
        Me.Label83.Location = New System.Drawing.Point(35, 177)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(105, 16)
        '
        'Btn_11
        '
        Me.Btn_11.Location = New System.Drawing.Point(140, 19)
        Me.Btn_11.Name = "Btn_11"
        Me.Btn_11.Size = New System.Drawing.Size(40, 20)
        Me.Btn_11.Text = "输出"
        '
        'Btn_12
        '
        Me.Btn_12.Location = New System.Drawing.Point(180, 19)
        Me.Btn_12.Name = "Btn_12"
        Me.Btn_12.Size = New System.Drawing.Size(40, 20)
        Me.Btn_12.Text = "不输出"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(140, 41)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 20)
        Me.Button1.Text = "输出"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(180, 41)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 20)
        Me.Button2.Text = "不输出"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(140, 63)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 20)
        Me.Button3.Text = "输出"
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(180, 63)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 20)
        Me.Button4.Text = "不输出"
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(140, 85)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 20)
        Me.Button5.Text = "输出"
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(180, 85)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 20)
        Me.Button6.Text = "不输出"
        '
        'frmWatch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(790, 570)
        Me.Controls.Add(Me.PicLed1)
        Me.Controls.Add(Me.PicLed2)
        Me.Controls.Add(Me.PicL1)
        Me.Controls.Add(Me.PicL2)
        Me.Controls.Add(Me.PicL3)
        Me.Controls.Add(Me.PicL4)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.Label87)
        Me.Controls.Add(Me.Label88)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label89)
        Me.Controls.Add(Me.PictureBox68)
        Me.Controls.Add(Me.PictureBox69)
        Me.Controls.Add(Me.PictureBox70)
        Me.Controls.Add(Me.PictureBox57)
        Me.Controls.Add(Me.PictureBox61)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox7)
        Me.Name = "frmWatch"
        Me.Text = "frmWatch"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
