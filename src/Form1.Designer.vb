Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnOpenSource As System.Windows.Forms.Button
    Friend WithEvents btnOpenDestination As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents btnConvert As System.Windows.Forms.Button
    Friend WithEvents sbStatus As System.Windows.Forms.StatusBar
    Friend WithEvents txtSourceFile As System.Windows.Forms.TextBox
    Friend WithEvents txtDestinationFile As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDistEOD As System.Windows.Forms.TextBox
    Friend WithEvents txtAltEOD As System.Windows.Forms.TextBox
    Friend WithEvents txtSpeedEOD As System.Windows.Forms.TextBox
    Friend WithEvents cboRteLines As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnAbout As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(Form1))
        Me.txtSourceFile = New System.Windows.Forms.TextBox
        Me.txtDestinationFile = New System.Windows.Forms.TextBox
        Me.btnOpenSource = New System.Windows.Forms.Button
        Me.btnOpenDestination = New System.Windows.Forms.Button
        Me.btnExit = New System.Windows.Forms.Button
        Me.btnConvert = New System.Windows.Forms.Button
        Me.sbStatus = New System.Windows.Forms.StatusBar
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDistEOD = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtAltEOD = New System.Windows.Forms.TextBox
        Me.txtSpeedEOD = New System.Windows.Forms.TextBox
        Me.cboRteLines = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnAbout = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'txtSourceFile
        '
        Me.txtSourceFile.Location = New System.Drawing.Point(8, 24)
        Me.txtSourceFile.Name = "txtSourceFile"
        Me.txtSourceFile.ReadOnly = True
        Me.txtSourceFile.Size = New System.Drawing.Size(320, 20)
        Me.txtSourceFile.TabIndex = 0
        Me.txtSourceFile.Text = ""
        '
        'txtDestinationFile
        '
        Me.txtDestinationFile.Location = New System.Drawing.Point(8, 72)
        Me.txtDestinationFile.Name = "txtDestinationFile"
        Me.txtDestinationFile.ReadOnly = True
        Me.txtDestinationFile.Size = New System.Drawing.Size(320, 20)
        Me.txtDestinationFile.TabIndex = 1
        Me.txtDestinationFile.Text = ""
        '
        'btnOpenSource
        '
        Me.btnOpenSource.Location = New System.Drawing.Point(336, 24)
        Me.btnOpenSource.Name = "btnOpenSource"
        Me.btnOpenSource.Size = New System.Drawing.Size(32, 24)
        Me.btnOpenSource.TabIndex = 2
        Me.btnOpenSource.Text = "..."
        '
        'btnOpenDestination
        '
        Me.btnOpenDestination.Location = New System.Drawing.Point(336, 72)
        Me.btnOpenDestination.Name = "btnOpenDestination"
        Me.btnOpenDestination.Size = New System.Drawing.Size(32, 24)
        Me.btnOpenDestination.TabIndex = 3
        Me.btnOpenDestination.Text = "..."
        '
        'btnExit
        '
        Me.btnExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnExit.Location = New System.Drawing.Point(296, 224)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(72, 24)
        Me.btnExit.TabIndex = 4
        Me.btnExit.Text = "Exit"
        '
        'btnConvert
        '
        Me.btnConvert.Location = New System.Drawing.Point(8, 224)
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(72, 24)
        Me.btnConvert.TabIndex = 5
        Me.btnConvert.Text = "Convert"
        '
        'sbStatus
        '
        Me.sbStatus.Location = New System.Drawing.Point(0, 254)
        Me.sbStatus.Name = "sbStatus"
        Me.sbStatus.Size = New System.Drawing.Size(384, 16)
        Me.sbStatus.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Source file (*.pln)"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Destination file"
        '
        'txtDistEOD
        '
        Me.txtDistEOD.Location = New System.Drawing.Point(296, 104)
        Me.txtDistEOD.Name = "txtDistEOD"
        Me.txtDistEOD.Size = New System.Drawing.Size(32, 20)
        Me.txtDistEOD.TabIndex = 9
        Me.txtDistEOD.Text = "30"
        Me.txtDistEOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 23)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Distance from EOD to destination (in nm):"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(232, 23)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Altitude at EOD (in feet):"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(8, 152)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(232, 23)
        Me.Label5.TabIndex = 12
        Me.Label5.Text = "IAS at EOD:"
        '
        'txtAltEOD
        '
        Me.txtAltEOD.Location = New System.Drawing.Point(296, 128)
        Me.txtAltEOD.Name = "txtAltEOD"
        Me.txtAltEOD.Size = New System.Drawing.Size(32, 20)
        Me.txtAltEOD.TabIndex = 13
        Me.txtAltEOD.Text = "8000"
        Me.txtAltEOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSpeedEOD
        '
        Me.txtSpeedEOD.Location = New System.Drawing.Point(296, 152)
        Me.txtSpeedEOD.Name = "txtSpeedEOD"
        Me.txtSpeedEOD.Size = New System.Drawing.Size(32, 20)
        Me.txtSpeedEOD.TabIndex = 14
        Me.txtSpeedEOD.Text = "240"
        Me.txtSpeedEOD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cboRteLines
        '
        Me.cboRteLines.Location = New System.Drawing.Point(232, 184)
        Me.cboRteLines.Name = "cboRteLines"
        Me.cboRteLines.Size = New System.Drawing.Size(96, 21)
        Me.cboRteLines.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(8, 184)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(208, 17)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Position in AS_RTE.txt:"
        '
        'btnAbout
        '
        Me.btnAbout.Location = New System.Drawing.Point(224, 224)
        Me.btnAbout.Name = "btnAbout"
        Me.btnAbout.Size = New System.Drawing.Size(64, 24)
        Me.btnAbout.TabIndex = 17
        Me.btnAbout.Text = "About"
        '
        'Form1
        '
        Me.AcceptButton = Me.btnConvert
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnExit
        Me.ClientSize = New System.Drawing.Size(384, 270)
        Me.Controls.Add(Me.btnAbout)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboRteLines)
        Me.Controls.Add(Me.txtSpeedEOD)
        Me.Controls.Add(Me.txtAltEOD)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtDistEOD)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.sbStatus)
        Me.Controls.Add(Me.btnConvert)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.btnOpenDestination)
        Me.Controls.Add(Me.btnOpenSource)
        Me.Controls.Add(Me.txtDestinationFile)
        Me.Controls.Add(Me.txtSourceFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form1"
        Me.Text = "PLN2AS"
        Me.ResumeLayout(False)

    End Sub

End Class
