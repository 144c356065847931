<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SSPs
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SSPs))
        Me.Frame1 = New System.Windows.Forms.Panel
        Me.btnAcceptParams = New System.Windows.Forms.Button
        Me.btnMeas = New System.Windows.Forms.Button
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.DUTNum = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Zmin = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Fs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Qts = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Qms = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Qes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Re = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Leb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Le = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Ke = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rcu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Res = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LCes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CMes = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Rs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblAxisX0 = New System.Windows.Forms.Label
        Me.lblAxisY2 = New System.Windows.Forms.Label
        Me.txtGraphLabel = New System.Windows.Forms.TextBox
        Me.X0 = New System.Windows.Forms.PictureBox
        Me.Y0 = New System.Windows.Forms.PictureBox
        Me.graph = New System.Windows.Forms.PictureBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label18 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.cmbFFTOrder = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Frame1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Frame1.Controls.Add(Me.btnAcceptParams)
        Me.Frame1.Controls.Add(Me.btnMeas)
        Me.Frame1.Controls.Add(Me.DataGridView1)
        Me.Frame1.Controls.Add(Me.lblAxisX0)
        Me.Frame1.Controls.Add(Me.lblAxisY2)
        Me.Frame1.Controls.Add(Me.txtGraphLabel)
        Me.Frame1.Controls.Add(Me.X0)
        Me.Frame1.Controls.Add(Me.Y0)
        Me.Frame1.Controls.Add(Me.graph)
        Me.Frame1.Controls.Add(Me.Panel1)
        Me.Frame1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.Color.Black
        Me.Frame1.Location = New System.Drawing.Point(2, 3)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(862, 684)
        Me.Frame1.TabIndex = 5
        '
        'btnAcceptParams
        '
        Me.btnAcceptParams.Location = New System.Drawing.Point(706, 423)
        Me.btnAcceptParams.Name = "btnAcceptParams"
        Me.btnAcceptParams.Size = New System.Drawing.Size(81, 21)
        Me.btnAcceptParams.TabIndex = 58
        Me.btnAcceptParams.Text = "Accept Baseline SSPs"
        Me.btnAcceptParams.UseVisualStyleBackColor = True
        '
        'btnMeas
        '
        Me.btnMeas.Location = New System.Drawing.Point(599, 423)
        Me.btnMeas.Name = "btnMeas"
        Me.btnMeas.Size = New System.Drawing.Size(81, 21)
        Me.btnMeas.TabIndex = 57
        Me.btnMeas.Text = "Measure"
        Me.btnMeas.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToOrderColumns = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.AllHeaders
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DUTNum, Me.Zmin, Me.Fs, Me.Qts, Me.Qms, Me.Qes, Me.Re, Me.Leb, Me.Le, Me.Ke, Me.Rcu, Me.Res, Me.LCes, Me.CMes, Me.Rs})
        Me.DataGridView1.Location = New System.Drawing.Point(10, 458)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(837, 211)
        Me.DataGridView1.TabIndex = 56
        '
        'DUTNum
        '
        Me.DUTNum.HeaderText = "DUT #"
        Me.DUTNum.Name = "DUTNum"
        Me.DUTNum.ReadOnly = True
        Me.DUTNum.Width = 61
        '
        'Zmin
        '
        Me.Zmin.HeaderText = "Zmin [Ohms]"
        Me.Zmin.Name = "Zmin"
        Me.Zmin.ReadOnly = True
        Me.Zmin.Width = 92
        '
        'Fs
        '
        Me.Fs.HeaderText = "Fs[Hz]"
        Me.Fs.Name = "Fs"
        Me.Fs.ReadOnly = True
        Me.Fs.Width = 63
        '
        'Qts
        '
        Me.Qts.HeaderText = "Qts"
        Me.Qts.Name = "Qts"
        Me.Qts.ReadOnly = True
        Me.Qts.Width = 49
        '
        'Qms
        '
        Me.Qms.HeaderText = "Qms"
        Me.Qms.Name = "Qms"
        Me.Qms.ReadOnly = True
        Me.Qms.Width = 54
        '
        'Qes
        '
        Me.Qes.HeaderText = "Qes"
        Me.Qes.Name = "Qes"
        Me.Qes.ReadOnly = True
        Me.Qes.Width = 52
        '
        'Re
        '
        Me.Re.HeaderText = "Re [Ohms]"
        Me.Re.Name = "Re"
        Me.Re.ReadOnly = True
        Me.Re.Width = 82
        '
        'Leb
        '
        Me.Leb.HeaderText = "Leb [H]"
        Me.Leb.Name = "Leb"
        Me.Leb.ReadOnly = True
        Me.Leb.Width = 66
        '
        'Le
        '
        Me.Le.HeaderText = "Le [H]"
        Me.Le.Name = "Le"
        Me.Le.ReadOnly = True
        Me.Le.Width = 60
        '
        'Ke
        '
        Me.Ke.HeaderText = "Ke [sH]"
        Me.Ke.Name = "Ke"
        Me.Ke.ReadOnly = True
        Me.Ke.Width = 67
        '
        'Rcu
        '
        Me.Rcu.HeaderText = "Rcu [Ohms]"
        Me.Rcu.Name = "Rcu"
        Me.Rcu.ReadOnly = True
        Me.Rcu.Width = 88
        '
        'Res
        '
        Me.Res.HeaderText = "Res [Ohms]"
        Me.Res.Name = "Res"
        Me.Res.ReadOnly = True
        Me.Res.Width = 88
        '
        'LCes
        '
        Me.LCes.HeaderText = "Lces [Ohms]"
        Me.LCes.Name = "LCes"
        Me.LCes.ReadOnly = True
        Me.LCes.Width = 93
        '
        'CMes
        '
        Me.CMes.HeaderText = "Cmes [Ohms]"
        Me.CMes.Name = "CMes"
        Me.CMes.ReadOnly = True
        Me.CMes.Width = 96
        '
        'Rs
        '
        Me.Rs.HeaderText = "Rs [Ohms]"
        Me.Rs.Name = "Rs"
        Me.Rs.ReadOnly = True
        Me.Rs.Width = 82
        '
        'lblAxisX0
        '
        Me.lblAxisX0.AutoSize = True
        Me.lblAxisX0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblAxisX0.Location = New System.Drawing.Point(266, 441)
        Me.lblAxisX0.Name = "lblAxisX0"
        Me.lblAxisX0.Size = New System.Drawing.Size(81, 14)
        Me.lblAxisX0.TabIndex = 53
        Me.lblAxisX0.Text = "Frequency [Hz]"
        '
        'lblAxisY2
        '
        Me.lblAxisY2.AutoSize = True
        Me.lblAxisY2.BackColor = System.Drawing.SystemColors.ControlLight
        Me.lblAxisY2.Location = New System.Drawing.Point(7, 12)
        Me.lblAxisY2.Name = "lblAxisY2"
        Me.lblAxisY2.Size = New System.Drawing.Size(51, 14)
        Me.lblAxisY2.TabIndex = 49
        Me.lblAxisY2.Text = "Z [Ohms]"
        Me.lblAxisY2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtGraphLabel
        '
        Me.txtGraphLabel.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.txtGraphLabel.BackColor = System.Drawing.SystemColors.ControlLight
        Me.txtGraphLabel.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtGraphLabel.ForeColor = System.Drawing.Color.Black
        Me.txtGraphLabel.Location = New System.Drawing.Point(131, 23)
        Me.txtGraphLabel.Name = "txtGraphLabel"
        Me.txtGraphLabel.Size = New System.Drawing.Size(402, 13)
        Me.txtGraphLabel.TabIndex = 48
        '
        'X0
        '
        Me.X0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.X0.Location = New System.Drawing.Point(39, 414)
        Me.X0.Name = "X0"
        Me.X0.Size = New System.Drawing.Size(506, 24)
        Me.X0.TabIndex = 46
        Me.X0.TabStop = False
        '
        'Y0
        '
        Me.Y0.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Y0.Location = New System.Drawing.Point(10, 30)
        Me.Y0.Name = "Y0"
        Me.Y0.Size = New System.Drawing.Size(33, 382)
        Me.Y0.TabIndex = 42
        Me.Y0.TabStop = False
        '
        'graph
        '
        Me.graph.BackColor = System.Drawing.Color.White
        Me.graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.graph.Location = New System.Drawing.Point(44, 35)
        Me.graph.Name = "graph"
        Me.graph.Size = New System.Drawing.Size(493, 373)
        Me.graph.TabIndex = 41
        Me.graph.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Location = New System.Drawing.Point(545, 34)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(304, 378)
        Me.Panel1.TabIndex = 55
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(-843, -159)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(84, 14)
        Me.Label18.TabIndex = 32
        Me.Label18.Text = "Mult-Tone Editor"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.TextBox2)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.ComboBox1)
        Me.GroupBox1.Controls.Add(Me.cmbFFTOrder)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Location = New System.Drawing.Point(28, 13)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(241, 347)
        Me.GroupBox1.TabIndex = 36
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Measurement Setup"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label11)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.TextBox5)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.TextBox4)
        Me.GroupBox2.Location = New System.Drawing.Point(20, 109)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(177, 84)
        Me.GroupBox2.TabIndex = 41
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Signal Range"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(25, 55)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(37, 14)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "F High"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(25, 29)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(38, 14)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "F Low"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(127, 55)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(28, 14)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "(Hz)"
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(72, 52)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(49, 20)
        Me.TextBox5.TabIndex = 43
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(127, 29)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 14)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "(Hz)"
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(72, 26)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(49, 20)
        Me.TextBox4.TabIndex = 41
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(186, 315)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 14)
        Me.Label5.TabIndex = 37
        Me.Label5.Text = "(grams)"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(186, 83)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 14)
        Me.Label4.TabIndex = 36
        Me.Label4.Text = "(Vrms)"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(131, 312)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(49, 20)
        Me.TextBox2.TabIndex = 34
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(23, 312)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(108, 18)
        Me.CheckBox1.TabIndex = 33
        Me.CheckBox1.Text = "Use Known Mms"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.ComboBox1.Location = New System.Drawing.Point(167, 41)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(49, 22)
        Me.ComboBox1.TabIndex = 32
        '
        'cmbFFTOrder
        '
        Me.cmbFFTOrder.FormattingEnabled = True
        Me.cmbFFTOrder.Items.AddRange(New Object() {"12", "13", "14", "15", "16", "17", "18", "19", "20"})
        Me.cmbFFTOrder.Location = New System.Drawing.Point(16, 41)
        Me.cmbFFTOrder.Name = "cmbFFTOrder"
        Me.cmbFFTOrder.Size = New System.Drawing.Size(145, 22)
        Me.cmbFFTOrder.TabIndex = 31
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(66, 14)
        Me.Label8.TabIndex = 30
        Me.Label8.Text = "Select Block"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(131, 77)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(49, 20)
        Me.TextBox1.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(169, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(35, 14)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Chn #"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(112, 14)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Measurement Voltage"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Location = New System.Drawing.Point(24, 199)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(177, 107)
        Me.GroupBox3.TabIndex = 42
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "MT Signal Character"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(21, 52)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(44, 18)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Pink"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(21, 28)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(42, 18)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Flat"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'SSPs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(859, 684)
        Me.Controls.Add(Me.Frame1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "SSPs"
        Me.Text = "Form1"
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents Frame1 As System.Windows.Forms.Panel
    Friend WithEvents lblAxisX0 As System.Windows.Forms.Label
    Friend WithEvents lblAxisY2 As System.Windows.Forms.Label
    Friend WithEvents txtGraphLabel As System.Windows.Forms.TextBox
    Friend WithEvents X0 As System.Windows.Forms.PictureBox
    Friend WithEvents Y0 As System.Windows.Forms.PictureBox
    Friend WithEvents graph As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents cmbFFTOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents DUTNum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Zmin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Fs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qts As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qms As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Qes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Re As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Leb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Le As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Ke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rcu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Res As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LCes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CMes As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Rs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnAcceptParams As System.Windows.Forms.Button
    Friend WithEvents btnMeas As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton

End Class
