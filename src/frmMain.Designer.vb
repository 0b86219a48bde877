<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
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
	Public WithEvents pollTimer As System.Windows.Forms.Timer
	Public WithEvents txtAn_2 As System.Windows.Forms.TextBox
	Public WithEvents txtAn_1 As System.Windows.Forms.TextBox
	Public WithEvents txtAn_0 As System.Windows.Forms.TextBox
	Public WithEvents _Label9_1 As System.Windows.Forms.Label
	Public WithEvents _Label9_0 As System.Windows.Forms.Label
	Public WithEvents _Label6_0 As System.Windows.Forms.Label
	Public WithEvents Frame6 As System.Windows.Forms.GroupBox
	Public WithEvents chkPoll As System.Windows.Forms.CheckBox
	Public WithEvents txtPort As System.Windows.Forms.TextBox
	Public WithEvents txtAddr As System.Windows.Forms.TextBox
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	Public WithEvents txtRX As System.Windows.Forms.TextBox
	Public WithEvents txtTX As System.Windows.Forms.TextBox
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Frame4 As System.Windows.Forms.GroupBox
	Public WithEvents Shape2_4 As System.Windows.Forms.Label
	Public WithEvents Shape2_3 As System.Windows.Forms.Label
	Public WithEvents Shape2_2 As System.Windows.Forms.Label
	Public WithEvents Shape2_1 As System.Windows.Forms.Label
	Public WithEvents _Label3_12 As System.Windows.Forms.Label
	Public WithEvents _Label3_11 As System.Windows.Forms.Label
	Public WithEvents _Label3_10 As System.Windows.Forms.Label
	Public WithEvents _Label3_9 As System.Windows.Forms.Label
	Public WithEvents Frame3 As System.Windows.Forms.GroupBox
	Public WithEvents btn8OFF As System.Windows.Forms.Button
	Public WithEvents btn8ON As System.Windows.Forms.Button
	Public WithEvents btn7OFF As System.Windows.Forms.Button
	Public WithEvents btn7ON As System.Windows.Forms.Button
	Public WithEvents btn6OFF As System.Windows.Forms.Button
	Public WithEvents btn5OFF As System.Windows.Forms.Button
	Public WithEvents btn4OFF As System.Windows.Forms.Button
	Public WithEvents btn3OFF As System.Windows.Forms.Button
	Public WithEvents btn2OFF As System.Windows.Forms.Button
	Public WithEvents btn1OFF As System.Windows.Forms.Button
	Public WithEvents btnAllOFF As System.Windows.Forms.Button
	Public WithEvents btn6ON As System.Windows.Forms.Button
	Public WithEvents btn5ON As System.Windows.Forms.Button
	Public WithEvents btn4ON As System.Windows.Forms.Button
	Public WithEvents btn3ON As System.Windows.Forms.Button
	Public WithEvents btn2ON As System.Windows.Forms.Button
	Public WithEvents btn1ON As System.Windows.Forms.Button
	Public WithEvents btnAllON As System.Windows.Forms.Button
	Public WithEvents Shape1_8 As System.Windows.Forms.Label
	Public WithEvents Shape1_7 As System.Windows.Forms.Label
	Public WithEvents Shape1_6 As System.Windows.Forms.Label
	Public WithEvents Shape1_5 As System.Windows.Forms.Label
	Public WithEvents Shape1_4 As System.Windows.Forms.Label
	Public WithEvents Shape1_3 As System.Windows.Forms.Label
	Public WithEvents Shape1_2 As System.Windows.Forms.Label
	Public WithEvents Shape1_1 As System.Windows.Forms.Label
	Public WithEvents _Label3_6 As System.Windows.Forms.Label
	Public WithEvents _Label3_5 As System.Windows.Forms.Label
	Public WithEvents _Label3_4 As System.Windows.Forms.Label
	Public WithEvents _Label3_3 As System.Windows.Forms.Label
	Public WithEvents _Label3_2 As System.Windows.Forms.Label
	Public WithEvents _Label3_1 As System.Windows.Forms.Label
	Public WithEvents _Label3_0 As System.Windows.Forms.Label
	Public WithEvents _Label3_8 As System.Windows.Forms.Label
	Public WithEvents _Label3_7 As System.Windows.Forms.Label
	Public WithEvents Frame2 As System.Windows.Forms.GroupBox
	Public WithEvents Label10 As System.Windows.Forms.Label
	Public WithEvents Label3 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label6 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents Label9 As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pollTimer = New System.Windows.Forms.Timer(Me.components)
        Me.Frame6 = New System.Windows.Forms.GroupBox()
        Me.ProgressBar3 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar2 = New System.Windows.Forms.ProgressBar()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.txtAn_2 = New System.Windows.Forms.TextBox()
        Me.txtAn_1 = New System.Windows.Forms.TextBox()
        Me.txtAn_0 = New System.Windows.Forms.TextBox()
        Me._Label9_1 = New System.Windows.Forms.Label()
        Me._Label9_0 = New System.Windows.Forms.Label()
        Me._Label6_0 = New System.Windows.Forms.Label()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.chkPoll = New System.Windows.Forms.CheckBox()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.txtAddr = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.CloseSocket = New System.Windows.Forms.Button()
        Me.OpenSocket = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Frame4 = New System.Windows.Forms.GroupBox()
        Me.txtRX = New System.Windows.Forms.TextBox()
        Me.txtTX = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Frame3 = New System.Windows.Forms.GroupBox()
        Me.Shape2_4 = New System.Windows.Forms.Label()
        Me.Shape2_3 = New System.Windows.Forms.Label()
        Me.Shape2_2 = New System.Windows.Forms.Label()
        Me.Shape2_1 = New System.Windows.Forms.Label()
        Me._Label3_12 = New System.Windows.Forms.Label()
        Me._Label3_11 = New System.Windows.Forms.Label()
        Me._Label3_10 = New System.Windows.Forms.Label()
        Me._Label3_9 = New System.Windows.Forms.Label()
        Me.Frame2 = New System.Windows.Forms.GroupBox()
        Me.btn8OFF = New System.Windows.Forms.Button()
        Me.btn8ON = New System.Windows.Forms.Button()
        Me.btn7OFF = New System.Windows.Forms.Button()
        Me.btn7ON = New System.Windows.Forms.Button()
        Me.btn6OFF = New System.Windows.Forms.Button()
        Me.btn5OFF = New System.Windows.Forms.Button()
        Me.btn4OFF = New System.Windows.Forms.Button()
        Me.btn3OFF = New System.Windows.Forms.Button()
        Me.btn2OFF = New System.Windows.Forms.Button()
        Me.btn1OFF = New System.Windows.Forms.Button()
        Me.btnAllOFF = New System.Windows.Forms.Button()
        Me.btn6ON = New System.Windows.Forms.Button()
        Me.btn5ON = New System.Windows.Forms.Button()
        Me.btn4ON = New System.Windows.Forms.Button()
        Me.btn3ON = New System.Windows.Forms.Button()
        Me.btn2ON = New System.Windows.Forms.Button()
        Me.btn1ON = New System.Windows.Forms.Button()
        Me.btnAllON = New System.Windows.Forms.Button()
        Me.Shape1_8 = New System.Windows.Forms.Label()
        Me.Shape1_7 = New System.Windows.Forms.Label()
        Me.Shape1_6 = New System.Windows.Forms.Label()
        Me.Shape1_5 = New System.Windows.Forms.Label()
        Me.Shape1_4 = New System.Windows.Forms.Label()
        Me.Shape1_3 = New System.Windows.Forms.Label()
        Me.Shape1_2 = New System.Windows.Forms.Label()
        Me.Shape1_1 = New System.Windows.Forms.Label()
        Me._Label3_6 = New System.Windows.Forms.Label()
        Me._Label3_5 = New System.Windows.Forms.Label()
        Me._Label3_4 = New System.Windows.Forms.Label()
        Me._Label3_3 = New System.Windows.Forms.Label()
        Me._Label3_2 = New System.Windows.Forms.Label()
        Me._Label3_1 = New System.Windows.Forms.Label()
        Me._Label3_0 = New System.Windows.Forms.Label()
        Me._Label3_8 = New System.Windows.Forms.Label()
        Me._Label3_7 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label3 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label6 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.Label9 = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.WebBrowser1 = New System.Windows.Forms.WebBrowser()
        Me.webpage_address = New System.Windows.Forms.TextBox()
        Me.Refresh = New System.Windows.Forms.Button()
        Me.navigate = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Frame6.SuspendLayout()
        Me.Frame1.SuspendLayout()
        Me.Frame4.SuspendLayout()
        Me.Frame3.SuspendLayout()
        Me.Frame2.SuspendLayout()
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pollTimer
        '
        Me.pollTimer.Enabled = True
        Me.pollTimer.Interval = 200
        '
        'Frame6
        '
        Me.Frame6.BackColor = System.Drawing.SystemColors.Control
        Me.Frame6.Controls.Add(Me.ProgressBar3)
        Me.Frame6.Controls.Add(Me.ProgressBar2)
        Me.Frame6.Controls.Add(Me.ProgressBar1)
        Me.Frame6.Controls.Add(Me.txtAn_2)
        Me.Frame6.Controls.Add(Me.txtAn_1)
        Me.Frame6.Controls.Add(Me.txtAn_0)
        Me.Frame6.Controls.Add(Me._Label9_1)
        Me.Frame6.Controls.Add(Me._Label9_0)
        Me.Frame6.Controls.Add(Me._Label6_0)
        Me.Frame6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame6.Location = New System.Drawing.Point(11, 259)
        Me.Frame6.Name = "Frame6"
        Me.Frame6.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame6.Size = New System.Drawing.Size(257, 97)
        Me.Frame6.TabIndex = 37
        Me.Frame6.TabStop = False
        Me.Frame6.Text = "Analog Inputs"
        '
        'ProgressBar3
        '
        Me.ProgressBar3.Location = New System.Drawing.Point(71, 64)
        Me.ProgressBar3.Maximum = 1023
        Me.ProgressBar3.Name = "ProgressBar3"
        Me.ProgressBar3.Size = New System.Drawing.Size(177, 19)
        Me.ProgressBar3.TabIndex = 61
        Me.ProgressBar3.Value = 512
        '
        'ProgressBar2
        '
        Me.ProgressBar2.Location = New System.Drawing.Point(72, 40)
        Me.ProgressBar2.Maximum = 1023
        Me.ProgressBar2.Name = "ProgressBar2"
        Me.ProgressBar2.Size = New System.Drawing.Size(177, 19)
        Me.ProgressBar2.TabIndex = 60
        Me.ProgressBar2.Value = 512
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(71, 16)
        Me.ProgressBar1.Maximum = 1023
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(177, 19)
        Me.ProgressBar1.TabIndex = 59
        Me.ProgressBar1.Value = 512
        '
        'txtAn_2
        '
        Me.txtAn_2.AcceptsReturn = True
        Me.txtAn_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAn_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAn_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAn_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAn_2.Location = New System.Drawing.Point(24, 64)
        Me.txtAn_2.MaxLength = 0
        Me.txtAn_2.Name = "txtAn_2"
        Me.txtAn_2.ReadOnly = True
        Me.txtAn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAn_2.Size = New System.Drawing.Size(41, 20)
        Me.txtAn_2.TabIndex = 43
        Me.txtAn_2.Text = "0"
        Me.txtAn_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAn_1
        '
        Me.txtAn_1.AcceptsReturn = True
        Me.txtAn_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAn_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAn_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAn_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAn_1.Location = New System.Drawing.Point(24, 40)
        Me.txtAn_1.MaxLength = 0
        Me.txtAn_1.Name = "txtAn_1"
        Me.txtAn_1.ReadOnly = True
        Me.txtAn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAn_1.Size = New System.Drawing.Size(41, 20)
        Me.txtAn_1.TabIndex = 39
        Me.txtAn_1.Text = "0"
        Me.txtAn_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAn_0
        '
        Me.txtAn_0.AcceptsReturn = True
        Me.txtAn_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtAn_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAn_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAn_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAn_0.Location = New System.Drawing.Point(24, 16)
        Me.txtAn_0.MaxLength = 0
        Me.txtAn_0.Name = "txtAn_0"
        Me.txtAn_0.ReadOnly = True
        Me.txtAn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAn_0.Size = New System.Drawing.Size(41, 20)
        Me.txtAn_0.TabIndex = 38
        Me.txtAn_0.Text = "0"
        Me.txtAn_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        '_Label9_1
        '
        Me._Label9_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_1, CType(1, Short))
        Me._Label9_1.Location = New System.Drawing.Point(8, 64)
        Me._Label9_1.Name = "_Label9_1"
        Me._Label9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_1.Size = New System.Drawing.Size(17, 17)
        Me._Label9_1.TabIndex = 44
        Me._Label9_1.Text = "3:"
        '
        '_Label9_0
        '
        Me._Label9_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label9_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label9_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label9_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.SetIndex(Me._Label9_0, CType(0, Short))
        Me._Label9_0.Location = New System.Drawing.Point(8, 40)
        Me._Label9_0.Name = "_Label9_0"
        Me._Label9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label9_0.Size = New System.Drawing.Size(17, 17)
        Me._Label9_0.TabIndex = 41
        Me._Label9_0.Text = "2:"
        '
        '_Label6_0
        '
        Me._Label6_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label6_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label6_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.SetIndex(Me._Label6_0, CType(0, Short))
        Me._Label6_0.Location = New System.Drawing.Point(8, 16)
        Me._Label6_0.Name = "_Label6_0"
        Me._Label6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label6_0.Size = New System.Drawing.Size(17, 17)
        Me._Label6_0.TabIndex = 40
        Me._Label6_0.Text = "1:"
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.Button2)
        Me.Frame1.Controls.Add(Me.Button1)
        Me.Frame1.Controls.Add(Me.chkPoll)
        Me.Frame1.Controls.Add(Me.txtPort)
        Me.Frame1.Controls.Add(Me.txtAddr)
        Me.Frame1.Controls.Add(Me.Label1)
        Me.Frame1.Controls.Add(Me.Label2)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(8, 8)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(428, 63)
        Me.Frame1.TabIndex = 0
        Me.Frame1.TabStop = False
        Me.Frame1.Text = "Modbus RTU"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(132, 16)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(60, 18)
        Me.Button1.TabIndex = 52
        Me.Button1.Text = "Open"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'chkPoll
        '
        Me.chkPoll.BackColor = System.Drawing.SystemColors.Control
        Me.chkPoll.Checked = True
        Me.chkPoll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkPoll.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPoll.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPoll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPoll.Location = New System.Drawing.Point(371, 28)
        Me.chkPoll.Name = "chkPoll"
        Me.chkPoll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPoll.Size = New System.Drawing.Size(49, 17)
        Me.chkPoll.TabIndex = 51
        Me.chkPoll.Text = "Poll"
        Me.chkPoll.UseVisualStyleBackColor = False
        '
        'txtPort
        '
        Me.txtPort.AcceptsReturn = True
        Me.txtPort.BackColor = System.Drawing.SystemColors.Window
        Me.txtPort.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPort.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPort.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPort.Location = New System.Drawing.Point(75, 24)
        Me.txtPort.MaxLength = 0
        Me.txtPort.Name = "txtPort"
        Me.txtPort.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPort.Size = New System.Drawing.Size(41, 20)
        Me.txtPort.TabIndex = 2
        Me.txtPort.Text = "4"
        Me.txtPort.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAddr
        '
        Me.txtAddr.AcceptsReturn = True
        Me.txtAddr.BackColor = System.Drawing.SystemColors.Window
        Me.txtAddr.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAddr.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAddr.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAddr.Location = New System.Drawing.Point(279, 27)
        Me.txtAddr.MaxLength = 0
        Me.txtAddr.Name = "txtAddr"
        Me.txtAddr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAddr.Size = New System.Drawing.Size(33, 20)
        Me.txtAddr.TabIndex = 1
        Me.txtAddr.Text = "1"
        Me.txtAddr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.SystemColors.Control
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(4, 27)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(61, 17)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "COM Port:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.SystemColors.Control
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(211, 28)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(49, 17)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Address:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(59, 14)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "IP Address"
        '
        'CloseSocket
        '
        Me.CloseSocket.Location = New System.Drawing.Point(319, 20)
        Me.CloseSocket.Name = "CloseSocket"
        Me.CloseSocket.Size = New System.Drawing.Size(97, 20)
        Me.CloseSocket.TabIndex = 51
        Me.CloseSocket.Text = "Close Socket"
        Me.CloseSocket.UseVisualStyleBackColor = True
        '
        'OpenSocket
        '
        Me.OpenSocket.Location = New System.Drawing.Point(207, 20)
        Me.OpenSocket.Name = "OpenSocket"
        Me.OpenSocket.Size = New System.Drawing.Size(89, 20)
        Me.OpenSocket.TabIndex = 47
        Me.OpenSocket.Text = "Open Socket"
        Me.OpenSocket.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(93, 23)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(94, 20)
        Me.TextBox1.TabIndex = 44
        Me.TextBox1.Text = "192.168.1.100"
        '
        'Frame4
        '
        Me.Frame4.BackColor = System.Drawing.SystemColors.Control
        Me.Frame4.Controls.Add(Me.txtRX)
        Me.Frame4.Controls.Add(Me.txtTX)
        Me.Frame4.Controls.Add(Me.Label5)
        Me.Frame4.Controls.Add(Me.Label4)
        Me.Frame4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame4.Location = New System.Drawing.Point(10, 140)
        Me.Frame4.Name = "Frame4"
        Me.Frame4.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame4.Size = New System.Drawing.Size(425, 113)
        Me.Frame4.TabIndex = 32
        Me.Frame4.TabStop = False
        Me.Frame4.Text = "Comms"
        '
        'txtRX
        '
        Me.txtRX.AcceptsReturn = True
        Me.txtRX.BackColor = System.Drawing.SystemColors.Window
        Me.txtRX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRX.Location = New System.Drawing.Point(32, 56)
        Me.txtRX.MaxLength = 0
        Me.txtRX.Multiline = True
        Me.txtRX.Name = "txtRX"
        Me.txtRX.ReadOnly = True
        Me.txtRX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRX.Size = New System.Drawing.Size(377, 43)
        Me.txtRX.TabIndex = 36
        '
        'txtTX
        '
        Me.txtTX.AcceptsReturn = True
        Me.txtTX.BackColor = System.Drawing.SystemColors.Window
        Me.txtTX.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTX.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTX.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTX.Location = New System.Drawing.Point(32, 24)
        Me.txtTX.MaxLength = 0
        Me.txtTX.Name = "txtTX"
        Me.txtTX.ReadOnly = True
        Me.txtTX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTX.Size = New System.Drawing.Size(377, 20)
        Me.txtTX.TabIndex = 33
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Control
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(8, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(25, 17)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "RX:"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.SystemColors.Control
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(8, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(25, 17)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "TX:"
        '
        'Frame3
        '
        Me.Frame3.BackColor = System.Drawing.SystemColors.Control
        Me.Frame3.Controls.Add(Me.Shape2_4)
        Me.Frame3.Controls.Add(Me.Shape2_3)
        Me.Frame3.Controls.Add(Me.Shape2_2)
        Me.Frame3.Controls.Add(Me.Shape2_1)
        Me.Frame3.Controls.Add(Me._Label3_12)
        Me.Frame3.Controls.Add(Me._Label3_11)
        Me.Frame3.Controls.Add(Me._Label3_10)
        Me.Frame3.Controls.Add(Me._Label3_9)
        Me.Frame3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame3.Location = New System.Drawing.Point(12, 362)
        Me.Frame3.Name = "Frame3"
        Me.Frame3.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame3.Size = New System.Drawing.Size(257, 97)
        Me.Frame3.TabIndex = 27
        Me.Frame3.TabStop = False
        Me.Frame3.Text = "Digital Inputs"
        '
        'Shape2_4
        '
        Me.Shape2_4.BackColor = System.Drawing.Color.Red
        Me.Shape2_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape2_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape2_4.Location = New System.Drawing.Point(152, 48)
        Me.Shape2_4.Name = "Shape2_4"
        Me.Shape2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2_4.Size = New System.Drawing.Size(25, 17)
        Me.Shape2_4.TabIndex = 62
        '
        'Shape2_3
        '
        Me.Shape2_3.BackColor = System.Drawing.Color.Red
        Me.Shape2_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape2_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape2_3.Location = New System.Drawing.Point(128, 48)
        Me.Shape2_3.Name = "Shape2_3"
        Me.Shape2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2_3.Size = New System.Drawing.Size(25, 17)
        Me.Shape2_3.TabIndex = 61
        '
        'Shape2_2
        '
        Me.Shape2_2.BackColor = System.Drawing.Color.Red
        Me.Shape2_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape2_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape2_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape2_2.Location = New System.Drawing.Point(104, 48)
        Me.Shape2_2.Name = "Shape2_2"
        Me.Shape2_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2_2.Size = New System.Drawing.Size(25, 17)
        Me.Shape2_2.TabIndex = 60
        '
        'Shape2_1
        '
        Me.Shape2_1.BackColor = System.Drawing.Color.Red
        Me.Shape2_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape2_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape2_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape2_1.Location = New System.Drawing.Point(80, 48)
        Me.Shape2_1.Name = "Shape2_1"
        Me.Shape2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape2_1.Size = New System.Drawing.Size(25, 17)
        Me.Shape2_1.TabIndex = 59
        '
        '_Label3_12
        '
        Me._Label3_12.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_12.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_12.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_12, CType(12, Short))
        Me._Label3_12.Location = New System.Drawing.Point(80, 32)
        Me._Label3_12.Name = "_Label3_12"
        Me._Label3_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_12.Size = New System.Drawing.Size(25, 17)
        Me._Label3_12.TabIndex = 31
        Me._Label3_12.Text = "1"
        Me._Label3_12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_11
        '
        Me._Label3_11.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_11.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_11.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_11, CType(11, Short))
        Me._Label3_11.Location = New System.Drawing.Point(104, 32)
        Me._Label3_11.Name = "_Label3_11"
        Me._Label3_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_11.Size = New System.Drawing.Size(25, 17)
        Me._Label3_11.TabIndex = 30
        Me._Label3_11.Text = "2"
        Me._Label3_11.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_10
        '
        Me._Label3_10.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_10.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_10.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_10, CType(10, Short))
        Me._Label3_10.Location = New System.Drawing.Point(128, 32)
        Me._Label3_10.Name = "_Label3_10"
        Me._Label3_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_10.Size = New System.Drawing.Size(25, 17)
        Me._Label3_10.TabIndex = 29
        Me._Label3_10.Text = "3"
        Me._Label3_10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        '_Label3_9
        '
        Me._Label3_9.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_9.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_9.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_9, CType(9, Short))
        Me._Label3_9.Location = New System.Drawing.Point(152, 32)
        Me._Label3_9.Name = "_Label3_9"
        Me._Label3_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_9.Size = New System.Drawing.Size(25, 17)
        Me._Label3_9.TabIndex = 28
        Me._Label3_9.Text = "4"
        Me._Label3_9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Frame2
        '
        Me.Frame2.BackColor = System.Drawing.SystemColors.Control
        Me.Frame2.Controls.Add(Me.btn8OFF)
        Me.Frame2.Controls.Add(Me.btn8ON)
        Me.Frame2.Controls.Add(Me.btn7OFF)
        Me.Frame2.Controls.Add(Me.btn7ON)
        Me.Frame2.Controls.Add(Me.btn6OFF)
        Me.Frame2.Controls.Add(Me.btn5OFF)
        Me.Frame2.Controls.Add(Me.btn4OFF)
        Me.Frame2.Controls.Add(Me.btn3OFF)
        Me.Frame2.Controls.Add(Me.btn2OFF)
        Me.Frame2.Controls.Add(Me.btn1OFF)
        Me.Frame2.Controls.Add(Me.btnAllOFF)
        Me.Frame2.Controls.Add(Me.btn6ON)
        Me.Frame2.Controls.Add(Me.btn5ON)
        Me.Frame2.Controls.Add(Me.btn4ON)
        Me.Frame2.Controls.Add(Me.btn3ON)
        Me.Frame2.Controls.Add(Me.btn2ON)
        Me.Frame2.Controls.Add(Me.btn1ON)
        Me.Frame2.Controls.Add(Me.btnAllON)
        Me.Frame2.Controls.Add(Me.Shape1_8)
        Me.Frame2.Controls.Add(Me.Shape1_7)
        Me.Frame2.Controls.Add(Me.Shape1_6)
        Me.Frame2.Controls.Add(Me.Shape1_5)
        Me.Frame2.Controls.Add(Me.Shape1_4)
        Me.Frame2.Controls.Add(Me.Shape1_3)
        Me.Frame2.Controls.Add(Me.Shape1_2)
        Me.Frame2.Controls.Add(Me.Shape1_1)
        Me.Frame2.Controls.Add(Me._Label3_6)
        Me.Frame2.Controls.Add(Me._Label3_5)
        Me.Frame2.Controls.Add(Me._Label3_4)
        Me.Frame2.Controls.Add(Me._Label3_3)
        Me.Frame2.Controls.Add(Me._Label3_2)
        Me.Frame2.Controls.Add(Me._Label3_1)
        Me.Frame2.Controls.Add(Me._Label3_0)
        Me.Frame2.Controls.Add(Me._Label3_8)
        Me.Frame2.Controls.Add(Me._Label3_7)
        Me.Frame2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame2.Location = New System.Drawing.Point(275, 259)
        Me.Frame2.Name = "Frame2"
        Me.Frame2.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame2.Size = New System.Drawing.Size(161, 201)
        Me.Frame2.TabIndex = 5
        Me.Frame2.TabStop = False
        Me.Frame2.Text = "Relays"
        '
        'btn8OFF
        '
        Me.btn8OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn8OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn8OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn8OFF.Location = New System.Drawing.Point(104, 160)
        Me.btn8OFF.Name = "btn8OFF"
        Me.btn8OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn8OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn8OFF.TabIndex = 48
        Me.btn8OFF.Text = "OFF"
        Me.btn8OFF.UseVisualStyleBackColor = False
        '
        'btn8ON
        '
        Me.btn8ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn8ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn8ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn8ON.Location = New System.Drawing.Point(64, 160)
        Me.btn8ON.Name = "btn8ON"
        Me.btn8ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn8ON.Size = New System.Drawing.Size(41, 17)
        Me.btn8ON.TabIndex = 49
        Me.btn8ON.Text = "ON"
        Me.btn8ON.UseVisualStyleBackColor = False
        '
        'btn7OFF
        '
        Me.btn7OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn7OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn7OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn7OFF.Location = New System.Drawing.Point(104, 144)
        Me.btn7OFF.Name = "btn7OFF"
        Me.btn7OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn7OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn7OFF.TabIndex = 45
        Me.btn7OFF.Text = "OFF"
        Me.btn7OFF.UseVisualStyleBackColor = False
        '
        'btn7ON
        '
        Me.btn7ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn7ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn7ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn7ON.Location = New System.Drawing.Point(64, 144)
        Me.btn7ON.Name = "btn7ON"
        Me.btn7ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn7ON.Size = New System.Drawing.Size(41, 17)
        Me.btn7ON.TabIndex = 46
        Me.btn7ON.Text = "ON"
        Me.btn7ON.UseVisualStyleBackColor = False
        '
        'btn6OFF
        '
        Me.btn6OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn6OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn6OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn6OFF.Location = New System.Drawing.Point(104, 128)
        Me.btn6OFF.Name = "btn6OFF"
        Me.btn6OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn6OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn6OFF.TabIndex = 19
        Me.btn6OFF.Text = "OFF"
        Me.btn6OFF.UseVisualStyleBackColor = False
        '
        'btn5OFF
        '
        Me.btn5OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn5OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn5OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn5OFF.Location = New System.Drawing.Point(104, 112)
        Me.btn5OFF.Name = "btn5OFF"
        Me.btn5OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn5OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn5OFF.TabIndex = 18
        Me.btn5OFF.Text = "OFF"
        Me.btn5OFF.UseVisualStyleBackColor = False
        '
        'btn4OFF
        '
        Me.btn4OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn4OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn4OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn4OFF.Location = New System.Drawing.Point(104, 96)
        Me.btn4OFF.Name = "btn4OFF"
        Me.btn4OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn4OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn4OFF.TabIndex = 17
        Me.btn4OFF.Text = "OFF"
        Me.btn4OFF.UseVisualStyleBackColor = False
        '
        'btn3OFF
        '
        Me.btn3OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn3OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn3OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn3OFF.Location = New System.Drawing.Point(104, 80)
        Me.btn3OFF.Name = "btn3OFF"
        Me.btn3OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn3OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn3OFF.TabIndex = 16
        Me.btn3OFF.Text = "OFF"
        Me.btn3OFF.UseVisualStyleBackColor = False
        '
        'btn2OFF
        '
        Me.btn2OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn2OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn2OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn2OFF.Location = New System.Drawing.Point(104, 64)
        Me.btn2OFF.Name = "btn2OFF"
        Me.btn2OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn2OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn2OFF.TabIndex = 15
        Me.btn2OFF.Text = "OFF"
        Me.btn2OFF.UseVisualStyleBackColor = False
        '
        'btn1OFF
        '
        Me.btn1OFF.BackColor = System.Drawing.SystemColors.Control
        Me.btn1OFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn1OFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1OFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn1OFF.Location = New System.Drawing.Point(104, 48)
        Me.btn1OFF.Name = "btn1OFF"
        Me.btn1OFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn1OFF.Size = New System.Drawing.Size(41, 17)
        Me.btn1OFF.TabIndex = 14
        Me.btn1OFF.Text = "OFF"
        Me.btn1OFF.UseVisualStyleBackColor = False
        '
        'btnAllOFF
        '
        Me.btnAllOFF.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllOFF.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAllOFF.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllOFF.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAllOFF.Location = New System.Drawing.Point(104, 32)
        Me.btnAllOFF.Name = "btnAllOFF"
        Me.btnAllOFF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAllOFF.Size = New System.Drawing.Size(41, 17)
        Me.btnAllOFF.TabIndex = 13
        Me.btnAllOFF.Text = "OFF"
        Me.btnAllOFF.UseVisualStyleBackColor = False
        '
        'btn6ON
        '
        Me.btn6ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn6ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn6ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn6ON.Location = New System.Drawing.Point(64, 128)
        Me.btn6ON.Name = "btn6ON"
        Me.btn6ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn6ON.Size = New System.Drawing.Size(41, 17)
        Me.btn6ON.TabIndex = 12
        Me.btn6ON.Text = "ON"
        Me.btn6ON.UseVisualStyleBackColor = False
        '
        'btn5ON
        '
        Me.btn5ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn5ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn5ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn5ON.Location = New System.Drawing.Point(64, 112)
        Me.btn5ON.Name = "btn5ON"
        Me.btn5ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn5ON.Size = New System.Drawing.Size(41, 17)
        Me.btn5ON.TabIndex = 11
        Me.btn5ON.Text = "ON"
        Me.btn5ON.UseVisualStyleBackColor = False
        '
        'btn4ON
        '
        Me.btn4ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn4ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn4ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn4ON.Location = New System.Drawing.Point(64, 96)
        Me.btn4ON.Name = "btn4ON"
        Me.btn4ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn4ON.Size = New System.Drawing.Size(41, 17)
        Me.btn4ON.TabIndex = 10
        Me.btn4ON.Text = "ON"
        Me.btn4ON.UseVisualStyleBackColor = False
        '
        'btn3ON
        '
        Me.btn3ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn3ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn3ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn3ON.Location = New System.Drawing.Point(64, 80)
        Me.btn3ON.Name = "btn3ON"
        Me.btn3ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn3ON.Size = New System.Drawing.Size(41, 17)
        Me.btn3ON.TabIndex = 9
        Me.btn3ON.Text = "ON"
        Me.btn3ON.UseVisualStyleBackColor = False
        '
        'btn2ON
        '
        Me.btn2ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn2ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn2ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn2ON.Location = New System.Drawing.Point(64, 64)
        Me.btn2ON.Name = "btn2ON"
        Me.btn2ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn2ON.Size = New System.Drawing.Size(41, 17)
        Me.btn2ON.TabIndex = 8
        Me.btn2ON.Text = "ON"
        Me.btn2ON.UseVisualStyleBackColor = False
        '
        'btn1ON
        '
        Me.btn1ON.BackColor = System.Drawing.SystemColors.Control
        Me.btn1ON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btn1ON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1ON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btn1ON.Location = New System.Drawing.Point(64, 48)
        Me.btn1ON.Name = "btn1ON"
        Me.btn1ON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btn1ON.Size = New System.Drawing.Size(41, 17)
        Me.btn1ON.TabIndex = 7
        Me.btn1ON.Text = "ON"
        Me.btn1ON.UseVisualStyleBackColor = False
        '
        'btnAllON
        '
        Me.btnAllON.BackColor = System.Drawing.SystemColors.Control
        Me.btnAllON.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnAllON.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAllON.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnAllON.Location = New System.Drawing.Point(64, 32)
        Me.btnAllON.Name = "btnAllON"
        Me.btnAllON.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnAllON.Size = New System.Drawing.Size(41, 17)
        Me.btnAllON.TabIndex = 6
        Me.btnAllON.Text = "ON"
        Me.btnAllON.UseVisualStyleBackColor = False
        '
        'Shape1_8
        '
        Me.Shape1_8.BackColor = System.Drawing.Color.Red
        Me.Shape1_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_8.Location = New System.Drawing.Point(32, 160)
        Me.Shape1_8.Name = "Shape1_8"
        Me.Shape1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_8.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_8.TabIndex = 70
        '
        'Shape1_7
        '
        Me.Shape1_7.BackColor = System.Drawing.Color.Red
        Me.Shape1_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_7.Location = New System.Drawing.Point(32, 144)
        Me.Shape1_7.Name = "Shape1_7"
        Me.Shape1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_7.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_7.TabIndex = 69
        '
        'Shape1_6
        '
        Me.Shape1_6.BackColor = System.Drawing.Color.Red
        Me.Shape1_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_6.Location = New System.Drawing.Point(32, 128)
        Me.Shape1_6.Name = "Shape1_6"
        Me.Shape1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_6.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_6.TabIndex = 68
        '
        'Shape1_5
        '
        Me.Shape1_5.BackColor = System.Drawing.Color.Red
        Me.Shape1_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_5.Location = New System.Drawing.Point(32, 112)
        Me.Shape1_5.Name = "Shape1_5"
        Me.Shape1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_5.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_5.TabIndex = 67
        '
        'Shape1_4
        '
        Me.Shape1_4.BackColor = System.Drawing.Color.Red
        Me.Shape1_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_4.Location = New System.Drawing.Point(32, 96)
        Me.Shape1_4.Name = "Shape1_4"
        Me.Shape1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_4.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_4.TabIndex = 66
        '
        'Shape1_3
        '
        Me.Shape1_3.BackColor = System.Drawing.Color.Red
        Me.Shape1_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_3.Location = New System.Drawing.Point(32, 80)
        Me.Shape1_3.Name = "Shape1_3"
        Me.Shape1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_3.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_3.TabIndex = 65
        '
        'Shape1_2
        '
        Me.Shape1_2.BackColor = System.Drawing.Color.Red
        Me.Shape1_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_2.Location = New System.Drawing.Point(32, 64)
        Me.Shape1_2.Name = "Shape1_2"
        Me.Shape1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_2.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_2.TabIndex = 64
        '
        'Shape1_1
        '
        Me.Shape1_1.BackColor = System.Drawing.Color.Red
        Me.Shape1_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Shape1_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Shape1_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Shape1_1.Location = New System.Drawing.Point(32, 48)
        Me.Shape1_1.Name = "Shape1_1"
        Me.Shape1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Shape1_1.Size = New System.Drawing.Size(25, 17)
        Me.Shape1_1.TabIndex = 63
        '
        '_Label3_6
        '
        Me._Label3_6.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_6.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_6, CType(6, Short))
        Me._Label3_6.Location = New System.Drawing.Point(16, 128)
        Me._Label3_6.Name = "_Label3_6"
        Me._Label3_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_6.Size = New System.Drawing.Size(17, 17)
        Me._Label3_6.TabIndex = 26
        Me._Label3_6.Text = "6"
        '
        '_Label3_5
        '
        Me._Label3_5.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_5.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_5, CType(5, Short))
        Me._Label3_5.Location = New System.Drawing.Point(16, 112)
        Me._Label3_5.Name = "_Label3_5"
        Me._Label3_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_5.Size = New System.Drawing.Size(17, 17)
        Me._Label3_5.TabIndex = 25
        Me._Label3_5.Text = "5"
        '
        '_Label3_4
        '
        Me._Label3_4.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_4.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_4, CType(4, Short))
        Me._Label3_4.Location = New System.Drawing.Point(16, 96)
        Me._Label3_4.Name = "_Label3_4"
        Me._Label3_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_4.Size = New System.Drawing.Size(17, 17)
        Me._Label3_4.TabIndex = 24
        Me._Label3_4.Text = "4"
        '
        '_Label3_3
        '
        Me._Label3_3.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_3, CType(3, Short))
        Me._Label3_3.Location = New System.Drawing.Point(16, 80)
        Me._Label3_3.Name = "_Label3_3"
        Me._Label3_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_3.Size = New System.Drawing.Size(17, 17)
        Me._Label3_3.TabIndex = 23
        Me._Label3_3.Text = "3"
        '
        '_Label3_2
        '
        Me._Label3_2.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_2, CType(2, Short))
        Me._Label3_2.Location = New System.Drawing.Point(16, 64)
        Me._Label3_2.Name = "_Label3_2"
        Me._Label3_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_2.Size = New System.Drawing.Size(17, 17)
        Me._Label3_2.TabIndex = 22
        Me._Label3_2.Text = "2"
        '
        '_Label3_1
        '
        Me._Label3_1.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_1, CType(1, Short))
        Me._Label3_1.Location = New System.Drawing.Point(16, 48)
        Me._Label3_1.Name = "_Label3_1"
        Me._Label3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_1.Size = New System.Drawing.Size(17, 17)
        Me._Label3_1.TabIndex = 21
        Me._Label3_1.Text = "1"
        '
        '_Label3_0
        '
        Me._Label3_0.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_0.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_0, CType(0, Short))
        Me._Label3_0.Location = New System.Drawing.Point(16, 31)
        Me._Label3_0.Name = "_Label3_0"
        Me._Label3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_0.Size = New System.Drawing.Size(29, 17)
        Me._Label3_0.TabIndex = 20
        Me._Label3_0.Text = "All"
        '
        '_Label3_8
        '
        Me._Label3_8.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_8.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_8, CType(8, Short))
        Me._Label3_8.Location = New System.Drawing.Point(16, 160)
        Me._Label3_8.Name = "_Label3_8"
        Me._Label3_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_8.Size = New System.Drawing.Size(17, 17)
        Me._Label3_8.TabIndex = 50
        Me._Label3_8.Text = "8"
        '
        '_Label3_7
        '
        Me._Label3_7.BackColor = System.Drawing.SystemColors.Control
        Me._Label3_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._Label3_7.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._Label3_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.SetIndex(Me._Label3_7, CType(7, Short))
        Me._Label3_7.Location = New System.Drawing.Point(16, 144)
        Me._Label3_7.Name = "_Label3_7"
        Me._Label3_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._Label3_7.Size = New System.Drawing.Size(17, 17)
        Me._Label3_7.TabIndex = 47
        Me._Label3_7.Text = "7"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Blue
        Me.Label10.Location = New System.Drawing.Point(140, 476)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(164, 17)
        Me.Label10.TabIndex = 42
        Me.Label10.Text = "www.vendor.example"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Location = New System.Drawing.Point(467, 48)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(522, 445)
        Me.WebBrowser1.TabIndex = 43
        '
        'webpage_address
        '
        Me.webpage_address.Location = New System.Drawing.Point(467, 12)
        Me.webpage_address.Name = "webpage_address"
        Me.webpage_address.Size = New System.Drawing.Size(272, 20)
        Me.webpage_address.TabIndex = 48
        Me.webpage_address.Text = "192.168.1.100"
        '
        'Refresh
        '
        Me.Refresh.Location = New System.Drawing.Point(884, 12)
        Me.Refresh.Name = "Refresh"
        Me.Refresh.Size = New System.Drawing.Size(105, 30)
        Me.Refresh.TabIndex = 49
        Me.Refresh.Text = "Refresh"
        Me.Refresh.UseVisualStyleBackColor = True
        '
        'navigate
        '
        Me.navigate.Location = New System.Drawing.Point(762, 12)
        Me.navigate.Name = "navigate"
        Me.navigate.Size = New System.Drawing.Size(105, 30)
        Me.navigate.TabIndex = 50
        Me.navigate.Text = "Navigate"
        Me.navigate.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Controls.Add(Me.CloseSocket)
        Me.GroupBox1.Controls.Add(Me.OpenSocket)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 77)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(427, 57)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Modbus TCP/IP"
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(132, 40)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 18)
        Me.Button2.TabIndex = 53
        Me.Button2.Text = "Close"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1001, 498)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.navigate)
        Me.Controls.Add(Me.Refresh)
        Me.Controls.Add(Me.webpage_address)
        Me.Controls.Add(Me.WebBrowser1)
        Me.Controls.Add(Me.Frame6)
        Me.Controls.Add(Me.Frame1)
        Me.Controls.Add(Me.Frame4)
        Me.Controls.Add(Me.Frame3)
        Me.Controls.Add(Me.Frame2)
        Me.Controls.Add(Me.Label10)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(4, 30)
        Me.Name = "frmMain"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "KTA-324 Tester"
        Me.Frame6.ResumeLayout(False)
        Me.Frame6.PerformLayout()
        Me.Frame1.ResumeLayout(False)
        Me.Frame1.PerformLayout()
        Me.Frame4.ResumeLayout(False)
        Me.Frame4.PerformLayout()
        Me.Frame3.ResumeLayout(False)
        Me.Frame2.ResumeLayout(False)
        CType(Me.Label3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Label9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar3 As System.Windows.Forms.ProgressBar
    Friend WithEvents ProgressBar2 As System.Windows.Forms.ProgressBar
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents OpenSocket As System.Windows.Forms.Button
    Friend WithEvents webpage_address As System.Windows.Forms.TextBox
    Friend WithEvents Refresh As System.Windows.Forms.Button
    Friend WithEvents navigate As System.Windows.Forms.Button
    Friend WithEvents CloseSocket As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
#End Region
End Class
