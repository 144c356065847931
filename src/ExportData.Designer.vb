<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExportData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExportData))
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CBox23 = New System.Windows.Forms.CheckBox
        Me.CBox22 = New System.Windows.Forms.CheckBox
        Me.CBox21 = New System.Windows.Forms.CheckBox
        Me.CBox20 = New System.Windows.Forms.CheckBox
        Me.CBox19 = New System.Windows.Forms.CheckBox
        Me.CBox18 = New System.Windows.Forms.CheckBox
        Me.CBox17 = New System.Windows.Forms.CheckBox
        Me.CBox16 = New System.Windows.Forms.CheckBox
        Me.CBox15 = New System.Windows.Forms.CheckBox
        Me.CBox14 = New System.Windows.Forms.CheckBox
        Me.CBox13 = New System.Windows.Forms.CheckBox
        Me.CBox12 = New System.Windows.Forms.CheckBox
        Me.CBox11 = New System.Windows.Forms.CheckBox
        Me.CBox10 = New System.Windows.Forms.CheckBox
        Me.CBox9 = New System.Windows.Forms.CheckBox
        Me.CBox8 = New System.Windows.Forms.CheckBox
        Me.CBox7 = New System.Windows.Forms.CheckBox
        Me.CBox6 = New System.Windows.Forms.CheckBox
        Me.CBox5 = New System.Windows.Forms.CheckBox
        Me.CBox4 = New System.Windows.Forms.CheckBox
        Me.CBox3 = New System.Windows.Forms.CheckBox
        Me.CBox2 = New System.Windows.Forms.CheckBox
        Me.CBox1 = New System.Windows.Forms.CheckBox
        Me.CBox0 = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.CBox123 = New System.Windows.Forms.CheckBox
        Me.CBox122 = New System.Windows.Forms.CheckBox
        Me.CBox121 = New System.Windows.Forms.CheckBox
        Me.CBox120 = New System.Windows.Forms.CheckBox
        Me.CBox119 = New System.Windows.Forms.CheckBox
        Me.CBox118 = New System.Windows.Forms.CheckBox
        Me.CBox117 = New System.Windows.Forms.CheckBox
        Me.CBox116 = New System.Windows.Forms.CheckBox
        Me.CBox115 = New System.Windows.Forms.CheckBox
        Me.CBox114 = New System.Windows.Forms.CheckBox
        Me.CBox113 = New System.Windows.Forms.CheckBox
        Me.CBox112 = New System.Windows.Forms.CheckBox
        Me.CBox111 = New System.Windows.Forms.CheckBox
        Me.CBox110 = New System.Windows.Forms.CheckBox
        Me.CBox109 = New System.Windows.Forms.CheckBox
        Me.CBox108 = New System.Windows.Forms.CheckBox
        Me.CBox107 = New System.Windows.Forms.CheckBox
        Me.CBox106 = New System.Windows.Forms.CheckBox
        Me.CBox105 = New System.Windows.Forms.CheckBox
        Me.CBox104 = New System.Windows.Forms.CheckBox
        Me.CBox103 = New System.Windows.Forms.CheckBox
        Me.CBox102 = New System.Windows.Forms.CheckBox
        Me.CBox101 = New System.Windows.Forms.CheckBox
        Me.CBox100 = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CBox223 = New System.Windows.Forms.CheckBox
        Me.CBox222 = New System.Windows.Forms.CheckBox
        Me.CBox221 = New System.Windows.Forms.CheckBox
        Me.CBox220 = New System.Windows.Forms.CheckBox
        Me.CBox219 = New System.Windows.Forms.CheckBox
        Me.CBox218 = New System.Windows.Forms.CheckBox
        Me.CBox217 = New System.Windows.Forms.CheckBox
        Me.CBox216 = New System.Windows.Forms.CheckBox
        Me.CBox215 = New System.Windows.Forms.CheckBox
        Me.CBox214 = New System.Windows.Forms.CheckBox
        Me.CBox213 = New System.Windows.Forms.CheckBox
        Me.CBox212 = New System.Windows.Forms.CheckBox
        Me.CBox211 = New System.Windows.Forms.CheckBox
        Me.CBox210 = New System.Windows.Forms.CheckBox
        Me.CBox209 = New System.Windows.Forms.CheckBox
        Me.CBox208 = New System.Windows.Forms.CheckBox
        Me.CBox207 = New System.Windows.Forms.CheckBox
        Me.CBox206 = New System.Windows.Forms.CheckBox
        Me.CBox205 = New System.Windows.Forms.CheckBox
        Me.CBox204 = New System.Windows.Forms.CheckBox
        Me.CBox203 = New System.Windows.Forms.CheckBox
        Me.CBox202 = New System.Windows.Forms.CheckBox
        Me.CBox201 = New System.Windows.Forms.CheckBox
        Me.CBox200 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.chkVCTemp = New System.Windows.Forms.CheckBox
        Me.chkRefImp = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Location = New System.Drawing.Point(12, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(166, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Block To Export: XXXXXXXXXXX"
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox1.Controls.Add(Me.CBox23)
        Me.GroupBox1.Controls.Add(Me.CBox22)
        Me.GroupBox1.Controls.Add(Me.CBox21)
        Me.GroupBox1.Controls.Add(Me.CBox20)
        Me.GroupBox1.Controls.Add(Me.CBox19)
        Me.GroupBox1.Controls.Add(Me.CBox18)
        Me.GroupBox1.Controls.Add(Me.CBox17)
        Me.GroupBox1.Controls.Add(Me.CBox16)
        Me.GroupBox1.Controls.Add(Me.CBox15)
        Me.GroupBox1.Controls.Add(Me.CBox14)
        Me.GroupBox1.Controls.Add(Me.CBox13)
        Me.GroupBox1.Controls.Add(Me.CBox12)
        Me.GroupBox1.Controls.Add(Me.CBox11)
        Me.GroupBox1.Controls.Add(Me.CBox10)
        Me.GroupBox1.Controls.Add(Me.CBox9)
        Me.GroupBox1.Controls.Add(Me.CBox8)
        Me.GroupBox1.Controls.Add(Me.CBox7)
        Me.GroupBox1.Controls.Add(Me.CBox6)
        Me.GroupBox1.Controls.Add(Me.CBox5)
        Me.GroupBox1.Controls.Add(Me.CBox4)
        Me.GroupBox1.Controls.Add(Me.CBox3)
        Me.GroupBox1.Controls.Add(Me.CBox2)
        Me.GroupBox1.Controls.Add(Me.CBox1)
        Me.GroupBox1.Controls.Add(Me.CBox0)
        Me.GroupBox1.Location = New System.Drawing.Point(25, 41)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(127, 571)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Tag = "19"
        Me.GroupBox1.Text = "Current Measurements"
        '
        'CBox23
        '
        Me.CBox23.AutoSize = True
        Me.CBox23.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox23.Location = New System.Drawing.Point(12, 550)
        Me.CBox23.Name = "CBox23"
        Me.CBox23.Size = New System.Drawing.Size(87, 17)
        Me.CBox23.TabIndex = 23
        Me.CBox23.Tag = "23"
        Me.CBox23.Text = "CheckBox24"
        Me.CBox23.UseVisualStyleBackColor = False
        '
        'CBox22
        '
        Me.CBox22.AutoSize = True
        Me.CBox22.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox22.Location = New System.Drawing.Point(12, 529)
        Me.CBox22.Name = "CBox22"
        Me.CBox22.Size = New System.Drawing.Size(87, 17)
        Me.CBox22.TabIndex = 22
        Me.CBox22.Tag = "22"
        Me.CBox22.Text = "CheckBox23"
        Me.CBox22.UseVisualStyleBackColor = False
        '
        'CBox21
        '
        Me.CBox21.AutoSize = True
        Me.CBox21.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox21.Location = New System.Drawing.Point(12, 507)
        Me.CBox21.Name = "CBox21"
        Me.CBox21.Size = New System.Drawing.Size(87, 17)
        Me.CBox21.TabIndex = 21
        Me.CBox21.Tag = "21"
        Me.CBox21.Text = "CheckBox22"
        Me.CBox21.UseVisualStyleBackColor = False
        '
        'CBox20
        '
        Me.CBox20.AutoSize = True
        Me.CBox20.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox20.Location = New System.Drawing.Point(12, 484)
        Me.CBox20.Name = "CBox20"
        Me.CBox20.Size = New System.Drawing.Size(87, 17)
        Me.CBox20.TabIndex = 20
        Me.CBox20.Tag = "20"
        Me.CBox20.Text = "CheckBox21"
        Me.CBox20.UseVisualStyleBackColor = False
        '
        'CBox19
        '
        Me.CBox19.AutoSize = True
        Me.CBox19.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox19.Location = New System.Drawing.Point(12, 461)
        Me.CBox19.Name = "CBox19"
        Me.CBox19.Size = New System.Drawing.Size(87, 17)
        Me.CBox19.TabIndex = 19
        Me.CBox19.Tag = "19"
        Me.CBox19.Text = "CheckBox20"
        Me.CBox19.UseVisualStyleBackColor = False
        '
        'CBox18
        '
        Me.CBox18.AutoSize = True
        Me.CBox18.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox18.Location = New System.Drawing.Point(12, 438)
        Me.CBox18.Name = "CBox18"
        Me.CBox18.Size = New System.Drawing.Size(87, 17)
        Me.CBox18.TabIndex = 18
        Me.CBox18.Tag = "18"
        Me.CBox18.Text = "CheckBox19"
        Me.CBox18.UseVisualStyleBackColor = False
        '
        'CBox17
        '
        Me.CBox17.AutoSize = True
        Me.CBox17.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox17.Location = New System.Drawing.Point(12, 415)
        Me.CBox17.Name = "CBox17"
        Me.CBox17.Size = New System.Drawing.Size(87, 17)
        Me.CBox17.TabIndex = 17
        Me.CBox17.Tag = "17"
        Me.CBox17.Text = "CheckBox18"
        Me.CBox17.UseVisualStyleBackColor = False
        '
        'CBox16
        '
        Me.CBox16.AutoSize = True
        Me.CBox16.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox16.Location = New System.Drawing.Point(12, 392)
        Me.CBox16.Name = "CBox16"
        Me.CBox16.Size = New System.Drawing.Size(87, 17)
        Me.CBox16.TabIndex = 16
        Me.CBox16.Tag = "16"
        Me.CBox16.Text = "CheckBox17"
        Me.CBox16.UseVisualStyleBackColor = False
        '
        'CBox15
        '
        Me.CBox15.AutoSize = True
        Me.CBox15.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox15.Location = New System.Drawing.Point(12, 369)
        Me.CBox15.Name = "CBox15"
        Me.CBox15.Size = New System.Drawing.Size(87, 17)
        Me.CBox15.TabIndex = 15
        Me.CBox15.Tag = "15"
        Me.CBox15.Text = "CheckBox16"
        Me.CBox15.UseVisualStyleBackColor = False
        '
        'CBox14
        '
        Me.CBox14.AutoSize = True
        Me.CBox14.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox14.Location = New System.Drawing.Point(12, 346)
        Me.CBox14.Name = "CBox14"
        Me.CBox14.Size = New System.Drawing.Size(87, 17)
        Me.CBox14.TabIndex = 14
        Me.CBox14.Tag = "14"
        Me.CBox14.Text = "CheckBox15"
        Me.CBox14.UseVisualStyleBackColor = False
        '
        'CBox13
        '
        Me.CBox13.AutoSize = True
        Me.CBox13.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox13.Location = New System.Drawing.Point(12, 323)
        Me.CBox13.Name = "CBox13"
        Me.CBox13.Size = New System.Drawing.Size(87, 17)
        Me.CBox13.TabIndex = 13
        Me.CBox13.Tag = "13"
        Me.CBox13.Text = "CheckBox14"
        Me.CBox13.UseVisualStyleBackColor = False
        '
        'CBox12
        '
        Me.CBox12.AutoSize = True
        Me.CBox12.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox12.Location = New System.Drawing.Point(12, 300)
        Me.CBox12.Name = "CBox12"
        Me.CBox12.Size = New System.Drawing.Size(87, 17)
        Me.CBox12.TabIndex = 12
        Me.CBox12.Tag = "12"
        Me.CBox12.Text = "CheckBox13"
        Me.CBox12.UseVisualStyleBackColor = False
        '
        'CBox11
        '
        Me.CBox11.AutoSize = True
        Me.CBox11.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox11.Location = New System.Drawing.Point(12, 277)
        Me.CBox11.Name = "CBox11"
        Me.CBox11.Size = New System.Drawing.Size(87, 17)
        Me.CBox11.TabIndex = 11
        Me.CBox11.Tag = "11"
        Me.CBox11.Text = "CheckBox12"
        Me.CBox11.UseVisualStyleBackColor = False
        '
        'CBox10
        '
        Me.CBox10.AutoSize = True
        Me.CBox10.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox10.Location = New System.Drawing.Point(12, 254)
        Me.CBox10.Name = "CBox10"
        Me.CBox10.Size = New System.Drawing.Size(87, 17)
        Me.CBox10.TabIndex = 10
        Me.CBox10.Tag = "10"
        Me.CBox10.Text = "CheckBox11"
        Me.CBox10.UseVisualStyleBackColor = False
        '
        'CBox9
        '
        Me.CBox9.AutoSize = True
        Me.CBox9.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox9.Location = New System.Drawing.Point(12, 231)
        Me.CBox9.Name = "CBox9"
        Me.CBox9.Size = New System.Drawing.Size(87, 17)
        Me.CBox9.TabIndex = 9
        Me.CBox9.Tag = "9"
        Me.CBox9.Text = "CheckBox10"
        Me.CBox9.UseVisualStyleBackColor = False
        '
        'CBox8
        '
        Me.CBox8.AutoSize = True
        Me.CBox8.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox8.Location = New System.Drawing.Point(12, 208)
        Me.CBox8.Name = "CBox8"
        Me.CBox8.Size = New System.Drawing.Size(81, 17)
        Me.CBox8.TabIndex = 8
        Me.CBox8.Tag = "8"
        Me.CBox8.Text = "CheckBox9"
        Me.CBox8.UseVisualStyleBackColor = False
        '
        'CBox7
        '
        Me.CBox7.AutoSize = True
        Me.CBox7.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox7.Location = New System.Drawing.Point(12, 185)
        Me.CBox7.Name = "CBox7"
        Me.CBox7.Size = New System.Drawing.Size(81, 17)
        Me.CBox7.TabIndex = 7
        Me.CBox7.Tag = "7"
        Me.CBox7.Text = "CheckBox8"
        Me.CBox7.UseVisualStyleBackColor = False
        '
        'CBox6
        '
        Me.CBox6.AutoSize = True
        Me.CBox6.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox6.Location = New System.Drawing.Point(12, 162)
        Me.CBox6.Name = "CBox6"
        Me.CBox6.Size = New System.Drawing.Size(81, 17)
        Me.CBox6.TabIndex = 6
        Me.CBox6.Tag = "6"
        Me.CBox6.Text = "CheckBox7"
        Me.CBox6.UseVisualStyleBackColor = False
        '
        'CBox5
        '
        Me.CBox5.AutoSize = True
        Me.CBox5.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox5.Location = New System.Drawing.Point(12, 139)
        Me.CBox5.Name = "CBox5"
        Me.CBox5.Size = New System.Drawing.Size(81, 17)
        Me.CBox5.TabIndex = 5
        Me.CBox5.Tag = "5"
        Me.CBox5.Text = "CheckBox6"
        Me.CBox5.UseVisualStyleBackColor = False
        '
        'CBox4
        '
        Me.CBox4.AutoSize = True
        Me.CBox4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox4.Location = New System.Drawing.Point(12, 116)
        Me.CBox4.Name = "CBox4"
        Me.CBox4.Size = New System.Drawing.Size(81, 17)
        Me.CBox4.TabIndex = 4
        Me.CBox4.Tag = "4"
        Me.CBox4.Text = "CheckBox5"
        Me.CBox4.UseVisualStyleBackColor = False
        '
        'CBox3
        '
        Me.CBox3.AutoSize = True
        Me.CBox3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox3.Location = New System.Drawing.Point(12, 93)
        Me.CBox3.Name = "CBox3"
        Me.CBox3.Size = New System.Drawing.Size(81, 17)
        Me.CBox3.TabIndex = 3
        Me.CBox3.Tag = "3"
        Me.CBox3.Text = "CheckBox4"
        Me.CBox3.UseVisualStyleBackColor = False
        '
        'CBox2
        '
        Me.CBox2.AutoSize = True
        Me.CBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox2.Location = New System.Drawing.Point(12, 70)
        Me.CBox2.Name = "CBox2"
        Me.CBox2.Size = New System.Drawing.Size(81, 17)
        Me.CBox2.TabIndex = 2
        Me.CBox2.Tag = "2"
        Me.CBox2.Text = "CheckBox3"
        Me.CBox2.UseVisualStyleBackColor = False
        '
        'CBox1
        '
        Me.CBox1.AutoSize = True
        Me.CBox1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox1.Location = New System.Drawing.Point(12, 47)
        Me.CBox1.Name = "CBox1"
        Me.CBox1.Size = New System.Drawing.Size(81, 17)
        Me.CBox1.TabIndex = 1
        Me.CBox1.Tag = "1"
        Me.CBox1.Text = "CheckBox2"
        Me.CBox1.UseVisualStyleBackColor = False
        '
        'CBox0
        '
        Me.CBox0.AutoSize = True
        Me.CBox0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox0.Location = New System.Drawing.Point(12, 24)
        Me.CBox0.Name = "CBox0"
        Me.CBox0.Size = New System.Drawing.Size(81, 17)
        Me.CBox0.TabIndex = 0
        Me.CBox0.Tag = "0"
        Me.CBox0.Text = "CheckBox1"
        Me.CBox0.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox2.Controls.Add(Me.CBox123)
        Me.GroupBox2.Controls.Add(Me.CBox122)
        Me.GroupBox2.Controls.Add(Me.CBox121)
        Me.GroupBox2.Controls.Add(Me.CBox120)
        Me.GroupBox2.Controls.Add(Me.CBox119)
        Me.GroupBox2.Controls.Add(Me.CBox118)
        Me.GroupBox2.Controls.Add(Me.CBox117)
        Me.GroupBox2.Controls.Add(Me.CBox116)
        Me.GroupBox2.Controls.Add(Me.CBox115)
        Me.GroupBox2.Controls.Add(Me.CBox114)
        Me.GroupBox2.Controls.Add(Me.CBox113)
        Me.GroupBox2.Controls.Add(Me.CBox112)
        Me.GroupBox2.Controls.Add(Me.CBox111)
        Me.GroupBox2.Controls.Add(Me.CBox110)
        Me.GroupBox2.Controls.Add(Me.CBox109)
        Me.GroupBox2.Controls.Add(Me.CBox108)
        Me.GroupBox2.Controls.Add(Me.CBox107)
        Me.GroupBox2.Controls.Add(Me.CBox106)
        Me.GroupBox2.Controls.Add(Me.CBox105)
        Me.GroupBox2.Controls.Add(Me.CBox104)
        Me.GroupBox2.Controls.Add(Me.CBox103)
        Me.GroupBox2.Controls.Add(Me.CBox102)
        Me.GroupBox2.Controls.Add(Me.CBox101)
        Me.GroupBox2.Controls.Add(Me.CBox100)
        Me.GroupBox2.Location = New System.Drawing.Point(158, 41)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(130, 571)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "SSP Measurements"
        '
        'CBox123
        '
        Me.CBox123.AutoSize = True
        Me.CBox123.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox123.Location = New System.Drawing.Point(12, 550)
        Me.CBox123.Name = "CBox123"
        Me.CBox123.Size = New System.Drawing.Size(87, 17)
        Me.CBox123.TabIndex = 23
        Me.CBox123.Tag = "123"
        Me.CBox123.Text = "CheckBox25"
        Me.CBox123.UseVisualStyleBackColor = False
        '
        'CBox122
        '
        Me.CBox122.AutoSize = True
        Me.CBox122.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox122.Location = New System.Drawing.Point(12, 529)
        Me.CBox122.Name = "CBox122"
        Me.CBox122.Size = New System.Drawing.Size(87, 17)
        Me.CBox122.TabIndex = 22
        Me.CBox122.Tag = "122"
        Me.CBox122.Text = "CheckBox26"
        Me.CBox122.UseVisualStyleBackColor = False
        '
        'CBox121
        '
        Me.CBox121.AutoSize = True
        Me.CBox121.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox121.Location = New System.Drawing.Point(12, 507)
        Me.CBox121.Name = "CBox121"
        Me.CBox121.Size = New System.Drawing.Size(87, 17)
        Me.CBox121.TabIndex = 21
        Me.CBox121.Tag = "121"
        Me.CBox121.Text = "CheckBox27"
        Me.CBox121.UseVisualStyleBackColor = False
        '
        'CBox120
        '
        Me.CBox120.AutoSize = True
        Me.CBox120.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox120.Location = New System.Drawing.Point(12, 484)
        Me.CBox120.Name = "CBox120"
        Me.CBox120.Size = New System.Drawing.Size(87, 17)
        Me.CBox120.TabIndex = 20
        Me.CBox120.Tag = "120"
        Me.CBox120.Text = "CheckBox28"
        Me.CBox120.UseVisualStyleBackColor = False
        '
        'CBox119
        '
        Me.CBox119.AutoSize = True
        Me.CBox119.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox119.Location = New System.Drawing.Point(12, 461)
        Me.CBox119.Name = "CBox119"
        Me.CBox119.Size = New System.Drawing.Size(87, 17)
        Me.CBox119.TabIndex = 19
        Me.CBox119.Tag = "119"
        Me.CBox119.Text = "CheckBox29"
        Me.CBox119.UseVisualStyleBackColor = False
        '
        'CBox118
        '
        Me.CBox118.AutoSize = True
        Me.CBox118.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox118.Location = New System.Drawing.Point(12, 438)
        Me.CBox118.Name = "CBox118"
        Me.CBox118.Size = New System.Drawing.Size(87, 17)
        Me.CBox118.TabIndex = 18
        Me.CBox118.Tag = "118"
        Me.CBox118.Text = "CheckBox30"
        Me.CBox118.UseVisualStyleBackColor = False
        '
        'CBox117
        '
        Me.CBox117.AutoSize = True
        Me.CBox117.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox117.Location = New System.Drawing.Point(12, 415)
        Me.CBox117.Name = "CBox117"
        Me.CBox117.Size = New System.Drawing.Size(87, 17)
        Me.CBox117.TabIndex = 17
        Me.CBox117.Tag = "117"
        Me.CBox117.Text = "CheckBox31"
        Me.CBox117.UseVisualStyleBackColor = False
        '
        'CBox116
        '
        Me.CBox116.AutoSize = True
        Me.CBox116.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox116.Location = New System.Drawing.Point(12, 392)
        Me.CBox116.Name = "CBox116"
        Me.CBox116.Size = New System.Drawing.Size(87, 17)
        Me.CBox116.TabIndex = 16
        Me.CBox116.Tag = "116"
        Me.CBox116.Text = "CheckBox32"
        Me.CBox116.UseVisualStyleBackColor = False
        '
        'CBox115
        '
        Me.CBox115.AutoSize = True
        Me.CBox115.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox115.Location = New System.Drawing.Point(12, 369)
        Me.CBox115.Name = "CBox115"
        Me.CBox115.Size = New System.Drawing.Size(87, 17)
        Me.CBox115.TabIndex = 15
        Me.CBox115.Tag = "115"
        Me.CBox115.Text = "CheckBox33"
        Me.CBox115.UseVisualStyleBackColor = False
        '
        'CBox114
        '
        Me.CBox114.AutoSize = True
        Me.CBox114.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox114.Location = New System.Drawing.Point(12, 346)
        Me.CBox114.Name = "CBox114"
        Me.CBox114.Size = New System.Drawing.Size(87, 17)
        Me.CBox114.TabIndex = 14
        Me.CBox114.Tag = "114"
        Me.CBox114.Text = "CheckBox34"
        Me.CBox114.UseVisualStyleBackColor = False
        '
        'CBox113
        '
        Me.CBox113.AutoSize = True
        Me.CBox113.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox113.Location = New System.Drawing.Point(12, 323)
        Me.CBox113.Name = "CBox113"
        Me.CBox113.Size = New System.Drawing.Size(87, 17)
        Me.CBox113.TabIndex = 13
        Me.CBox113.Tag = "113"
        Me.CBox113.Text = "CheckBox35"
        Me.CBox113.UseVisualStyleBackColor = False
        '
        'CBox112
        '
        Me.CBox112.AutoSize = True
        Me.CBox112.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox112.Location = New System.Drawing.Point(12, 300)
        Me.CBox112.Name = "CBox112"
        Me.CBox112.Size = New System.Drawing.Size(87, 17)
        Me.CBox112.TabIndex = 12
        Me.CBox112.Tag = "112"
        Me.CBox112.Text = "CheckBox36"
        Me.CBox112.UseVisualStyleBackColor = False
        '
        'CBox111
        '
        Me.CBox111.AutoSize = True
        Me.CBox111.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox111.Location = New System.Drawing.Point(12, 277)
        Me.CBox111.Name = "CBox111"
        Me.CBox111.Size = New System.Drawing.Size(87, 17)
        Me.CBox111.TabIndex = 11
        Me.CBox111.Tag = "111"
        Me.CBox111.Text = "CheckBox37"
        Me.CBox111.UseVisualStyleBackColor = False
        '
        'CBox110
        '
        Me.CBox110.AutoSize = True
        Me.CBox110.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox110.Location = New System.Drawing.Point(12, 254)
        Me.CBox110.Name = "CBox110"
        Me.CBox110.Size = New System.Drawing.Size(87, 17)
        Me.CBox110.TabIndex = 10
        Me.CBox110.Tag = "110"
        Me.CBox110.Text = "CheckBox38"
        Me.CBox110.UseVisualStyleBackColor = False
        '
        'CBox109
        '
        Me.CBox109.AutoSize = True
        Me.CBox109.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox109.Location = New System.Drawing.Point(12, 231)
        Me.CBox109.Name = "CBox109"
        Me.CBox109.Size = New System.Drawing.Size(87, 17)
        Me.CBox109.TabIndex = 9
        Me.CBox109.Tag = "109"
        Me.CBox109.Text = "CheckBox39"
        Me.CBox109.UseVisualStyleBackColor = False
        '
        'CBox108
        '
        Me.CBox108.AutoSize = True
        Me.CBox108.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox108.Location = New System.Drawing.Point(12, 208)
        Me.CBox108.Name = "CBox108"
        Me.CBox108.Size = New System.Drawing.Size(87, 17)
        Me.CBox108.TabIndex = 8
        Me.CBox108.Tag = "108"
        Me.CBox108.Text = "CheckBox40"
        Me.CBox108.UseVisualStyleBackColor = False
        '
        'CBox107
        '
        Me.CBox107.AutoSize = True
        Me.CBox107.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox107.Location = New System.Drawing.Point(12, 185)
        Me.CBox107.Name = "CBox107"
        Me.CBox107.Size = New System.Drawing.Size(87, 17)
        Me.CBox107.TabIndex = 7
        Me.CBox107.Tag = "107"
        Me.CBox107.Text = "CheckBox41"
        Me.CBox107.UseVisualStyleBackColor = False
        '
        'CBox106
        '
        Me.CBox106.AutoSize = True
        Me.CBox106.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox106.Location = New System.Drawing.Point(12, 162)
        Me.CBox106.Name = "CBox106"
        Me.CBox106.Size = New System.Drawing.Size(87, 17)
        Me.CBox106.TabIndex = 6
        Me.CBox106.Tag = "106"
        Me.CBox106.Text = "CheckBox42"
        Me.CBox106.UseVisualStyleBackColor = False
        '
        'CBox105
        '
        Me.CBox105.AutoSize = True
        Me.CBox105.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox105.Location = New System.Drawing.Point(12, 139)
        Me.CBox105.Name = "CBox105"
        Me.CBox105.Size = New System.Drawing.Size(87, 17)
        Me.CBox105.TabIndex = 5
        Me.CBox105.Tag = "105"
        Me.CBox105.Text = "CheckBox43"
        Me.CBox105.UseVisualStyleBackColor = False
        '
        'CBox104
        '
        Me.CBox104.AutoSize = True
        Me.CBox104.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox104.Location = New System.Drawing.Point(12, 116)
        Me.CBox104.Name = "CBox104"
        Me.CBox104.Size = New System.Drawing.Size(87, 17)
        Me.CBox104.TabIndex = 4
        Me.CBox104.Tag = "104"
        Me.CBox104.Text = "CheckBox44"
        Me.CBox104.UseVisualStyleBackColor = False
        '
        'CBox103
        '
        Me.CBox103.AutoSize = True
        Me.CBox103.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox103.Location = New System.Drawing.Point(12, 93)
        Me.CBox103.Name = "CBox103"
        Me.CBox103.Size = New System.Drawing.Size(87, 17)
        Me.CBox103.TabIndex = 3
        Me.CBox103.Tag = "103"
        Me.CBox103.Text = "CheckBox45"
        Me.CBox103.UseVisualStyleBackColor = False
        '
        'CBox102
        '
        Me.CBox102.AutoSize = True
        Me.CBox102.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox102.Location = New System.Drawing.Point(12, 70)
        Me.CBox102.Name = "CBox102"
        Me.CBox102.Size = New System.Drawing.Size(87, 17)
        Me.CBox102.TabIndex = 2
        Me.CBox102.Tag = "102"
        Me.CBox102.Text = "CheckBox46"
        Me.CBox102.UseVisualStyleBackColor = False
        '
        'CBox101
        '
        Me.CBox101.AutoSize = True
        Me.CBox101.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox101.Location = New System.Drawing.Point(12, 47)
        Me.CBox101.Name = "CBox101"
        Me.CBox101.Size = New System.Drawing.Size(87, 17)
        Me.CBox101.TabIndex = 1
        Me.CBox101.Tag = "101"
        Me.CBox101.Text = "CheckBox47"
        Me.CBox101.UseVisualStyleBackColor = False
        '
        'CBox100
        '
        Me.CBox100.AutoSize = True
        Me.CBox100.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox100.Location = New System.Drawing.Point(12, 24)
        Me.CBox100.Name = "CBox100"
        Me.CBox100.Size = New System.Drawing.Size(87, 17)
        Me.CBox100.TabIndex = 0
        Me.CBox100.Tag = "100"
        Me.CBox100.Text = "CheckBox48"
        Me.CBox100.UseVisualStyleBackColor = False
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox3.Controls.Add(Me.CBox223)
        Me.GroupBox3.Controls.Add(Me.CBox222)
        Me.GroupBox3.Controls.Add(Me.CBox221)
        Me.GroupBox3.Controls.Add(Me.CBox220)
        Me.GroupBox3.Controls.Add(Me.CBox219)
        Me.GroupBox3.Controls.Add(Me.CBox218)
        Me.GroupBox3.Controls.Add(Me.CBox217)
        Me.GroupBox3.Controls.Add(Me.CBox216)
        Me.GroupBox3.Controls.Add(Me.CBox215)
        Me.GroupBox3.Controls.Add(Me.CBox214)
        Me.GroupBox3.Controls.Add(Me.CBox213)
        Me.GroupBox3.Controls.Add(Me.CBox212)
        Me.GroupBox3.Controls.Add(Me.CBox211)
        Me.GroupBox3.Controls.Add(Me.CBox210)
        Me.GroupBox3.Controls.Add(Me.CBox209)
        Me.GroupBox3.Controls.Add(Me.CBox208)
        Me.GroupBox3.Controls.Add(Me.CBox207)
        Me.GroupBox3.Controls.Add(Me.CBox206)
        Me.GroupBox3.Controls.Add(Me.CBox205)
        Me.GroupBox3.Controls.Add(Me.CBox204)
        Me.GroupBox3.Controls.Add(Me.CBox203)
        Me.GroupBox3.Controls.Add(Me.CBox202)
        Me.GroupBox3.Controls.Add(Me.CBox201)
        Me.GroupBox3.Controls.Add(Me.CBox200)
        Me.GroupBox3.Location = New System.Drawing.Point(294, 41)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(130, 571)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Sensor Readings"
        '
        'CBox223
        '
        Me.CBox223.AutoSize = True
        Me.CBox223.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox223.Location = New System.Drawing.Point(12, 550)
        Me.CBox223.Name = "CBox223"
        Me.CBox223.Size = New System.Drawing.Size(87, 17)
        Me.CBox223.TabIndex = 23
        Me.CBox223.Tag = "223"
        Me.CBox223.Text = "CheckBox49"
        Me.CBox223.UseVisualStyleBackColor = False
        '
        'CBox222
        '
        Me.CBox222.AutoSize = True
        Me.CBox222.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox222.Location = New System.Drawing.Point(12, 529)
        Me.CBox222.Name = "CBox222"
        Me.CBox222.Size = New System.Drawing.Size(87, 17)
        Me.CBox222.TabIndex = 22
        Me.CBox222.Tag = "222"
        Me.CBox222.Text = "CheckBox50"
        Me.CBox222.UseVisualStyleBackColor = False
        '
        'CBox221
        '
        Me.CBox221.AutoSize = True
        Me.CBox221.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox221.Location = New System.Drawing.Point(12, 507)
        Me.CBox221.Name = "CBox221"
        Me.CBox221.Size = New System.Drawing.Size(87, 17)
        Me.CBox221.TabIndex = 21
        Me.CBox221.Tag = "221"
        Me.CBox221.Text = "CheckBox51"
        Me.CBox221.UseVisualStyleBackColor = False
        '
        'CBox220
        '
        Me.CBox220.AutoSize = True
        Me.CBox220.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox220.Location = New System.Drawing.Point(12, 484)
        Me.CBox220.Name = "CBox220"
        Me.CBox220.Size = New System.Drawing.Size(87, 17)
        Me.CBox220.TabIndex = 20
        Me.CBox220.Tag = "220"
        Me.CBox220.Text = "CheckBox52"
        Me.CBox220.UseVisualStyleBackColor = False
        '
        'CBox219
        '
        Me.CBox219.AutoSize = True
        Me.CBox219.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox219.Location = New System.Drawing.Point(12, 461)
        Me.CBox219.Name = "CBox219"
        Me.CBox219.Size = New System.Drawing.Size(87, 17)
        Me.CBox219.TabIndex = 19
        Me.CBox219.Tag = "219"
        Me.CBox219.Text = "CheckBox53"
        Me.CBox219.UseVisualStyleBackColor = False
        '
        'CBox218
        '
        Me.CBox218.AutoSize = True
        Me.CBox218.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox218.Location = New System.Drawing.Point(12, 438)
        Me.CBox218.Name = "CBox218"
        Me.CBox218.Size = New System.Drawing.Size(87, 17)
        Me.CBox218.TabIndex = 18
        Me.CBox218.Tag = "218"
        Me.CBox218.Text = "CheckBox54"
        Me.CBox218.UseVisualStyleBackColor = False
        '
        'CBox217
        '
        Me.CBox217.AutoSize = True
        Me.CBox217.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox217.Location = New System.Drawing.Point(12, 415)
        Me.CBox217.Name = "CBox217"
        Me.CBox217.Size = New System.Drawing.Size(87, 17)
        Me.CBox217.TabIndex = 17
        Me.CBox217.Tag = "217"
        Me.CBox217.Text = "CheckBox55"
        Me.CBox217.UseVisualStyleBackColor = False
        '
        'CBox216
        '
        Me.CBox216.AutoSize = True
        Me.CBox216.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox216.Location = New System.Drawing.Point(12, 392)
        Me.CBox216.Name = "CBox216"
        Me.CBox216.Size = New System.Drawing.Size(87, 17)
        Me.CBox216.TabIndex = 16
        Me.CBox216.Tag = "216"
        Me.CBox216.Text = "CheckBox56"
        Me.CBox216.UseVisualStyleBackColor = False
        '
        'CBox215
        '
        Me.CBox215.AutoSize = True
        Me.CBox215.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox215.Location = New System.Drawing.Point(12, 369)
        Me.CBox215.Name = "CBox215"
        Me.CBox215.Size = New System.Drawing.Size(87, 17)
        Me.CBox215.TabIndex = 15
        Me.CBox215.Tag = "215"
        Me.CBox215.Text = "CheckBox57"
        Me.CBox215.UseVisualStyleBackColor = False
        '
        'CBox214
        '
        Me.CBox214.AutoSize = True
        Me.CBox214.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox214.Location = New System.Drawing.Point(12, 346)
        Me.CBox214.Name = "CBox214"
        Me.CBox214.Size = New System.Drawing.Size(87, 17)
        Me.CBox214.TabIndex = 14
        Me.CBox214.Tag = "214"
        Me.CBox214.Text = "CheckBox58"
        Me.CBox214.UseVisualStyleBackColor = False
        '
        'CBox213
        '
        Me.CBox213.AutoSize = True
        Me.CBox213.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox213.Location = New System.Drawing.Point(12, 323)
        Me.CBox213.Name = "CBox213"
        Me.CBox213.Size = New System.Drawing.Size(87, 17)
        Me.CBox213.TabIndex = 13
        Me.CBox213.Tag = "213"
        Me.CBox213.Text = "CheckBox59"
        Me.CBox213.UseVisualStyleBackColor = False
        '
        'CBox212
        '
        Me.CBox212.AutoSize = True
        Me.CBox212.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox212.Location = New System.Drawing.Point(12, 300)
        Me.CBox212.Name = "CBox212"
        Me.CBox212.Size = New System.Drawing.Size(87, 17)
        Me.CBox212.TabIndex = 12
        Me.CBox212.Tag = "212"
        Me.CBox212.Text = "CheckBox60"
        Me.CBox212.UseVisualStyleBackColor = False
        '
        'CBox211
        '
        Me.CBox211.AutoSize = True
        Me.CBox211.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox211.Location = New System.Drawing.Point(12, 277)
        Me.CBox211.Name = "CBox211"
        Me.CBox211.Size = New System.Drawing.Size(87, 17)
        Me.CBox211.TabIndex = 11
        Me.CBox211.Tag = "211"
        Me.CBox211.Text = "CheckBox61"
        Me.CBox211.UseVisualStyleBackColor = False
        '
        'CBox210
        '
        Me.CBox210.AutoSize = True
        Me.CBox210.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox210.Location = New System.Drawing.Point(12, 254)
        Me.CBox210.Name = "CBox210"
        Me.CBox210.Size = New System.Drawing.Size(87, 17)
        Me.CBox210.TabIndex = 10
        Me.CBox210.Tag = "210"
        Me.CBox210.Text = "CheckBox62"
        Me.CBox210.UseVisualStyleBackColor = False
        '
        'CBox209
        '
        Me.CBox209.AutoSize = True
        Me.CBox209.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox209.Location = New System.Drawing.Point(12, 231)
        Me.CBox209.Name = "CBox209"
        Me.CBox209.Size = New System.Drawing.Size(87, 17)
        Me.CBox209.TabIndex = 9
        Me.CBox209.Tag = "209"
        Me.CBox209.Text = "CheckBox63"
        Me.CBox209.UseVisualStyleBackColor = False
        '
        'CBox208
        '
        Me.CBox208.AutoSize = True
        Me.CBox208.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox208.Location = New System.Drawing.Point(12, 208)
        Me.CBox208.Name = "CBox208"
        Me.CBox208.Size = New System.Drawing.Size(87, 17)
        Me.CBox208.TabIndex = 8
        Me.CBox208.Tag = "208"
        Me.CBox208.Text = "CheckBox64"
        Me.CBox208.UseVisualStyleBackColor = False
        '
        'CBox207
        '
        Me.CBox207.AutoSize = True
        Me.CBox207.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox207.Location = New System.Drawing.Point(12, 185)
        Me.CBox207.Name = "CBox207"
        Me.CBox207.Size = New System.Drawing.Size(87, 17)
        Me.CBox207.TabIndex = 7
        Me.CBox207.Tag = "207"
        Me.CBox207.Text = "CheckBox65"
        Me.CBox207.UseVisualStyleBackColor = False
        '
        'CBox206
        '
        Me.CBox206.AutoSize = True
        Me.CBox206.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox206.Location = New System.Drawing.Point(12, 162)
        Me.CBox206.Name = "CBox206"
        Me.CBox206.Size = New System.Drawing.Size(87, 17)
        Me.CBox206.TabIndex = 6
        Me.CBox206.Tag = "206"
        Me.CBox206.Text = "CheckBox66"
        Me.CBox206.UseVisualStyleBackColor = False
        '
        'CBox205
        '
        Me.CBox205.AutoSize = True
        Me.CBox205.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox205.Location = New System.Drawing.Point(12, 139)
        Me.CBox205.Name = "CBox205"
        Me.CBox205.Size = New System.Drawing.Size(87, 17)
        Me.CBox205.TabIndex = 5
        Me.CBox205.Tag = "205"
        Me.CBox205.Text = "CheckBox67"
        Me.CBox205.UseVisualStyleBackColor = False
        '
        'CBox204
        '
        Me.CBox204.AutoSize = True
        Me.CBox204.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox204.Location = New System.Drawing.Point(12, 116)
        Me.CBox204.Name = "CBox204"
        Me.CBox204.Size = New System.Drawing.Size(87, 17)
        Me.CBox204.TabIndex = 4
        Me.CBox204.Tag = "204"
        Me.CBox204.Text = "CheckBox68"
        Me.CBox204.UseVisualStyleBackColor = False
        '
        'CBox203
        '
        Me.CBox203.AutoSize = True
        Me.CBox203.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox203.Location = New System.Drawing.Point(12, 93)
        Me.CBox203.Name = "CBox203"
        Me.CBox203.Size = New System.Drawing.Size(87, 17)
        Me.CBox203.TabIndex = 3
        Me.CBox203.Tag = "203"
        Me.CBox203.Text = "CheckBox69"
        Me.CBox203.UseVisualStyleBackColor = False
        '
        'CBox202
        '
        Me.CBox202.AutoSize = True
        Me.CBox202.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox202.Location = New System.Drawing.Point(12, 70)
        Me.CBox202.Name = "CBox202"
        Me.CBox202.Size = New System.Drawing.Size(87, 17)
        Me.CBox202.TabIndex = 2
        Me.CBox202.Tag = "202"
        Me.CBox202.Text = "CheckBox70"
        Me.CBox202.UseVisualStyleBackColor = False
        '
        'CBox201
        '
        Me.CBox201.AutoSize = True
        Me.CBox201.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox201.Location = New System.Drawing.Point(12, 47)
        Me.CBox201.Name = "CBox201"
        Me.CBox201.Size = New System.Drawing.Size(87, 17)
        Me.CBox201.TabIndex = 1
        Me.CBox201.Tag = "201"
        Me.CBox201.Text = "CheckBox71"
        Me.CBox201.UseVisualStyleBackColor = False
        '
        'CBox200
        '
        Me.CBox200.AutoSize = True
        Me.CBox200.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.CBox200.Location = New System.Drawing.Point(12, 24)
        Me.CBox200.Name = "CBox200"
        Me.CBox200.Size = New System.Drawing.Size(87, 17)
        Me.CBox200.TabIndex = 0
        Me.CBox200.Tag = "200"
        Me.CBox200.Text = "CheckBox72"
        Me.CBox200.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Button1.Location = New System.Drawing.Point(311, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(113, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Export Now"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'SaveFileDialog1
        '
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"All Data Points", "Every Other Data Point", "Every Third Data Point", "Every Fourth Data Point", "Every Fifth Data Point", "Every Tenth Data Point", "Every Twenty Fifth Data Point", "Every Fiftieth Point", "Every One Hundredth Point", "Every Two Hundredth Point", "Every Three Hundredth Point", "Every Four Hundredth Point", "Every Five Hundredth Point"})
        Me.ComboBox1.Location = New System.Drawing.Point(184, 12)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(113, 21)
        Me.ComboBox1.TabIndex = 7
        '
        'GroupBox4
        '
        Me.GroupBox4.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.GroupBox4.Controls.Add(Me.chkVCTemp)
        Me.GroupBox4.Controls.Add(Me.chkRefImp)
        Me.GroupBox4.Location = New System.Drawing.Point(430, 41)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(152, 571)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Imp/Temp"
        '
        'chkVCTemp
        '
        Me.chkVCTemp.AutoSize = True
        Me.chkVCTemp.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkVCTemp.Location = New System.Drawing.Point(12, 47)
        Me.chkVCTemp.Name = "chkVCTemp"
        Me.chkVCTemp.Size = New System.Drawing.Size(86, 17)
        Me.chkVCTemp.TabIndex = 1
        Me.chkVCTemp.Tag = "201"
        Me.chkVCTemp.Text = "VC Temp (C)"
        Me.chkVCTemp.UseVisualStyleBackColor = False
        '
        'chkRefImp
        '
        Me.chkRefImp.AutoSize = True
        Me.chkRefImp.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.chkRefImp.Location = New System.Drawing.Point(12, 24)
        Me.chkRefImp.Name = "chkRefImp"
        Me.chkRefImp.Size = New System.Drawing.Size(135, 17)
        Me.chkRefImp.TabIndex = 0
        Me.chkRefImp.Tag = "200"
        Me.chkRefImp.Text = "Reference Imp. (Ohms)"
        Me.chkRefImp.UseVisualStyleBackColor = False
        '
        'ExportData
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(594, 624)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "ExportData"
        Me.Text = "Export Block Data"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CBox23 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox22 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox21 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox20 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox19 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox18 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox14 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox13 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox12 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox11 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox0 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CBox123 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox122 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox121 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox120 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox119 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox118 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox117 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox116 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox115 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox114 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox113 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox112 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox111 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox110 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox109 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox108 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox107 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox106 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox105 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox104 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox103 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox102 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox101 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox100 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CBox223 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox222 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox221 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox220 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox219 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox218 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox217 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox216 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox215 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox214 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox213 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox212 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox211 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox210 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox209 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox208 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox207 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox206 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox205 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox204 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox203 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox202 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox201 As System.Windows.Forms.CheckBox
    Friend WithEvents CBox200 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkVCTemp As System.Windows.Forms.CheckBox
    Friend WithEvents chkRefImp As System.Windows.Forms.CheckBox
End Class
