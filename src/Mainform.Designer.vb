<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Mainform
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Mainform))
        Me.Cim = New System.Windows.Forms.Label()
        Me.SotaLogo = New System.Windows.Forms.PictureBox()
        Me.Frame_YOURCALL = New System.Windows.Forms.GroupBox()
        Me.EgyebCallSign = New System.Windows.Forms.TextBox()
        Me.Frame_REF = New System.Windows.Forms.GroupBox()
        Me.lab_Per = New System.Windows.Forms.Label()
        Me.Country = New System.Windows.Forms.TextBox()
        Me.RefSX = New System.Windows.Forms.TextBox()
        Me.RefPX = New System.Windows.Forms.TextBox()
        Me.lab_Kotojel = New System.Windows.Forms.Label()
        Me.butExit = New System.Windows.Forms.Button()
        Me.Frame_DISPLAY = New System.Windows.Forms.GroupBox()
        Me.Display = New System.Windows.Forms.TextBox()
        Me.ShowUpload = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.OpenAdiDialog = New System.Windows.Forms.OpenFileDialog()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.LabVersion = New System.Windows.Forms.Label()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LabDate = New System.Windows.Forms.Label()
        Me.ToolTipLogo = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SotaLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Frame_YOURCALL.SuspendLayout()
        Me.Frame_REF.SuspendLayout()
        Me.Frame_DISPLAY.SuspendLayout()
        Me.SuspendLayout()
        '
        'Cim
        '
        Me.Cim.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Cim.Location = New System.Drawing.Point(148, 32)
        Me.Cim.Name = "Cim"
        Me.Cim.Size = New System.Drawing.Size(255, 20)
        Me.Cim.TabIndex = 0
        Me.Cim.Text = "ADI to SOTA converter"
        Me.Cim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SotaLogo
        '
        Me.SotaLogo.Image = CType(resources.GetObject("SotaLogo.Image"), System.Drawing.Image)
        Me.SotaLogo.InitialImage = CType(resources.GetObject("SotaLogo.InitialImage"), System.Drawing.Image)
        Me.SotaLogo.Location = New System.Drawing.Point(39, 32)
        Me.SotaLogo.Name = "SotaLogo"
        Me.SotaLogo.Size = New System.Drawing.Size(66, 66)
        Me.SotaLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.SotaLogo.TabIndex = 1
        Me.SotaLogo.TabStop = False
        Me.ToolTipLogo.SetToolTip(Me.SotaLogo, "http://www.sota.org.uk/")
        '
        'Frame_YOURCALL
        '
        Me.Frame_YOURCALL.Controls.Add(Me.EgyebCallSign)
        Me.Frame_YOURCALL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Frame_YOURCALL.ForeColor = System.Drawing.Color.Red
        Me.Frame_YOURCALL.Location = New System.Drawing.Point(39, 116)
        Me.Frame_YOURCALL.Name = "Frame_YOURCALL"
        Me.Frame_YOURCALL.Size = New System.Drawing.Size(176, 81)
        Me.Frame_YOURCALL.TabIndex = 5
        Me.Frame_YOURCALL.TabStop = False
        Me.Frame_YOURCALL.Text = "Your CALL"
        '
        'EgyebCallSign
        '
        Me.EgyebCallSign.AcceptsTab = True
        Me.EgyebCallSign.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.EgyebCallSign.Location = New System.Drawing.Point(16, 33)
        Me.EgyebCallSign.MaxLength = 16
        Me.EgyebCallSign.Name = "EgyebCallSign"
        Me.EgyebCallSign.Size = New System.Drawing.Size(142, 22)
        Me.EgyebCallSign.TabIndex = 1
        '
        'Frame_REF
        '
        Me.Frame_REF.Controls.Add(Me.lab_Per)
        Me.Frame_REF.Controls.Add(Me.Country)
        Me.Frame_REF.Controls.Add(Me.RefSX)
        Me.Frame_REF.Controls.Add(Me.RefPX)
        Me.Frame_REF.Controls.Add(Me.lab_Kotojel)
        Me.Frame_REF.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Frame_REF.ForeColor = System.Drawing.Color.Red
        Me.Frame_REF.Location = New System.Drawing.Point(233, 116)
        Me.Frame_REF.Name = "Frame_REF"
        Me.Frame_REF.Size = New System.Drawing.Size(198, 81)
        Me.Frame_REF.TabIndex = 6
        Me.Frame_REF.TabStop = False
        Me.Frame_REF.Text = "Ref Nr."
        '
        'lab_Per
        '
        Me.lab_Per.AutoSize = True
        Me.lab_Per.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lab_Per.ForeColor = System.Drawing.Color.Black
        Me.lab_Per.Location = New System.Drawing.Point(64, 32)
        Me.lab_Per.Name = "lab_Per"
        Me.lab_Per.Size = New System.Drawing.Size(14, 20)
        Me.lab_Per.TabIndex = 4
        Me.lab_Per.Text = "/"
        Me.lab_Per.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Country
        '
        Me.Country.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Country.Location = New System.Drawing.Point(16, 32)
        Me.Country.MaxLength = 3
        Me.Country.Name = "Country"
        Me.Country.Size = New System.Drawing.Size(45, 22)
        Me.Country.TabIndex = 2
        Me.ToolTipLogo.SetToolTip(Me.Country, "Country PREFIX")
        '
        'RefSX
        '
        Me.RefSX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.RefSX.Location = New System.Drawing.Point(139, 32)
        Me.RefSX.MaxLength = 3
        Me.RefSX.Name = "RefSX"
        Me.RefSX.Size = New System.Drawing.Size(36, 22)
        Me.RefSX.TabIndex = 4
        Me.ToolTipLogo.SetToolTip(Me.RefSX, "Summit reference ")
        '
        'RefPX
        '
        Me.RefPX.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.RefPX.Location = New System.Drawing.Point(86, 32)
        Me.RefPX.MaxLength = 2
        Me.RefPX.Name = "RefPX"
        Me.RefPX.Size = New System.Drawing.Size(36, 22)
        Me.RefPX.TabIndex = 3
        Me.ToolTipLogo.SetToolTip(Me.RefPX, "Summit reference ")
        '
        'lab_Kotojel
        '
        Me.lab_Kotojel.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.lab_Kotojel.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lab_Kotojel.ForeColor = System.Drawing.Color.Black
        Me.lab_Kotojel.Location = New System.Drawing.Point(121, 28)
        Me.lab_Kotojel.Name = "lab_Kotojel"
        Me.lab_Kotojel.Size = New System.Drawing.Size(20, 25)
        Me.lab_Kotojel.TabIndex = 1
        Me.lab_Kotojel.Text = "-"
        '
        'butExit
        '
        Me.butExit.Location = New System.Drawing.Point(361, 243)
        Me.butExit.Name = "butExit"
        Me.butExit.Size = New System.Drawing.Size(70, 22)
        Me.butExit.TabIndex = 5
        Me.butExit.Text = "EXIT"
        Me.butExit.UseVisualStyleBackColor = True
        '
        'Frame_DISPLAY
        '
        Me.Frame_DISPLAY.Controls.Add(Me.Display)
        Me.Frame_DISPLAY.Controls.Add(Me.ShowUpload)
        Me.Frame_DISPLAY.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.Frame_DISPLAY.ForeColor = System.Drawing.SystemColors.ControlDark
        Me.Frame_DISPLAY.Location = New System.Drawing.Point(39, 213)
        Me.Frame_DISPLAY.Name = "Frame_DISPLAY"
        Me.Frame_DISPLAY.Size = New System.Drawing.Size(307, 77)
        Me.Frame_DISPLAY.TabIndex = 8
        Me.Frame_DISPLAY.TabStop = False
        Me.Frame_DISPLAY.Text = "Display"
        '
        'Display
        '
        Me.Display.BackColor = System.Drawing.SystemColors.Control
        Me.Display.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Display.Location = New System.Drawing.Point(16, 30)
        Me.Display.Multiline = True
        Me.Display.Name = "Display"
        Me.Display.ReadOnly = True
        Me.Display.Size = New System.Drawing.Size(199, 40)
        Me.Display.TabIndex = 4
        Me.Display.TabStop = False
        '
        'ShowUpload
        '
        Me.ShowUpload.Enabled = False
        Me.ShowUpload.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.ShowUpload.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ShowUpload.Location = New System.Drawing.Point(221, 30)
        Me.ShowUpload.Name = "ShowUpload"
        Me.ShowUpload.Size = New System.Drawing.Size(70, 22)
        Me.ShowUpload.TabIndex = 4
        Me.ShowUpload.Text = "Show"
        Me.ShowUpload.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'OpenAdiDialog
        '
        Me.OpenAdiDialog.DefaultExt = "adi"
        Me.OpenAdiDialog.FileName = "OpenFileDialog1"
        '
        'Timer2
        '
        Me.Timer2.Interval = 1000
        '
        'LabVersion
        '
        Me.LabVersion.AutoSize = True
        Me.LabVersion.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabVersion.Location = New System.Drawing.Point(123, 85)
        Me.LabVersion.Name = "LabVersion"
        Me.LabVersion.Size = New System.Drawing.Size(35, 13)
        Me.LabVersion.TabIndex = 9
        Me.LabVersion.Text = "P 315"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(39, 302)
        Me.ProgressBar1.Maximum = 10000
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(392, 12)
        Me.ProgressBar1.Step = 5
        Me.ProgressBar1.TabIndex = 10
        Me.ProgressBar1.Visible = False
        '
        'LabDate
        '
        Me.LabDate.AutoSize = True
        Me.LabDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LabDate.Location = New System.Drawing.Point(370, 85)
        Me.LabDate.Name = "LabDate"
        Me.LabDate.Size = New System.Drawing.Size(61, 13)
        Me.LabDate.TabIndex = 11
        Me.LabDate.Text = "2014 03 21"
        Me.LabDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTipLogo
        '
        Me.ToolTipLogo.AutomaticDelay = 100
        Me.ToolTipLogo.AutoPopDelay = 2000
        Me.ToolTipLogo.InitialDelay = 100
        Me.ToolTipLogo.ReshowDelay = 20
        '
        'Mainform
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(458, 326)
        Me.Controls.Add(Me.LabDate)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.LabVersion)
        Me.Controls.Add(Me.Frame_DISPLAY)
        Me.Controls.Add(Me.butExit)
        Me.Controls.Add(Me.Frame_REF)
        Me.Controls.Add(Me.Frame_YOURCALL)
        Me.Controls.Add(Me.SotaLogo)
        Me.Controls.Add(Me.Cim)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Mainform"
        Me.Text = "CYLELIX"
        CType(Me.SotaLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Frame_YOURCALL.ResumeLayout(False)
        Me.Frame_YOURCALL.PerformLayout()
        Me.Frame_REF.ResumeLayout(False)
        Me.Frame_REF.PerformLayout()
        Me.Frame_DISPLAY.ResumeLayout(False)
        Me.Frame_DISPLAY.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Cim As System.Windows.Forms.Label
    Friend WithEvents SotaLogo As System.Windows.Forms.PictureBox
    Friend WithEvents Frame_YOURCALL As System.Windows.Forms.GroupBox
    Friend WithEvents EgyebCallSign As System.Windows.Forms.TextBox
    Friend WithEvents Frame_REF As System.Windows.Forms.GroupBox
    Friend WithEvents RefPX As System.Windows.Forms.TextBox
    Friend WithEvents lab_Kotojel As System.Windows.Forms.Label
    Friend WithEvents RefSX As System.Windows.Forms.TextBox
    Friend WithEvents butExit As System.Windows.Forms.Button
    Friend WithEvents Frame_DISPLAY As System.Windows.Forms.GroupBox
    Friend WithEvents ShowUpload As System.Windows.Forms.Button
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents OpenAdiDialog As System.Windows.Forms.OpenFileDialog
    Private WithEvents Display As System.Windows.Forms.TextBox
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents LabVersion As System.Windows.Forms.Label
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents Country As System.Windows.Forms.TextBox
    Friend WithEvents lab_Per As System.Windows.Forms.Label
    Friend WithEvents LabDate As System.Windows.Forms.Label
    Friend WithEvents ToolTipLogo As System.Windows.Forms.ToolTip
End Class
