<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZMinSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmZMinSetup))
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbAvailableChannels = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtMaxFreq = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMinFreq = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblZMinFreq = New System.Windows.Forms.Label
        Me.lblZMin = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtZMinTestVoltage = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(141, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Channel To Grab ZMin From"
        '
        'cmbAvailableChannels
        '
        Me.cmbAvailableChannels.FormattingEnabled = True
        Me.cmbAvailableChannels.Location = New System.Drawing.Point(164, 20)
        Me.cmbAvailableChannels.Name = "cmbAvailableChannels"
        Me.cmbAvailableChannels.Size = New System.Drawing.Size(55, 21)
        Me.cmbAvailableChannels.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtMaxFreq)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtMinFreq)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 53)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(222, 64)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search Range"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(112, 31)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(27, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Max"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(181, 31)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Hz"
        '
        'txtMaxFreq
        '
        Me.txtMaxFreq.Location = New System.Drawing.Point(143, 28)
        Me.txtMaxFreq.Name = "txtMaxFreq"
        Me.txtMaxFreq.Size = New System.Drawing.Size(37, 20)
        Me.txtMaxFreq.TabIndex = 11
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(24, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Min"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(79, 31)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Hz"
        '
        'txtMinFreq
        '
        Me.txtMinFreq.Location = New System.Drawing.Point(36, 28)
        Me.txtMinFreq.Name = "txtMinFreq"
        Me.txtMinFreq.Size = New System.Drawing.Size(37, 20)
        Me.txtMinFreq.TabIndex = 8
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(30, 191)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(56, 20)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "Get"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(125, 179)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Zmin"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(184, 179)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "@ Hz"
        '
        'lblZMinFreq
        '
        Me.lblZMinFreq.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZMinFreq.Location = New System.Drawing.Point(179, 194)
        Me.lblZMinFreq.Name = "lblZMinFreq"
        Me.lblZMinFreq.Size = New System.Drawing.Size(45, 18)
        Me.lblZMinFreq.TabIndex = 13
        Me.lblZMinFreq.Text = " "
        '
        'lblZMin
        '
        Me.lblZMin.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblZMin.Location = New System.Drawing.Point(118, 194)
        Me.lblZMin.Name = "lblZMin"
        Me.lblZMin.Size = New System.Drawing.Size(45, 18)
        Me.lblZMin.TabIndex = 12
        Me.lblZMin.Text = " "
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(118, 217)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(106, 20)
        Me.Button2.TabIndex = 14
        Me.Button2.Text = "Transfer Values"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(30, 217)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 20)
        Me.Button3.TabIndex = 15
        Me.Button3.Text = "Abort"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(46, 137)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(67, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Test Voltage"
        '
        'txtZMinTestVoltage
        '
        Me.txtZMinTestVoltage.Location = New System.Drawing.Point(117, 134)
        Me.txtZMinTestVoltage.Name = "txtZMinTestVoltage"
        Me.txtZMinTestVoltage.Size = New System.Drawing.Size(37, 20)
        Me.txtZMinTestVoltage.TabIndex = 16
        '
        'frmZMinSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(249, 263)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtZMinTestVoltage)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.lblZMinFreq)
        Me.Controls.Add(Me.lblZMin)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmbAvailableChannels)
        Me.Controls.Add(Me.Label1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmZMinSetup"
        Me.Text = "ZMinSetup"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmbAvailableChannels As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtMaxFreq As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtMinFreq As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblZMinFreq As System.Windows.Forms.Label
    Friend WithEvents lblZMin As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtZMinTestVoltage As System.Windows.Forms.TextBox
End Class
