<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tmrBgReader = New System.Windows.Forms.Timer(Me.components)
        Me.groupCH1 = New System.Windows.Forms.GroupBox()
        Me.resetMin1 = New System.Windows.Forms.LinkLabel()
        Me.lblMax1 = New System.Windows.Forms.Label()
        Me.lblMin1 = New System.Windows.Forms.Label()
        Me.cmdSetCh1 = New System.Windows.Forms.LinkLabel()
        Me.lblADC1 = New System.Windows.Forms.Label()
        Me.vm1 = New System.Windows.Forms.TextBox()
        Me.groupCH2 = New System.Windows.Forms.GroupBox()
        Me.resetMin2 = New System.Windows.Forms.LinkLabel()
        Me.lblMax2 = New System.Windows.Forms.Label()
        Me.lblMin2 = New System.Windows.Forms.Label()
        Me.cmdSetCh2 = New System.Windows.Forms.LinkLabel()
        Me.lblADC2 = New System.Windows.Forms.Label()
        Me.vm2 = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkSK6 = New System.Windows.Forms.CheckBox()
        Me.chkSK5 = New System.Windows.Forms.CheckBox()
        Me.lblInterval = New System.Windows.Forms.Label()
        Me.cmbOptions = New System.Windows.Forms.ComboBox()
        Me.cmdConnect = New System.Windows.Forms.Button()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.shape = New Microsoft.VisualBasic.PowerPacks.OvalShape()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblDuration = New System.Windows.Forms.Label()
        Me.lblLineCount = New System.Windows.Forms.Label()
        Me.cmdStop = New System.Windows.Forms.Button()
        Me.cmdRecord = New System.Windows.Forms.Button()
        Me.DlgSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.inpMarker = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdInsert = New System.Windows.Forms.Button()
        Me.groupCH1.SuspendLayout()
        Me.groupCH2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrBgReader
        '
        '
        'groupCH1
        '
        Me.groupCH1.Controls.Add(Me.resetMin1)
        Me.groupCH1.Controls.Add(Me.lblMax1)
        Me.groupCH1.Controls.Add(Me.lblMin1)
        Me.groupCH1.Controls.Add(Me.cmdSetCh1)
        Me.groupCH1.Controls.Add(Me.lblADC1)
        Me.groupCH1.Controls.Add(Me.vm1)
        Me.groupCH1.Location = New System.Drawing.Point(12, 12)
        Me.groupCH1.Name = "groupCH1"
        Me.groupCH1.Size = New System.Drawing.Size(210, 164)
        Me.groupCH1.TabIndex = 2
        Me.groupCH1.TabStop = False
        Me.groupCH1.Text = "CH1"
        '
        'resetMin1
        '
        Me.resetMin1.AutoSize = True
        Me.resetMin1.Location = New System.Drawing.Point(26, 124)
        Me.resetMin1.Name = "resetMin1"
        Me.resetMin1.Size = New System.Drawing.Size(35, 13)
        Me.resetMin1.TabIndex = 7
        Me.resetMin1.TabStop = True
        Me.resetMin1.Text = "Reset"
        '
        'lblMax1
        '
        Me.lblMax1.AutoSize = True
        Me.lblMax1.Location = New System.Drawing.Point(5, 96)
        Me.lblMax1.Name = "lblMax1"
        Me.lblMax1.Size = New System.Drawing.Size(30, 13)
        Me.lblMax1.TabIndex = 5
        Me.lblMax1.Text = "Max:"
        '
        'lblMin1
        '
        Me.lblMin1.AutoSize = True
        Me.lblMin1.Location = New System.Drawing.Point(5, 83)
        Me.lblMin1.Name = "lblMin1"
        Me.lblMin1.Size = New System.Drawing.Size(27, 13)
        Me.lblMin1.TabIndex = 4
        Me.lblMin1.Text = "Min:"
        '
        'cmdSetCh1
        '
        Me.cmdSetCh1.AutoSize = True
        Me.cmdSetCh1.Location = New System.Drawing.Point(120, 124)
        Me.cmdSetCh1.Name = "cmdSetCh1"
        Me.cmdSetCh1.Size = New System.Drawing.Size(37, 13)
        Me.cmdSetCh1.TabIndex = 3
        Me.cmdSetCh1.TabStop = True
        Me.cmdSetCh1.Text = "Config"
        '
        'lblADC1
        '
        Me.lblADC1.AutoSize = True
        Me.lblADC1.Location = New System.Drawing.Point(5, 64)
        Me.lblADC1.Name = "lblADC1"
        Me.lblADC1.Size = New System.Drawing.Size(28, 13)
        Me.lblADC1.TabIndex = 2
        Me.lblADC1.Text = "AD1"
        '
        'vm1
        '
        Me.vm1.BackColor = System.Drawing.Color.Black
        Me.vm1.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vm1.ForeColor = System.Drawing.Color.Yellow
        Me.vm1.Location = New System.Drawing.Point(6, 19)
        Me.vm1.Name = "vm1"
        Me.vm1.ReadOnly = True
        Me.vm1.Size = New System.Drawing.Size(190, 38)
        Me.vm1.TabIndex = 1
        Me.vm1.Text = "OFF"
        '
        'groupCH2
        '
        Me.groupCH2.Controls.Add(Me.resetMin2)
        Me.groupCH2.Controls.Add(Me.lblMax2)
        Me.groupCH2.Controls.Add(Me.lblMin2)
        Me.groupCH2.Controls.Add(Me.cmdSetCh2)
        Me.groupCH2.Controls.Add(Me.lblADC2)
        Me.groupCH2.Controls.Add(Me.vm2)
        Me.groupCH2.Location = New System.Drawing.Point(228, 12)
        Me.groupCH2.Name = "groupCH2"
        Me.groupCH2.Size = New System.Drawing.Size(210, 164)
        Me.groupCH2.TabIndex = 3
        Me.groupCH2.TabStop = False
        Me.groupCH2.Text = "CH2"
        '
        'resetMin2
        '
        Me.resetMin2.AutoSize = True
        Me.resetMin2.Location = New System.Drawing.Point(39, 124)
        Me.resetMin2.Name = "resetMin2"
        Me.resetMin2.Size = New System.Drawing.Size(35, 13)
        Me.resetMin2.TabIndex = 9
        Me.resetMin2.TabStop = True
        Me.resetMin2.Text = "Reset"
        '
        'lblMax2
        '
        Me.lblMax2.AutoSize = True
        Me.lblMax2.Location = New System.Drawing.Point(12, 96)
        Me.lblMax2.Name = "lblMax2"
        Me.lblMax2.Size = New System.Drawing.Size(30, 13)
        Me.lblMax2.TabIndex = 7
        Me.lblMax2.Text = "Max:"
        '
        'lblMin2
        '
        Me.lblMin2.AutoSize = True
        Me.lblMin2.Location = New System.Drawing.Point(12, 83)
        Me.lblMin2.Name = "lblMin2"
        Me.lblMin2.Size = New System.Drawing.Size(27, 13)
        Me.lblMin2.TabIndex = 6
        Me.lblMin2.Text = "Min:"
        '
        'cmdSetCh2
        '
        Me.cmdSetCh2.AutoSize = True
        Me.cmdSetCh2.Location = New System.Drawing.Point(130, 124)
        Me.cmdSetCh2.Name = "cmdSetCh2"
        Me.cmdSetCh2.Size = New System.Drawing.Size(37, 13)
        Me.cmdSetCh2.TabIndex = 5
        Me.cmdSetCh2.TabStop = True
        Me.cmdSetCh2.Text = "Config"
        '
        'lblADC2
        '
        Me.lblADC2.AutoSize = True
        Me.lblADC2.Location = New System.Drawing.Point(11, 64)
        Me.lblADC2.Name = "lblADC2"
        Me.lblADC2.Size = New System.Drawing.Size(28, 13)
        Me.lblADC2.TabIndex = 3
        Me.lblADC2.Text = "AD2"
        '
        'vm2
        '
        Me.vm2.BackColor = System.Drawing.Color.Black
        Me.vm2.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vm2.ForeColor = System.Drawing.Color.Yellow
        Me.vm2.Location = New System.Drawing.Point(14, 19)
        Me.vm2.Name = "vm2"
        Me.vm2.ReadOnly = True
        Me.vm2.Size = New System.Drawing.Size(190, 38)
        Me.vm2.TabIndex = 2
        Me.vm2.Text = "OFF"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.chkSK6)
        Me.GroupBox3.Controls.Add(Me.chkSK5)
        Me.GroupBox3.Controls.Add(Me.lblInterval)
        Me.GroupBox3.Controls.Add(Me.cmbOptions)
        Me.GroupBox3.Controls.Add(Me.cmdConnect)
        Me.GroupBox3.Controls.Add(Me.ShapeContainer1)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 182)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(426, 105)
        Me.GroupBox3.TabIndex = 4
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 82)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(77, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Jumper Config:"
        '
        'chkSK6
        '
        Me.chkSK6.AutoSize = True
        Me.chkSK6.Location = New System.Drawing.Point(150, 81)
        Me.chkSK6.Name = "chkSK6"
        Me.chkSK6.Size = New System.Drawing.Size(46, 17)
        Me.chkSK6.TabIndex = 6
        Me.chkSK6.Text = "SK6"
        Me.chkSK6.UseVisualStyleBackColor = True
        '
        'chkSK5
        '
        Me.chkSK5.AutoSize = True
        Me.chkSK5.Location = New System.Drawing.Point(99, 82)
        Me.chkSK5.Name = "chkSK5"
        Me.chkSK5.Size = New System.Drawing.Size(46, 17)
        Me.chkSK5.TabIndex = 5
        Me.chkSK5.Text = "SK5"
        Me.chkSK5.UseVisualStyleBackColor = True
        '
        'lblInterval
        '
        Me.lblInterval.AutoSize = True
        Me.lblInterval.Location = New System.Drawing.Point(200, 22)
        Me.lblInterval.Name = "lblInterval"
        Me.lblInterval.Size = New System.Drawing.Size(52, 13)
        Me.lblInterval.TabIndex = 4
        Me.lblInterval.Text = "lblInterval"
        '
        'cmbOptions
        '
        Me.cmbOptions.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbOptions.FormattingEnabled = True
        Me.cmbOptions.Location = New System.Drawing.Point(6, 19)
        Me.cmbOptions.Name = "cmbOptions"
        Me.cmbOptions.Size = New System.Drawing.Size(188, 21)
        Me.cmbOptions.TabIndex = 2
        '
        'cmdConnect
        '
        Me.cmdConnect.Location = New System.Drawing.Point(6, 56)
        Me.cmdConnect.Name = "cmdConnect"
        Me.cmdConnect.Size = New System.Drawing.Size(84, 23)
        Me.cmdConnect.TabIndex = 0
        Me.cmdConnect.Text = "Connect"
        Me.cmdConnect.UseVisualStyleBackColor = True
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(3, 16)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.shape})
        Me.ShapeContainer1.Size = New System.Drawing.Size(420, 86)
        Me.ShapeContainer1.TabIndex = 3
        Me.ShapeContainer1.TabStop = False
        '
        'shape
        '
        Me.shape.FillColor = System.Drawing.Color.Red
        Me.shape.FillStyle = Microsoft.VisualBasic.PowerPacks.FillStyle.Solid
        Me.shape.Location = New System.Drawing.Point(395, 5)
        Me.shape.Name = "shape"
        Me.shape.Size = New System.Drawing.Size(11, 11)
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblDuration)
        Me.GroupBox4.Controls.Add(Me.lblLineCount)
        Me.GroupBox4.Controls.Add(Me.cmdStop)
        Me.GroupBox4.Controls.Add(Me.cmdRecord)
        Me.GroupBox4.Location = New System.Drawing.Point(13, 293)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(424, 92)
        Me.GroupBox4.TabIndex = 5
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Recorder"
        '
        'lblDuration
        '
        Me.lblDuration.AutoSize = True
        Me.lblDuration.Location = New System.Drawing.Point(199, 32)
        Me.lblDuration.Name = "lblDuration"
        Me.lblDuration.Size = New System.Drawing.Size(57, 13)
        Me.lblDuration.TabIndex = 3
        Me.lblDuration.Text = "lblDuration"
        '
        'lblLineCount
        '
        Me.lblLineCount.AutoSize = True
        Me.lblLineCount.Location = New System.Drawing.Point(199, 19)
        Me.lblLineCount.Name = "lblLineCount"
        Me.lblLineCount.Size = New System.Drawing.Size(65, 13)
        Me.lblLineCount.TabIndex = 2
        Me.lblLineCount.Text = "lblLineCount"
        '
        'cmdStop
        '
        Me.cmdStop.Image = My.Resources.Resources.cmdStop
        Me.cmdStop.Location = New System.Drawing.Point(98, 19)
        Me.cmdStop.Name = "cmdStop"
        Me.cmdStop.Size = New System.Drawing.Size(86, 62)
        Me.cmdStop.TabIndex = 1
        Me.cmdStop.Text = "Stop"
        Me.cmdStop.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdStop.UseVisualStyleBackColor = True
        '
        'cmdRecord
        '
        Me.cmdRecord.Image = My.Resources.Resources.cmdRecord
        Me.cmdRecord.Location = New System.Drawing.Point(6, 19)
        Me.cmdRecord.Name = "cmdRecord"
        Me.cmdRecord.Size = New System.Drawing.Size(86, 62)
        Me.cmdRecord.TabIndex = 0
        Me.cmdRecord.Text = "Record"
        Me.cmdRecord.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdRecord.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.inpMarker)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdInsert)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 391)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(425, 76)
        Me.GroupBox1.TabIndex = 6
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Insert Marker/Comments"
        '
        'inpMarker
        '
        Me.inpMarker.Location = New System.Drawing.Point(66, 43)
        Me.inpMarker.Name = "inpMarker"
        Me.inpMarker.Size = New System.Drawing.Size(251, 20)
        Me.inpMarker.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 46)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Text:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(6, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(342, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Add a marker to the datalog. It will be written during the next write cycle"
        '
        'cmdInsert
        '
        Me.cmdInsert.Location = New System.Drawing.Point(323, 43)
        Me.cmdInsert.Name = "cmdInsert"
        Me.cmdInsert.Size = New System.Drawing.Size(96, 20)
        Me.cmdInsert.TabIndex = 0
        Me.cmdInsert.Text = "Insert"
        Me.cmdInsert.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(449, 472)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.groupCH2)
        Me.Controls.Add(Me.groupCH1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.Text = "K8055 Voltage Recorder"
        Me.groupCH1.ResumeLayout(False)
        Me.groupCH1.PerformLayout()
        Me.groupCH2.ResumeLayout(False)
        Me.groupCH2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrBgReader As Timer
    Friend WithEvents groupCH1 As GroupBox
    Friend WithEvents vm1 As TextBox
    Friend WithEvents groupCH2 As GroupBox
    Friend WithEvents vm2 As TextBox
    Friend WithEvents lblADC1 As Label
    Friend WithEvents lblADC2 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents cmbOptions As ComboBox
    Friend WithEvents cmdConnect As Button
    Friend WithEvents cmdSetCh1 As LinkLabel
    Friend WithEvents cmdSetCh2 As LinkLabel
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cmdRecord As Button
    Friend WithEvents cmdStop As Button
    Friend WithEvents resetMin1 As LinkLabel
    Friend WithEvents lblMax1 As Label
    Friend WithEvents lblMin1 As Label
    Friend WithEvents resetMin2 As LinkLabel
    Friend WithEvents lblMax2 As Label
    Friend WithEvents lblMin2 As Label
    Friend WithEvents ShapeContainer1 As PowerPacks.ShapeContainer
    Friend WithEvents shape As PowerPacks.OvalShape
    Friend WithEvents lblLineCount As Label
    Friend WithEvents DlgSaveFile As SaveFileDialog
    Friend WithEvents lblDuration As Label
    Friend WithEvents lblInterval As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents cmdInsert As Button
    Friend WithEvents inpMarker As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents chkSK6 As CheckBox
    Friend WithEvents chkSK5 As CheckBox

End Class
