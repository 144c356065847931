<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSSPGraph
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSSPGraph))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.X0 = New System.Windows.Forms.PictureBox()
        Me.lblAxisY0 = New System.Windows.Forms.Label()
        Me.Y0 = New System.Windows.Forms.PictureBox()
        Me.graph = New System.Windows.Forms.PictureBox()
        Me.lblAxisX0 = New System.Windows.Forms.Label()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExitToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(776, 24)
        Me.MenuStrip1.TabIndex = 59
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(90, 45)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(45, 13)
        Me.Label22.TabIndex = 24
        Me.Label22.Text = "Label21"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(20, 45)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(45, 13)
        Me.Label23.TabIndex = 23
        Me.Label23.Text = "Label19"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(10, 10)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(76, 18)
        Me.Button1.TabIndex = 22
        Me.Button1.Text = "Add Range"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(14, 15)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(144, 21)
        Me.ComboBox1.TabIndex = 21
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.ColumnHeader
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn2, Me.DataGridViewTextBoxColumn3})
        Me.DataGridView1.Enabled = False
        Me.DataGridView1.Location = New System.Drawing.Point(8, 120)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersWidth = 20
        Me.DataGridView1.RowTemplate.Height = 24
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.DataGridView1.Size = New System.Drawing.Size(242, 155)
        Me.DataGridView1.TabIndex = 20
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "Freq [Hz]"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 75
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.HeaderText = "Level [dB]"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 80
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.HeaderText = "Phase [rad]"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 86
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(336, 499)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(59, 21)
        Me.ComboBox2.TabIndex = 69
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Label1.Location = New System.Drawing.Point(212, 502)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(118, 13)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "View/Measure Channel"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(431, 499)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(69, 19)
        Me.Button2.TabIndex = 71
        Me.Button2.Text = "Measure"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'X0
        '
        Me.X0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.X0.Location = New System.Drawing.Point(78, 444)
        Me.X0.Name = "X0"
        Me.X0.Size = New System.Drawing.Size(621, 24)
        Me.X0.TabIndex = 61
        Me.X0.TabStop = False
        '
        'lblAxisY0
        '
        Me.lblAxisY0.AutoSize = True
        Me.lblAxisY0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisY0.Location = New System.Drawing.Point(35, 33)
        Me.lblAxisY0.Name = "lblAxisY0"
        Me.lblAxisY0.Size = New System.Drawing.Size(39, 13)
        Me.lblAxisY0.TabIndex = 74
        Me.lblAxisY0.Text = "Label1"
        Me.lblAxisY0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Y0
        '
        Me.Y0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Y0.Location = New System.Drawing.Point(44, 60)
        Me.Y0.Name = "Y0"
        Me.Y0.Size = New System.Drawing.Size(33, 382)
        Me.Y0.TabIndex = 73
        Me.Y0.TabStop = False
        '
        'graph
        '
        Me.graph.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.graph.Location = New System.Drawing.Point(78, 65)
        Me.graph.Name = "graph"
        Me.graph.Size = New System.Drawing.Size(621, 373)
        Me.graph.TabIndex = 72
        Me.graph.TabStop = False
        '
        'lblAxisX0
        '
        Me.lblAxisX0.AutoSize = True
        Me.lblAxisX0.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.lblAxisX0.Location = New System.Drawing.Point(356, 471)
        Me.lblAxisX0.Name = "lblAxisX0"
        Me.lblAxisX0.Size = New System.Drawing.Size(39, 13)
        Me.lblAxisX0.TabIndex = 75
        Me.lblAxisX0.Text = "Label1"
        '
        'frmSSPGraph
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ClientSize = New System.Drawing.Size(776, 531)
        Me.Controls.Add(Me.lblAxisX0)
        Me.Controls.Add(Me.lblAxisY0)
        Me.Controls.Add(Me.Y0)
        Me.Controls.Add(Me.graph)
        Me.Controls.Add(Me.X0)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ComboBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(10, 10)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmSSPGraph"
        Me.Text = "SSP Monitor"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.X0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Y0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents X0 As System.Windows.Forms.PictureBox
    Friend WithEvents lblAxisY0 As System.Windows.Forms.Label
    Friend WithEvents Y0 As System.Windows.Forms.PictureBox
    Friend WithEvents graph As System.Windows.Forms.PictureBox
    Friend WithEvents lblAxisX0 As System.Windows.Forms.Label
End Class
