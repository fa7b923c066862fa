<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class VBDataAccess
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
        'This call is required by the Windows Form Designer.
		InitializeComponent()
    End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents listInfo As System.Windows.Forms.ListBox
    Public WithEvents cboDataGroup As System.Windows.Forms.ComboBox
    Public WithEvents cboGate As System.Windows.Forms.ComboBox
    Public WithEvents cboBeam As System.Windows.Forms.ComboBox
    Public WithEvents cboChannel As System.Windows.Forms.ComboBox
    Public WithEvents cmdViewDataGroup As System.Windows.Forms.Button
    Public WithEvents cmdViewBeam As System.Windows.Forms.Button
    Public WithEvents cmdViewChannel As System.Windows.Forms.Button
    Public WithEvents cmdViewGate As System.Windows.Forms.Button
    Public WithEvents cmdReadData As System.Windows.Forms.Button
    Public WithEvents cmdReadAScan As System.Windows.Forms.Button
    Public WithEvents txtX As System.Windows.Forms.TextBox
    Public WithEvents txtY As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Frame2 As System.Windows.Forms.GroupBox
    Public FileBrowserOpen As System.Windows.Forms.OpenFileDialog
    Public WithEvents BrowseTomoviewDataFile As System.Windows.Forms.Button
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.listInfo = New System.Windows.Forms.ListBox()
        Me.cboDataGroup = New System.Windows.Forms.ComboBox()
        Me.cboGate = New System.Windows.Forms.ComboBox()
        Me.cboBeam = New System.Windows.Forms.ComboBox()
        Me.cboChannel = New System.Windows.Forms.ComboBox()
        Me.cmdViewDataGroup = New System.Windows.Forms.Button()
        Me.cmdViewBeam = New System.Windows.Forms.Button()
        Me.cmdViewChannel = New System.Windows.Forms.Button()
        Me.cmdViewGate = New System.Windows.Forms.Button()
        Me.cmdReadData = New System.Windows.Forms.Button()
        Me.cmdReadAScan = New System.Windows.Forms.Button()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.FileBrowserOpen = New System.Windows.Forms.OpenFileDialog()
        Me.BrowseTomoviewDataFile = New System.Windows.Forms.Button()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Frame2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.listInfo)
        Me.Frame2.Controls.Add(Me.cboDataGroup)
        Me.Frame2.Controls.Add(Me.cboGate)
        Me.Frame2.Controls.Add(Me.cboBeam)
        Me.Frame2.Controls.Add(Me.cboChannel)
        Me.Frame2.Controls.Add(Me.cmdViewDataGroup)
        Me.Frame2.Controls.Add(Me.cmdViewBeam)
        Me.Frame2.Controls.Add(Me.cmdViewChannel)
        Me.Frame2.Controls.Add(Me.cmdViewGate)
        Me.Frame2.Controls.Add(Me.cmdReadData)
        Me.Frame2.Controls.Add(Me.cmdReadAScan)
        Me.Frame2.Controls.Add(Me.txtX)
        Me.Frame2.Controls.Add(Me.txtY)
        Me.Frame2.Controls.Add(Me.Label11)
        Me.Frame2.Controls.Add(Me.Label10)
        Me.Frame2.Controls.Add(Me.Label9)
        Me.Frame2.Controls.Add(Me.Label8)
        Me.Frame2.Controls.Add(Me.Label2)
        Me.Frame2.Controls.Add(Me.Label3)
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(11, 52)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(761, 253)
        Me.Frame2.TabIndex = 3
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Data Access"
        '
        'listInfo
        '
        Me.listInfo.BackColor = System.Drawing.SystemColors.Window
        Me.listInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.listInfo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.listInfo.Location = New System.Drawing.Point(440, 16)
        Me.listInfo.Name = "listInfo"
        Me.listInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.listInfo.Size = New System.Drawing.Size(305, 212)
        Me.listInfo.TabIndex = 23
        '
        'cboDataGroup
        '
        Me.cboDataGroup.BackColor = System.Drawing.SystemColors.Window
        Me.cboDataGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDataGroup.Enabled = False
        Me.cboDataGroup.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDataGroup.Location = New System.Drawing.Point(145, 113)
        Me.cboDataGroup.Name = "cboDataGroup"
        Me.cboDataGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDataGroup.Size = New System.Drawing.Size(217, 21)
        Me.cboDataGroup.TabIndex = 22
        '
        'cboGate
        '
        Me.cboGate.BackColor = System.Drawing.SystemColors.Window
        Me.cboGate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGate.Enabled = False
        Me.cboGate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGate.Location = New System.Drawing.Point(145, 86)
        Me.cboGate.Name = "cboGate"
        Me.cboGate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGate.Size = New System.Drawing.Size(217, 21)
        Me.cboGate.TabIndex = 21
        '
        'cboBeam
        '
        Me.cboBeam.BackColor = System.Drawing.SystemColors.Window
        Me.cboBeam.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboBeam.Enabled = False
        Me.cboBeam.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboBeam.Location = New System.Drawing.Point(145, 59)
        Me.cboBeam.Name = "cboBeam"
        Me.cboBeam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboBeam.Size = New System.Drawing.Size(217, 21)
        Me.cboBeam.TabIndex = 20
        '
        'cboChannel
        '
        Me.cboChannel.BackColor = System.Drawing.SystemColors.Window
        Me.cboChannel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboChannel.Enabled = False
        Me.cboChannel.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboChannel.Location = New System.Drawing.Point(145, 32)
        Me.cboChannel.Name = "cboChannel"
        Me.cboChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboChannel.Size = New System.Drawing.Size(217, 21)
        Me.cboChannel.TabIndex = 19
        '
        'cmdViewDataGroup
        '
        Me.cmdViewDataGroup.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewDataGroup.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewDataGroup.Enabled = False
        Me.cmdViewDataGroup.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewDataGroup.Location = New System.Drawing.Point(368, 113)
        Me.cmdViewDataGroup.Name = "cmdViewDataGroup"
        Me.cmdViewDataGroup.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewDataGroup.Size = New System.Drawing.Size(45, 21)
        Me.cmdViewDataGroup.TabIndex = 18
        Me.cmdViewDataGroup.Text = "Info"
        Me.cmdViewDataGroup.UseVisualStyleBackColor = False
        '
        'cmdViewBeam
        '
        Me.cmdViewBeam.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewBeam.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewBeam.Enabled = False
        Me.cmdViewBeam.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewBeam.Location = New System.Drawing.Point(368, 59)
        Me.cmdViewBeam.Name = "cmdViewBeam"
        Me.cmdViewBeam.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewBeam.Size = New System.Drawing.Size(45, 21)
        Me.cmdViewBeam.TabIndex = 17
        Me.cmdViewBeam.Text = "Info"
        Me.cmdViewBeam.UseVisualStyleBackColor = False
        '
        'cmdViewChannel
        '
        Me.cmdViewChannel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewChannel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewChannel.Enabled = False
        Me.cmdViewChannel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewChannel.Location = New System.Drawing.Point(368, 32)
        Me.cmdViewChannel.Name = "cmdViewChannel"
        Me.cmdViewChannel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewChannel.Size = New System.Drawing.Size(45, 21)
        Me.cmdViewChannel.TabIndex = 16
        Me.cmdViewChannel.Text = "Info"
        Me.cmdViewChannel.UseVisualStyleBackColor = False
        '
        'cmdViewGate
        '
        Me.cmdViewGate.BackColor = System.Drawing.SystemColors.Control
        Me.cmdViewGate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdViewGate.Enabled = False
        Me.cmdViewGate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdViewGate.Location = New System.Drawing.Point(368, 86)
        Me.cmdViewGate.Name = "cmdViewGate"
        Me.cmdViewGate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdViewGate.Size = New System.Drawing.Size(45, 21)
        Me.cmdViewGate.TabIndex = 15
        Me.cmdViewGate.Text = "Info"
        Me.cmdViewGate.UseVisualStyleBackColor = False
        '
        'cmdReadData
        '
        Me.cmdReadData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReadData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReadData.Enabled = False
        Me.cmdReadData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReadData.Location = New System.Drawing.Point(103, 213)
        Me.cmdReadData.Name = "cmdReadData"
        Me.cmdReadData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReadData.Size = New System.Drawing.Size(100, 25)
        Me.cmdReadData.TabIndex = 7
        Me.cmdReadData.Text = "Read Data"
        Me.cmdReadData.UseVisualStyleBackColor = False
        '
        'cmdReadAScan
        '
        Me.cmdReadAScan.BackColor = System.Drawing.SystemColors.Control
        Me.cmdReadAScan.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdReadAScan.Enabled = False
        Me.cmdReadAScan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdReadAScan.Location = New System.Drawing.Point(209, 213)
        Me.cmdReadAScan.Name = "cmdReadAScan"
        Me.cmdReadAScan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdReadAScan.Size = New System.Drawing.Size(129, 25)
        Me.cmdReadAScan.TabIndex = 6
        Me.cmdReadAScan.Text = "Read AScan"
        Me.cmdReadAScan.UseVisualStyleBackColor = False
        '
        'txtX
        '
        Me.txtX.AcceptsReturn = True
        Me.txtX.BackColor = System.Drawing.SystemColors.Window
        Me.txtX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtX.Enabled = False
        Me.txtX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtX.Location = New System.Drawing.Point(146, 148)
        Me.txtX.MaxLength = 0
        Me.txtX.Name = "txtX"
        Me.txtX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtX.Size = New System.Drawing.Size(57, 20)
        Me.txtX.TabIndex = 5
        Me.txtX.Text = "0"
        '
        'txtY
        '
        Me.txtY.AcceptsReturn = True
        Me.txtY.BackColor = System.Drawing.SystemColors.Window
        Me.txtY.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtY.Enabled = False
        Me.txtY.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtY.Location = New System.Drawing.Point(146, 174)
        Me.txtY.MaxLength = 0
        Me.txtY.Name = "txtY"
        Me.txtY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtY.Size = New System.Drawing.Size(57, 20)
        Me.txtY.TabIndex = 4
        Me.txtY.Text = "0"
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.SystemColors.Control
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(16, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(123, 17)
        Me.Label11.TabIndex = 13
        Me.Label11.Text = "Data Group:"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(16, 86)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(123, 21)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "Gate:"
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.SystemColors.Control
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(16, 59)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(123, 21)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Beam:"
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.SystemColors.Control
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(16, 32)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(123, 21)
        Me.Label8.TabIndex = 10
        Me.Label8.Text = "Channel:"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(17, 148)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(101, 21)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "X position:"
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.SystemColors.Control
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(17, 174)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(98, 21)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Y position:"
        '
        'BrowseTomoviewDataFile
        '
        Me.BrowseTomoviewDataFile.BackColor = System.Drawing.SystemColors.Control
        Me.BrowseTomoviewDataFile.Cursor = System.Windows.Forms.Cursors.Default
        Me.BrowseTomoviewDataFile.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BrowseTomoviewDataFile.Location = New System.Drawing.Point(451, 12)
        Me.BrowseTomoviewDataFile.Name = "BrowseTomoviewDataFile"
        Me.BrowseTomoviewDataFile.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BrowseTomoviewDataFile.Size = New System.Drawing.Size(25, 21)
        Me.BrowseTomoviewDataFile.TabIndex = 2
        Me.BrowseTomoviewDataFile.Text = "..."
        Me.BrowseTomoviewDataFile.UseVisualStyleBackColor = False
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(47, 12)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.ReadOnly = True
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(398, 20)
        Me.txtFileName.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(33, 21)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "File:"
        '
        'VBDataAccess
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(804, 347)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.BrowseTomoviewDataFile)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Label1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(350, 281)
        Me.Name = "VBDataAccess"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "VB Data Access"
        Me.Frame2.ResumeLayout(False)
        Me.Frame2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
