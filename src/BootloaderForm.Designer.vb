<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BootloaderForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BootloaderForm))
        Me.Prog = New System.Windows.Forms.Button()
        Me.StatusBox_txtbx = New System.Windows.Forms.TextBox()
        Me.FormUpdateTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ReadWriteThread = New System.ComponentModel.BackgroundWorker()
        Me.PerComp = New System.Windows.Forms.ProgressBar()
        Me.imgON = New System.Windows.Forms.PictureBox()
        Me.imgOFF = New System.Windows.Forms.PictureBox()
        Me.Device = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.MCUtype = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Reset = New System.Windows.Forms.Button()
        Me.Bootrev = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MCUsize = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Bootstart = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Loadfile = New System.Windows.Forms.Button()
        Me.Binopen = New System.Windows.Forms.OpenFileDialog()
        Me.Filenamepath = New System.Windows.Forms.Label()
        Me.LoadFileHex = New System.Windows.Forms.Button()
        Me.Hexopen = New System.Windows.Forms.OpenFileDialog()
        Me.Status = New System.Windows.Forms.TextBox()
        CType(Me.imgON, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgOFF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Prog
        '
        Me.Prog.Location = New System.Drawing.Point(290, 130)
        Me.Prog.Name = "Prog"
        Me.Prog.Size = New System.Drawing.Size(119, 23)
        Me.Prog.TabIndex = 24
        Me.Prog.Text = "Program"
        Me.Prog.UseVisualStyleBackColor = True
        '
        'StatusBox_txtbx
        '
        Me.StatusBox_txtbx.BackColor = System.Drawing.SystemColors.Window
        Me.StatusBox_txtbx.Location = New System.Drawing.Point(50, 17)
        Me.StatusBox_txtbx.Name = "StatusBox_txtbx"
        Me.StatusBox_txtbx.ReadOnly = True
        Me.StatusBox_txtbx.Size = New System.Drawing.Size(160, 20)
        Me.StatusBox_txtbx.TabIndex = 21
        Me.StatusBox_txtbx.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FormUpdateTimer
        '
        Me.FormUpdateTimer.Enabled = True
        Me.FormUpdateTimer.Interval = 6
        '
        'ReadWriteThread
        '
        Me.ReadWriteThread.WorkerReportsProgress = True
        '
        'PerComp
        '
        Me.PerComp.Location = New System.Drawing.Point(12, 159)
        Me.PerComp.Name = "PerComp"
        Me.PerComp.Size = New System.Drawing.Size(397, 25)
        Me.PerComp.TabIndex = 29
        '
        'imgON
        '
        Me.imgON.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgON.Image = CType(resources.GetObject("imgON.Image"), System.Drawing.Image)
        Me.imgON.Location = New System.Drawing.Point(12, 12)
        Me.imgON.Name = "imgON"
        Me.imgON.Size = New System.Drawing.Size(32, 32)
        Me.imgON.TabIndex = 78
        Me.imgON.TabStop = False
        '
        'imgOFF
        '
        Me.imgOFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.imgOFF.Image = CType(resources.GetObject("imgOFF.Image"), System.Drawing.Image)
        Me.imgOFF.Location = New System.Drawing.Point(12, 12)
        Me.imgOFF.Name = "imgOFF"
        Me.imgOFF.Size = New System.Drawing.Size(32, 32)
        Me.imgOFF.TabIndex = 79
        Me.imgOFF.TabStop = False
        '
        'Device
        '
        Me.Device.BackColor = System.Drawing.SystemColors.Control
        Me.Device.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Device.Cursor = System.Windows.Forms.Cursors.Default
        Me.Device.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Device.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Device.Location = New System.Drawing.Point(82, 207)
        Me.Device.Name = "Device"
        Me.Device.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Device.Size = New System.Drawing.Size(109, 17)
        Me.Device.TabIndex = 81
        Me.Device.Text = "Label2"
        Me.Device.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Device.Visible = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(16, 207)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(59, 17)
        Me.Label4.TabIndex = 80
        Me.Label4.Text = "Device"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label4.Visible = False
        '
        'MCUtype
        '
        Me.MCUtype.BackColor = System.Drawing.SystemColors.Control
        Me.MCUtype.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MCUtype.Cursor = System.Windows.Forms.Cursors.Default
        Me.MCUtype.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MCUtype.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MCUtype.Location = New System.Drawing.Point(82, 235)
        Me.MCUtype.Name = "MCUtype"
        Me.MCUtype.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MCUtype.Size = New System.Drawing.Size(109, 17)
        Me.MCUtype.TabIndex = 83
        Me.MCUtype.Text = "Label2"
        Me.MCUtype.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MCUtype.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(13, 235)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(62, 17)
        Me.Label3.TabIndex = 82
        Me.Label3.Text = "MCU Type"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label3.Visible = False
        '
        'Reset
        '
        Me.Reset.Location = New System.Drawing.Point(17, 130)
        Me.Reset.Name = "Reset"
        Me.Reset.Size = New System.Drawing.Size(136, 23)
        Me.Reset.TabIndex = 84
        Me.Reset.Text = "Reset"
        Me.Reset.UseVisualStyleBackColor = True
        '
        'Bootrev
        '
        Me.Bootrev.BackColor = System.Drawing.SystemColors.Control
        Me.Bootrev.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bootrev.Cursor = System.Windows.Forms.Cursors.Default
        Me.Bootrev.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bootrev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Bootrev.Location = New System.Drawing.Point(94, 290)
        Me.Bootrev.Name = "Bootrev"
        Me.Bootrev.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Bootrev.Size = New System.Drawing.Size(97, 17)
        Me.Bootrev.TabIndex = 88
        Me.Bootrev.Text = "Label2"
        Me.Bootrev.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bootrev.Visible = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(25, 290)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(62, 17)
        Me.Label8.TabIndex = 87
        Me.Label8.Text = "Boot Rev"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label8.Visible = False
        '
        'MCUsize
        '
        Me.MCUsize.BackColor = System.Drawing.SystemColors.Control
        Me.MCUsize.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.MCUsize.Cursor = System.Windows.Forms.Cursors.Default
        Me.MCUsize.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MCUsize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MCUsize.Location = New System.Drawing.Point(94, 273)
        Me.MCUsize.Name = "MCUsize"
        Me.MCUsize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MCUsize.Size = New System.Drawing.Size(97, 17)
        Me.MCUsize.TabIndex = 86
        Me.MCUsize.Text = "Label2"
        Me.MCUsize.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.MCUsize.Visible = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(28, 273)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(59, 17)
        Me.Label7.TabIndex = 85
        Me.Label7.Text = "MCU Size"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label7.Visible = False
        '
        'Bootstart
        '
        Me.Bootstart.BackColor = System.Drawing.SystemColors.Control
        Me.Bootstart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Bootstart.Cursor = System.Windows.Forms.Cursors.Default
        Me.Bootstart.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Bootstart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Bootstart.Location = New System.Drawing.Point(94, 307)
        Me.Bootstart.Name = "Bootstart"
        Me.Bootstart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Bootstart.Size = New System.Drawing.Size(97, 17)
        Me.Bootstart.TabIndex = 90
        Me.Bootstart.Text = "Label5"
        Me.Bootstart.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Bootstart.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(25, 307)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(62, 17)
        Me.Label6.TabIndex = 89
        Me.Label6.Text = "Boot Start"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.Visible = False
        '
        'Loadfile
        '
        Me.Loadfile.Location = New System.Drawing.Point(216, 235)
        Me.Loadfile.Name = "Loadfile"
        Me.Loadfile.Size = New System.Drawing.Size(96, 23)
        Me.Loadfile.TabIndex = 91
        Me.Loadfile.Text = "Load File BIN"
        Me.Loadfile.UseVisualStyleBackColor = True
        Me.Loadfile.Visible = False
        '
        'Binopen
        '
        Me.Binopen.FileName = "OpenFileDialog1"
        Me.Binopen.Filter = "BIN|*.bin"
        '
        'Filenamepath
        '
        Me.Filenamepath.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.Filenamepath.Cursor = System.Windows.Forms.Cursors.Default
        Me.Filenamepath.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Filenamepath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Filenamepath.Location = New System.Drawing.Point(9, 187)
        Me.Filenamepath.Name = "Filenamepath"
        Me.Filenamepath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Filenamepath.Size = New System.Drawing.Size(403, 22)
        Me.Filenamepath.TabIndex = 92
        Me.Filenamepath.Text = "Filename"
        '
        'LoadFileHex
        '
        Me.LoadFileHex.Location = New System.Drawing.Point(159, 130)
        Me.LoadFileHex.Name = "LoadFileHex"
        Me.LoadFileHex.Size = New System.Drawing.Size(125, 23)
        Me.LoadFileHex.TabIndex = 93
        Me.LoadFileHex.Text = "Load File HEX"
        Me.LoadFileHex.UseVisualStyleBackColor = True
        '
        'Hexopen
        '
        Me.Hexopen.FileName = "OpenFileDialog1"
        Me.Hexopen.Filter = "HEX|*.hex"
        '
        'Status
        '
        Me.Status.Location = New System.Drawing.Point(12, 50)
        Me.Status.Multiline = True
        Me.Status.Name = "Status"
        Me.Status.Size = New System.Drawing.Size(397, 74)
        Me.Status.TabIndex = 94
        Me.Status.Text = "Connect Device"
        '
        'BootloaderForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.AppWorkspace
        Me.ClientSize = New System.Drawing.Size(421, 205)
        Me.Controls.Add(Me.Status)
        Me.Controls.Add(Me.LoadFileHex)
        Me.Controls.Add(Me.Filenamepath)
        Me.Controls.Add(Me.Loadfile)
        Me.Controls.Add(Me.Bootstart)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Bootrev)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.MCUsize)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Reset)
        Me.Controls.Add(Me.MCUtype)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Device)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.imgON)
        Me.Controls.Add(Me.imgOFF)
        Me.Controls.Add(Me.PerComp)
        Me.Controls.Add(Me.Prog)
        Me.Controls.Add(Me.StatusBox_txtbx)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BootloaderForm"
        Me.Opacity = 0R
        Me.Text = "NC BOOTLOADER"
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        CType(Me.imgON, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgOFF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents Prog As System.Windows.Forms.Button
    Private WithEvents StatusBox_txtbx As System.Windows.Forms.TextBox
    Private WithEvents FormUpdateTimer As System.Windows.Forms.Timer
    Private WithEvents ReadWriteThread As System.ComponentModel.BackgroundWorker
    Friend WithEvents PerComp As System.Windows.Forms.ProgressBar
    Public WithEvents imgON As System.Windows.Forms.PictureBox
    Public WithEvents imgOFF As System.Windows.Forms.PictureBox
    Public WithEvents Device As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents MCUtype As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Private WithEvents Reset As System.Windows.Forms.Button
    Public WithEvents Bootrev As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents MCUsize As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Bootstart As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Private WithEvents Loadfile As System.Windows.Forms.Button
    Friend WithEvents Binopen As System.Windows.Forms.OpenFileDialog
    Public WithEvents Filenamepath As System.Windows.Forms.Label
    Private WithEvents LoadFileHex As System.Windows.Forms.Button
    Friend WithEvents Hexopen As System.Windows.Forms.OpenFileDialog
    Friend WithEvents Status As System.Windows.Forms.TextBox

End Class
