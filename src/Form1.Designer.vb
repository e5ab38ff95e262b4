<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.upDwnSlaveAddress = New System.Windows.Forms.NumericUpDown
        Me.btnSetSlaveAddress = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.StatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.upDwnData = New System.Windows.Forms.NumericUpDown
        Me.btnStartI2C = New System.Windows.Forms.Button
        Me.btnSendData = New System.Windows.Forms.Button
        Me.btnStop = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbAtten = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cbFilter = New System.Windows.Forms.ComboBox
        Me.HScrollBar1 = New System.Windows.Forms.HScrollBar
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblLO = New System.Windows.Forms.Label
        Me.lblMixerBias = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.HScrollBar2 = New System.Windows.Forms.HScrollBar
        Me.upDwnBands = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.upDwnFilter = New System.Windows.Forms.NumericUpDown
        Me.Label9 = New System.Windows.Forms.Label
        Me.UpDwnLO = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.UpDwnMixerBias = New System.Windows.Forms.NumericUpDown
        CType(Me.upDwnSlaveAddress, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.upDwnData, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.upDwnBands, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.upDwnFilter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnLO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.UpDwnMixerBias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Slave"
        '
        'upDwnSlaveAddress
        '
        Me.upDwnSlaveAddress.Location = New System.Drawing.Point(62, 16)
        Me.upDwnSlaveAddress.Name = "upDwnSlaveAddress"
        Me.upDwnSlaveAddress.Size = New System.Drawing.Size(62, 20)
        Me.upDwnSlaveAddress.TabIndex = 1
        Me.upDwnSlaveAddress.Value = New Decimal(New Integer() {66, 0, 0, 0})
        '
        'btnSetSlaveAddress
        '
        Me.btnSetSlaveAddress.Location = New System.Drawing.Point(140, 13)
        Me.btnSetSlaveAddress.Name = "btnSetSlaveAddress"
        Me.btnSetSlaveAddress.Size = New System.Drawing.Size(128, 23)
        Me.btnSetSlaveAddress.TabIndex = 2
        Me.btnSetSlaveAddress.Text = "Set slave's address"
        Me.btnSetSlaveAddress.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StatusLabel1})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 406)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(458, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'StatusLabel1
        '
        Me.StatusLabel1.Name = "StatusLabel1"
        Me.StatusLabel1.Size = New System.Drawing.Size(0, 17)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Data"
        '
        'upDwnData
        '
        Me.upDwnData.Location = New System.Drawing.Point(62, 45)
        Me.upDwnData.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.upDwnData.Name = "upDwnData"
        Me.upDwnData.Size = New System.Drawing.Size(62, 20)
        Me.upDwnData.TabIndex = 5
        '
        'btnStartI2C
        '
        Me.btnStartI2C.Location = New System.Drawing.Point(140, 40)
        Me.btnStartI2C.Name = "btnStartI2C"
        Me.btnStartI2C.Size = New System.Drawing.Size(128, 23)
        Me.btnStartI2C.TabIndex = 7
        Me.btnStartI2C.Text = "Start I2C"
        Me.btnStartI2C.UseVisualStyleBackColor = True
        '
        'btnSendData
        '
        Me.btnSendData.Location = New System.Drawing.Point(140, 69)
        Me.btnSendData.Name = "btnSendData"
        Me.btnSendData.Size = New System.Drawing.Size(128, 23)
        Me.btnSendData.TabIndex = 8
        Me.btnSendData.Text = "Send data to I2C"
        Me.btnSendData.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(140, 98)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(128, 23)
        Me.btnStop.TabIndex = 9
        Me.btnStop.Text = "Stop I2C"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RadioButton1)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 83)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(121, 281)
        Me.GroupBox1.TabIndex = 10
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Bands"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(15, 19)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        Me.RadioButton1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(172, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Attenuator:"
        '
        'cbAtten
        '
        Me.cbAtten.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbAtten.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbAtten.FormattingEnabled = True
        Me.cbAtten.Location = New System.Drawing.Point(165, 176)
        Me.cbAtten.Name = "cbAtten"
        Me.cbAtten.Size = New System.Drawing.Size(69, 26)
        Me.cbAtten.TabIndex = 12
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(284, 152)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Filters"
        '
        'cbFilter
        '
        Me.cbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFilter.Font = New System.Drawing.Font("Verdana", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFilter.FormattingEnabled = True
        Me.cbFilter.Items.AddRange(New Object() {"SSB", "CW"})
        Me.cbFilter.Location = New System.Drawing.Point(268, 176)
        Me.cbFilter.Name = "cbFilter"
        Me.cbFilter.Size = New System.Drawing.Size(69, 26)
        Me.cbFilter.TabIndex = 14
        '
        'HScrollBar1
        '
        Me.HScrollBar1.Location = New System.Drawing.Point(160, 254)
        Me.HScrollBar1.Maximum = 4095
        Me.HScrollBar1.Name = "HScrollBar1"
        Me.HScrollBar1.Size = New System.Drawing.Size(287, 24)
        Me.HScrollBar1.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(214, 224)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 17)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "LO Square"
        '
        'lblLO
        '
        Me.lblLO.AutoSize = True
        Me.lblLO.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLO.Location = New System.Drawing.Point(299, 224)
        Me.lblLO.Name = "lblLO"
        Me.lblLO.Size = New System.Drawing.Size(28, 17)
        Me.lblLO.TabIndex = 17
        Me.lblLO.Text = "     "
        '
        'lblMixerBias
        '
        Me.lblMixerBias.AutoSize = True
        Me.lblMixerBias.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMixerBias.Location = New System.Drawing.Point(294, 295)
        Me.lblMixerBias.Name = "lblMixerBias"
        Me.lblMixerBias.Size = New System.Drawing.Size(28, 17)
        Me.lblMixerBias.TabIndex = 20
        Me.lblMixerBias.Text = "     "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(209, 295)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(75, 17)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Mixer Bias"
        '
        'HScrollBar2
        '
        Me.HScrollBar2.Location = New System.Drawing.Point(155, 325)
        Me.HScrollBar2.Maximum = 4095
        Me.HScrollBar2.Name = "HScrollBar2"
        Me.HScrollBar2.Size = New System.Drawing.Size(287, 24)
        Me.HScrollBar2.TabIndex = 18
        '
        'upDwnBands
        '
        Me.upDwnBands.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.upDwnBands.Location = New System.Drawing.Point(387, 18)
        Me.upDwnBands.Name = "upDwnBands"
        Me.upDwnBands.Size = New System.Drawing.Size(62, 25)
        Me.upDwnBands.TabIndex = 21
        Me.upDwnBands.Value = New Decimal(New Integer() {66, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(282, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 17)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Bands && attn.:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(338, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(44, 17)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Filter:"
        '
        'upDwnFilter
        '
        Me.upDwnFilter.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.upDwnFilter.Location = New System.Drawing.Point(387, 47)
        Me.upDwnFilter.Name = "upDwnFilter"
        Me.upDwnFilter.Size = New System.Drawing.Size(62, 25)
        Me.upDwnFilter.TabIndex = 23
        Me.upDwnFilter.Value = New Decimal(New Integer() {68, 0, 0, 0})
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(299, 76)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 17)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "LO Square:"
        '
        'UpDwnLO
        '
        Me.UpDwnLO.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDwnLO.Location = New System.Drawing.Point(387, 74)
        Me.UpDwnLO.Name = "UpDwnLO"
        Me.UpDwnLO.Size = New System.Drawing.Size(62, 25)
        Me.UpDwnLO.TabIndex = 25
        Me.UpDwnLO.Value = New Decimal(New Integer() {28, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(305, 105)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(77, 17)
        Me.Label10.TabIndex = 28
        Me.Label10.Text = "Mixer bias:"
        '
        'UpDwnMixerBias
        '
        Me.UpDwnMixerBias.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UpDwnMixerBias.Location = New System.Drawing.Point(387, 103)
        Me.UpDwnMixerBias.Name = "UpDwnMixerBias"
        Me.UpDwnMixerBias.Size = New System.Drawing.Size(62, 25)
        Me.UpDwnMixerBias.TabIndex = 27
        Me.UpDwnMixerBias.Value = New Decimal(New Integer() {26, 0, 0, 0})
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 428)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.UpDwnMixerBias)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.UpDwnLO)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.upDwnFilter)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.upDwnBands)
        Me.Controls.Add(Me.lblMixerBias)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.HScrollBar2)
        Me.Controls.Add(Me.lblLO)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.HScrollBar1)
        Me.Controls.Add(Me.cbFilter)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cbAtten)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnSendData)
        Me.Controls.Add(Me.btnStartI2C)
        Me.Controls.Add(Me.upDwnData)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.btnSetSlaveAddress)
        Me.Controls.Add(Me.upDwnSlaveAddress)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Form1"
        Me.Text = "VELDAVIO Front End I2C control"
        CType(Me.upDwnSlaveAddress, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.upDwnData, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.upDwnBands, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.upDwnFilter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnLO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.UpDwnMixerBias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents upDwnSlaveAddress As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnSetSlaveAddress As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents StatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents upDwnData As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnStartI2C As System.Windows.Forms.Button
    Friend WithEvents btnSendData As System.Windows.Forms.Button
    Friend WithEvents btnStop As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbAtten As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbFilter As System.Windows.Forms.ComboBox
    Friend WithEvents HScrollBar1 As System.Windows.Forms.HScrollBar
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblLO As System.Windows.Forms.Label
    Friend WithEvents lblMixerBias As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents HScrollBar2 As System.Windows.Forms.HScrollBar
    Friend WithEvents upDwnBands As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents upDwnFilter As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents UpDwnLO As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents UpDwnMixerBias As System.Windows.Forms.NumericUpDown

End Class
