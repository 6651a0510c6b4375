<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChanConfig
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChanConfig))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.chkBypassInternalResistor = New System.Windows.Forms.CheckBox()
        Me.lblK2 = New System.Windows.Forms.Label()
        Me.InpRext2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RAD_NOATTENUATION = New System.Windows.Forms.RadioButton()
        Me.RAD_EXTERNAL_1RES = New System.Windows.Forms.RadioButton()
        Me.RAD_EXTERNAL_2RESISTORS = New System.Windows.Forms.RadioButton()
        Me.lblK1 = New System.Windows.Forms.Label()
        Me.inpRext1 = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblAttenuation = New System.Windows.Forms.Label()
        Me.lblResolution = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.EP = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMaxVoltage = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.imgRext2 = New System.Windows.Forms.Label()
        Me.imgRext1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtDescription)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chkEnable)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 89)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Basic Setup"
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(79, 51)
        Me.txtDescription.MaxLength = 255
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(204, 20)
        Me.txtDescription.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Description:"
        '
        'chkEnable
        '
        Me.chkEnable.AutoSize = True
        Me.chkEnable.Location = New System.Drawing.Point(13, 28)
        Me.chkEnable.Name = "chkEnable"
        Me.chkEnable.Size = New System.Drawing.Size(100, 17)
        Me.chkEnable.TabIndex = 0
        Me.chkEnable.Text = "Enable channel"
        Me.chkEnable.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkBypassInternalResistor)
        Me.GroupBox2.Controls.Add(Me.lblK2)
        Me.GroupBox2.Controls.Add(Me.InpRext2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.RAD_NOATTENUATION)
        Me.GroupBox2.Controls.Add(Me.RAD_EXTERNAL_1RES)
        Me.GroupBox2.Controls.Add(Me.RAD_EXTERNAL_2RESISTORS)
        Me.GroupBox2.Controls.Add(Me.lblK1)
        Me.GroupBox2.Controls.Add(Me.inpRext1)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 111)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(307, 253)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Attenuation"
        '
        'chkBypassInternalResistor
        '
        Me.chkBypassInternalResistor.AutoSize = True
        Me.chkBypassInternalResistor.Location = New System.Drawing.Point(20, 221)
        Me.chkBypassInternalResistor.Name = "chkBypassInternalResistor"
        Me.chkBypassInternalResistor.Size = New System.Drawing.Size(113, 17)
        Me.chkBypassInternalResistor.TabIndex = 7
        Me.chkBypassInternalResistor.Text = "I bypassed R3/R4"
        Me.chkBypassInternalResistor.UseVisualStyleBackColor = True
        '
        'lblK2
        '
        Me.lblK2.AutoSize = True
        Me.lblK2.Location = New System.Drawing.Point(157, 188)
        Me.lblK2.Name = "lblK2"
        Me.lblK2.Size = New System.Drawing.Size(35, 13)
        Me.lblK2.TabIndex = 23
        Me.lblK2.Text = "kOhm"
        '
        'InpRext2
        '
        Me.InpRext2.Enabled = False
        Me.InpRext2.Location = New System.Drawing.Point(79, 185)
        Me.InpRext2.MaxLength = 6
        Me.InpRext2.Name = "InpRext2"
        Me.InpRext2.Size = New System.Drawing.Size(72, 20)
        Me.InpRext2.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(32, 188)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "Rext2="
        '
        'RAD_NOATTENUATION
        '
        Me.RAD_NOATTENUATION.AutoSize = True
        Me.RAD_NOATTENUATION.Location = New System.Drawing.Point(23, 77)
        Me.RAD_NOATTENUATION.Name = "RAD_NOATTENUATION"
        Me.RAD_NOATTENUATION.Size = New System.Drawing.Size(137, 17)
        Me.RAD_NOATTENUATION.TabIndex = 2
        Me.RAD_NOATTENUATION.TabStop = True
        Me.RAD_NOATTENUATION.Text = "I don't need attenuation"
        Me.RAD_NOATTENUATION.UseVisualStyleBackColor = True
        '
        'RAD_EXTERNAL_1RES
        '
        Me.RAD_EXTERNAL_1RES.AutoSize = True
        Me.RAD_EXTERNAL_1RES.Location = New System.Drawing.Point(23, 123)
        Me.RAD_EXTERNAL_1RES.Name = "RAD_EXTERNAL_1RES"
        Me.RAD_EXTERNAL_1RES.Size = New System.Drawing.Size(145, 17)
        Me.RAD_EXTERNAL_1RES.TabIndex = 4
        Me.RAD_EXTERNAL_1RES.TabStop = True
        Me.RAD_EXTERNAL_1RES.Text = "I use one external resistor"
        Me.RAD_EXTERNAL_1RES.UseVisualStyleBackColor = True
        '
        'RAD_EXTERNAL_2RESISTORS
        '
        Me.RAD_EXTERNAL_2RESISTORS.AutoSize = True
        Me.RAD_EXTERNAL_2RESISTORS.Location = New System.Drawing.Point(23, 100)
        Me.RAD_EXTERNAL_2RESISTORS.Name = "RAD_EXTERNAL_2RESISTORS"
        Me.RAD_EXTERNAL_2RESISTORS.Size = New System.Drawing.Size(216, 17)
        Me.RAD_EXTERNAL_2RESISTORS.TabIndex = 3
        Me.RAD_EXTERNAL_2RESISTORS.TabStop = True
        Me.RAD_EXTERNAL_2RESISTORS.Text = "I use an external network with 2 resistors"
        Me.RAD_EXTERNAL_2RESISTORS.UseVisualStyleBackColor = True
        '
        'lblK1
        '
        Me.lblK1.AutoSize = True
        Me.lblK1.Location = New System.Drawing.Point(157, 163)
        Me.lblK1.Name = "lblK1"
        Me.lblK1.Size = New System.Drawing.Size(35, 13)
        Me.lblK1.TabIndex = 8
        Me.lblK1.Text = "kOhm"
        '
        'inpRext1
        '
        Me.inpRext1.Enabled = False
        Me.inpRext1.Location = New System.Drawing.Point(79, 156)
        Me.inpRext1.MaxLength = 6
        Me.inpRext1.Name = "inpRext1"
        Me.inpRext1.Size = New System.Drawing.Size(72, 20)
        Me.inpRext1.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 163)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(41, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Rext1="
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 23)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(283, 39)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "K8055 allows input voltages up to 5 VDC. Higher voltages " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "need to be attenuated," & "   with the use of 1 or 2 external " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "resisto" & _
            "rs. Please specify your preferred method:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblAttenuation
        '
        Me.lblAttenuation.AutoSize = True
        Me.lblAttenuation.ForeColor = System.Drawing.Color.Blue
        Me.lblAttenuation.Location = New System.Drawing.Point(121, 282)
        Me.lblAttenuation.Name = "lblAttenuation"
        Me.lblAttenuation.Size = New System.Drawing.Size(31, 13)
        Me.lblAttenuation.TabIndex = 17
        Me.lblAttenuation.Text = "###"
        '
        'lblResolution
        '
        Me.lblResolution.AutoSize = True
        Me.lblResolution.ForeColor = System.Drawing.Color.Blue
        Me.lblResolution.Location = New System.Drawing.Point(121, 216)
        Me.lblResolution.Name = "lblResolution"
        Me.lblResolution.Size = New System.Drawing.Size(31, 13)
        Me.lblResolution.TabIndex = 16
        Me.lblResolution.Text = "###"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(23, 281)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(73, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Attenuation = "
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(23, 216)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(92, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "A/D Resolution = "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 193)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(225, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Specifications for the A/D conversion:"
        '
        'cmdOk
        '
        Me.cmdOk.Location = New System.Drawing.Point(548, 370)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(87, 32)
        Me.cmdOk.TabIndex = 8
        Me.cmdOk.Text = "&Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(455, 370)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(87, 32)
        Me.cmdCancel.TabIndex = 9
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'EP
        '
        Me.EP.ContainerControl = Me
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.White
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.lblMaxVoltage)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.imgRext2)
        Me.GroupBox3.Controls.Add(Me.imgRext1)
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.lblAttenuation)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.lblResolution)
        Me.GroupBox3.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(325, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(310, 356)
        Me.GroupBox3.TabIndex = 18
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Summary"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(23, 328)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(0, 13)
        Me.Label8.TabIndex = 24
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 259)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 13)
        Me.Label6.TabIndex = 22
        Me.Label6.Text = "Specifications for the resistor network:"
        '
        'lblMaxVoltage
        '
        Me.lblMaxVoltage.AutoSize = True
        Me.lblMaxVoltage.ForeColor = System.Drawing.Color.Blue
        Me.lblMaxVoltage.Location = New System.Drawing.Point(47, 76)
        Me.lblMaxVoltage.Name = "lblMaxVoltage"
        Me.lblMaxVoltage.Size = New System.Drawing.Size(31, 13)
        Me.lblMaxVoltage.TabIndex = 21
        Me.lblMaxVoltage.Text = "###"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(45, 13)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Umax="
        '
        'imgRext2
        '
        Me.imgRext2.AutoSize = True
        Me.imgRext2.BackColor = System.Drawing.Color.White
        Me.imgRext2.ForeColor = System.Drawing.Color.Blue
        Me.imgRext2.Location = New System.Drawing.Point(149, 132)
        Me.imgRext2.Name = "imgRext2"
        Me.imgRext2.Size = New System.Drawing.Size(39, 13)
        Me.imgRext2.TabIndex = 19
        Me.imgRext2.Text = "100 k"
        '
        'imgRext1
        '
        Me.imgRext1.AutoSize = True
        Me.imgRext1.BackColor = System.Drawing.Color.White
        Me.imgRext1.ForeColor = System.Drawing.Color.Blue
        Me.imgRext1.Location = New System.Drawing.Point(149, 76)
        Me.imgRext1.Name = "imgRext1"
        Me.imgRext1.Size = New System.Drawing.Size(39, 13)
        Me.imgRext1.TabIndex = 18
        Me.imgRext1.Text = "100 k"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.schema11
        Me.PictureBox1.InitialImage = CType(resources.GetObject("PictureBox1.InitialImage"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(19, 28)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(285, 141)
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(304, 337)
        Me.ShapeContainer1.TabIndex = 23
        Me.ShapeContainer1.TabStop = False
        '
        'LineShape1
        '
        Me.LineShape1.BorderWidth = 20
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.Visible = False
        Me.LineShape1.X1 = 125
        Me.LineShape1.X2 = 160
        Me.LineShape1.Y1 = 46
        Me.LineShape1.Y2 = 72
        '
        'frmChanConfig
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(643, 409)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChanConfig"
        Me.Text = "Channel Configuration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.EP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkEnable As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblK1 As System.Windows.Forms.Label
    Friend WithEvents inpRext1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lblAttenuation As System.Windows.Forms.Label
    Friend WithEvents lblResolution As System.Windows.Forms.Label
    Friend WithEvents RAD_NOATTENUATION As System.Windows.Forms.RadioButton
    Friend WithEvents RAD_EXTERNAL_1RES As System.Windows.Forms.RadioButton
    Friend WithEvents RAD_EXTERNAL_2RESISTORS As System.Windows.Forms.RadioButton
    Friend WithEvents lblK2 As System.Windows.Forms.Label
    Friend WithEvents InpRext2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkBypassInternalResistor As System.Windows.Forms.CheckBox
    Friend WithEvents EP As System.Windows.Forms.ErrorProvider
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents imgRext2 As System.Windows.Forms.Label
    Friend WithEvents imgRext1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblMaxVoltage As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
