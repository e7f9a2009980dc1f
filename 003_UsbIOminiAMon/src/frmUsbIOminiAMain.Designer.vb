Option Strict Off
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmUsbIOminiAMain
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
    Public WithEvents cmdStatusVersion As System.Windows.Forms.Button
    Public WithEvents cmdQinput As System.Windows.Forms.Button
    Public WithEvents cmdFBinput As System.Windows.Forms.Button
    Public WithEvents cmdIinput As System.Windows.Forms.Button
    Public WithEvents cmdBitOff As System.Windows.Forms.Button
    Public WithEvents cmdBitOn As System.Windows.Forms.Button
    Public WithEvents cmdByteOut As System.Windows.Forms.Button
    Public WithEvents cmbByteDT As System.Windows.Forms.ComboBox
    Public WithEvents cmbBtOffBT As System.Windows.Forms.ComboBox
    Public WithEvents cmbBtOnBT As System.Windows.Forms.ComboBox
    Public WithEvents cmdOutClr As System.Windows.Forms.Button
    Public WithEvents cmdClose As System.Windows.Forms.Button
    Public WithEvents cmdOpen As System.Windows.Forms.Button
    Public WithEvents TimIOM As System.Windows.Forms.Timer
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents _lblION_5 As System.Windows.Forms.Label
    Public WithEvents _lblION_4 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents lblVersion As System.Windows.Forms.Label
    Public WithEvents lblQData As System.Windows.Forms.Label
    Public WithEvents lblFBinpDT As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents lblFBoutDT As System.Windows.Forms.Label
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents lblInpData As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label29 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents _lblION_2 As System.Windows.Forms.Label
    Public WithEvents _lblION_0 As System.Windows.Forms.Label
    Public WithEvents _LblOMsk_2 As System.Windows.Forms.Label
    Public WithEvents lblConf As System.Windows.Forms.Label
    Public WithEvents _lblInp_0 As System.Windows.Forms.Label
    Public WithEvents _LblOMsk_0 As System.Windows.Forms.Label
    Public WithEvents _lblOut_0 As System.Windows.Forms.Label
    Public WithEvents LblOMsk As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblION As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblInp As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
    Public WithEvents lblOut As Microsoft.VisualBasic.Compatibility.VB6.LabelArray
	Public WithEvents _Line2_1 As System.Windows.Forms.Label
    Public WithEvents Line1 As System.Windows.Forms.Label
    Public WithEvents _Line2_3 As System.Windows.Forms.Label
    Public WithEvents _Line2_2 As System.Windows.Forms.Label
    Public WithEvents _Line2_0 As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUsbIOminiAMain))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.cmdStatusVersion = New System.Windows.Forms.Button
		Me.cmdQinput = New System.Windows.Forms.Button
		Me.cmdFBinput = New System.Windows.Forms.Button
		Me.cmdIinput = New System.Windows.Forms.Button
		Me.cmdBitOff = New System.Windows.Forms.Button
		Me.cmdBitOn = New System.Windows.Forms.Button
		Me.cmdByteOut = New System.Windows.Forms.Button
		Me.cmbByteDT = New System.Windows.Forms.ComboBox
		Me.cmbBtOffBT = New System.Windows.Forms.ComboBox
		Me.cmbBtOnBT = New System.Windows.Forms.ComboBox
		Me.cmdOutClr = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdOpen = New System.Windows.Forms.Button
		Me.TimIOM = New System.Windows.Forms.Timer(components)
		Me.Label4 = New System.Windows.Forms.Label
		Me._lblION_5 = New System.Windows.Forms.Label
		Me._lblION_4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.lblVersion = New System.Windows.Forms.Label
		Me.lblQData = New System.Windows.Forms.Label
		Me.lblFBinpDT = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.lblFBoutDT = New System.Windows.Forms.Label
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.lblInpData = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.Label29 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me._lblION_2 = New System.Windows.Forms.Label
		Me._lblION_0 = New System.Windows.Forms.Label
		Me._LblOMsk_2 = New System.Windows.Forms.Label
		Me.lblConf = New System.Windows.Forms.Label
		Me._lblInp_0 = New System.Windows.Forms.Label
		Me._LblOMsk_0 = New System.Windows.Forms.Label
		Me._lblOut_0 = New System.Windows.Forms.Label
		Me.LblOMsk = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblION = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblInp = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me.lblOut = New Microsoft.VisualBasic.Compatibility.VB6.LabelArray(components)
		Me._Line2_1 = New System.Windows.Forms.Label
		Me.Line1 = New System.Windows.Forms.Label
		Me._Line2_3 = New System.Windows.Forms.Label
		Me._Line2_2 = New System.Windows.Forms.Label
		Me._Line2_0 = New System.Windows.Forms.Label
		CType(Me.LblOMsk, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblION, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblInp, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.lblOut, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		Me.cmdStatusVersion.BackColor = System.Drawing.SystemColors.Control
		Me.cmdStatusVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdStatusVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdStatusVersion.Location = New System.Drawing.Point(265, 263)
		Me.cmdStatusVersion.Name = "cmdStatusVersion"
		Me.cmdStatusVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdStatusVersion.Size = New System.Drawing.Size(70, 20)
		Me.cmdStatusVersion.TabIndex = 30
		Me.cmdStatusVersion.Text = "Version"
		Me.cmdStatusVersion.UseVisualStyleBackColor = False
		Me.cmdQinput.BackColor = System.Drawing.SystemColors.Control
		Me.cmdQinput.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdQinput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdQinput.Location = New System.Drawing.Point(257, 202)
		Me.cmdQinput.Name = "cmdQinput"
		Me.cmdQinput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdQinput.Size = New System.Drawing.Size(137, 20)
		Me.cmdQinput.TabIndex = 28
		Me.cmdQinput.Text = "Read Output Recorded"
		Me.cmdQinput.UseVisualStyleBackColor = False
		Me.cmdFBinput.BackColor = System.Drawing.SystemColors.Control
		Me.cmdFBinput.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFBinput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFBinput.Location = New System.Drawing.Point(20, 264)
		Me.cmdFBinput.Name = "cmdFBinput"
		Me.cmdFBinput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFBinput.Size = New System.Drawing.Size(83, 20)
		Me.cmdFBinput.TabIndex = 27
		Me.cmdFBinput.Text = "Block INP"
		Me.cmdFBinput.UseVisualStyleBackColor = False
		Me.cmdIinput.BackColor = System.Drawing.SystemColors.Control
		Me.cmdIinput.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdIinput.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdIinput.Location = New System.Drawing.Point(257, 168)
		Me.cmdIinput.Name = "cmdIinput"
		Me.cmdIinput.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdIinput.Size = New System.Drawing.Size(137, 20)
		Me.cmdIinput.TabIndex = 26
		Me.cmdIinput.Text = "Read Input Port"
		Me.cmdIinput.UseVisualStyleBackColor = False
		Me.cmdBitOff.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBitOff.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBitOff.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBitOff.Location = New System.Drawing.Point(16, 208)
		Me.cmdBitOff.Name = "cmdBitOff"
		Me.cmdBitOff.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBitOff.Size = New System.Drawing.Size(73, 20)
		Me.cmdBitOff.TabIndex = 25
		Me.cmdBitOff.Text = "Bit OFF"
		Me.cmdBitOff.UseVisualStyleBackColor = False
		Me.cmdBitOn.BackColor = System.Drawing.SystemColors.Control
		Me.cmdBitOn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdBitOn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdBitOn.Location = New System.Drawing.Point(16, 184)
		Me.cmdBitOn.Name = "cmdBitOn"
		Me.cmdBitOn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdBitOn.Size = New System.Drawing.Size(73, 20)
		Me.cmdBitOn.TabIndex = 24
		Me.cmdBitOn.Text = "Bit ON"
		Me.cmdBitOn.UseVisualStyleBackColor = False
		Me.cmdByteOut.BackColor = System.Drawing.SystemColors.Control
		Me.cmdByteOut.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdByteOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdByteOut.Location = New System.Drawing.Point(16, 160)
		Me.cmdByteOut.Name = "cmdByteOut"
		Me.cmdByteOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdByteOut.Size = New System.Drawing.Size(73, 20)
		Me.cmdByteOut.TabIndex = 23
		Me.cmdByteOut.Text = "Byte OUT"
		Me.cmdByteOut.UseVisualStyleBackColor = False
		Me.cmbByteDT.BackColor = System.Drawing.SystemColors.Window
		Me.cmbByteDT.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbByteDT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbByteDT.Location = New System.Drawing.Point(120, 160)
		Me.cmbByteDT.Name = "cmbByteDT"
		Me.cmbByteDT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbByteDT.Size = New System.Drawing.Size(41, 20)
		Me.cmbByteDT.TabIndex = 14
		Me.cmbByteDT.Text = "00"
		Me.cmbBtOffBT.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBtOffBT.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBtOffBT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBtOffBT.Location = New System.Drawing.Point(176, 208)
		Me.cmbBtOffBT.Name = "cmbBtOffBT"
		Me.cmbBtOffBT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBtOffBT.Size = New System.Drawing.Size(41, 20)
		Me.cmbBtOffBT.TabIndex = 13
		Me.cmbBtOffBT.Text = "0"
		Me.cmbBtOnBT.BackColor = System.Drawing.SystemColors.Window
		Me.cmbBtOnBT.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmbBtOnBT.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cmbBtOnBT.Location = New System.Drawing.Point(176, 184)
		Me.cmbBtOnBT.Name = "cmbBtOnBT"
		Me.cmbBtOnBT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmbBtOnBT.Size = New System.Drawing.Size(41, 20)
		Me.cmbBtOnBT.TabIndex = 12
		Me.cmbBtOnBT.Text = "0"
		Me.cmdOutClr.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOutClr.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOutClr.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOutClr.Location = New System.Drawing.Point(288, 59)
		Me.cmdOutClr.Name = "cmdOutClr"
		Me.cmdOutClr.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOutClr.Size = New System.Drawing.Size(81, 33)
		Me.cmdOutClr.TabIndex = 5
		Me.cmdOutClr.Text = "All Out Clr"
		Me.cmdOutClr.UseVisualStyleBackColor = False
		Me.cmdClose.BackColor = System.Drawing.SystemColors.Control
		Me.cmdClose.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdClose.Location = New System.Drawing.Point(400, 11)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdClose.Size = New System.Drawing.Size(65, 20)
		Me.cmdClose.TabIndex = 4
		Me.cmdClose.Text = "Close(&C)"
		Me.cmdClose.UseVisualStyleBackColor = False
		Me.cmdOpen.BackColor = System.Drawing.SystemColors.Control
		Me.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOpen.Location = New System.Drawing.Point(312, 11)
		Me.cmdOpen.Name = "cmdOpen"
		Me.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOpen.Size = New System.Drawing.Size(65, 20)
		Me.cmdOpen.TabIndex = 0
		Me.cmdOpen.Text = "Open(&O)"
		Me.cmdOpen.UseVisualStyleBackColor = False
		Me.TimIOM.Enabled = True
		Me.Label4.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.Color.FromARGB(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label4.Location = New System.Drawing.Point(40, 247)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(41, 17)
		Me.Label4.TabIndex = 35
		Me.Label4.Text = "INFO"
		Me._lblION_5.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._lblION_5.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblION_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblION_5.ForeColor = System.Drawing.Color.Blue
		Me.lblION.SetIndex(Me._lblION_5, CType(5, Short))
		Me._lblION_5.Location = New System.Drawing.Point(304, 139)
		Me._lblION_5.Name = "_lblION_5"
		Me._lblION_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblION_5.Size = New System.Drawing.Size(31, 17)
		Me._lblION_5.TabIndex = 34
		Me._lblION_5.Text = "I N"
		Me._lblION_4.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._lblION_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblION_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblION_4.ForeColor = System.Drawing.Color.Red
		Me.lblION.SetIndex(Me._lblION_4, CType(4, Short))
		Me._lblION_4.Location = New System.Drawing.Point(40, 139)
		Me._lblION_4.Name = "_lblION_4"
		Me._lblION_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblION_4.Size = New System.Drawing.Size(41, 17)
		Me._lblION_4.TabIndex = 33
		Me._lblION_4.Text = "OUT"
		Me.Label3.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.Color.FromARGB(CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(32, 115)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(481, 25)
		Me.Label3.TabIndex = 32
		Me.Label3.Text = "Samples of Port operation and Get data (All HEX expression)"
		Me.lblVersion.BackColor = System.Drawing.Color.White
		Me.lblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblVersion.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVersion.Location = New System.Drawing.Point(360, 262)
		Me.lblVersion.Name = "lblVersion"
		Me.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVersion.Size = New System.Drawing.Size(121, 20)
		Me.lblVersion.TabIndex = 31
		Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblQData.BackColor = System.Drawing.Color.White
		Me.lblQData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblQData.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblQData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblQData.Location = New System.Drawing.Point(448, 200)
		Me.lblQData.Name = "lblQData"
		Me.lblQData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblQData.Size = New System.Drawing.Size(33, 20)
		Me.lblQData.TabIndex = 29
		Me.lblQData.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.lblFBinpDT.BackColor = System.Drawing.Color.White
		Me.lblFBinpDT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFBinpDT.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFBinpDT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFBinpDT.Location = New System.Drawing.Point(179, 265)
		Me.lblFBinpDT.Name = "lblFBinpDT"
		Me.lblFBinpDT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFBinpDT.Size = New System.Drawing.Size(41, 17)
		Me.lblFBinpDT.TabIndex = 22
		Me.lblFBinpDT.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label9.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(180, 249)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(97, 10)
		Me.Label9.TabIndex = 21
		Me.Label9.Text = "Input Data"
		Me.lblFBoutDT.BackColor = System.Drawing.Color.White
		Me.lblFBoutDT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblFBoutDT.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFBoutDT.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFBoutDT.Location = New System.Drawing.Point(125, 266)
		Me.lblFBoutDT.Name = "lblFBoutDT"
		Me.lblFBoutDT.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFBoutDT.Size = New System.Drawing.Size(41, 17)
		Me.lblFBoutDT.TabIndex = 20
		Me.lblFBoutDT.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label13.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label13.Location = New System.Drawing.Point(123, 250)
		Me.Label13.Name = "Label13"
		Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label13.Size = New System.Drawing.Size(57, 10)
		Me.Label13.TabIndex = 19
		Me.Label13.Text = "Out Data"
		Me.Label11.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(448, 147)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(44, 17)
		Me.Label11.TabIndex = 18
		Me.Label11.Text = "DATA"
		Me.lblInpData.BackColor = System.Drawing.Color.White
		Me.lblInpData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblInpData.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInpData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblInpData.Location = New System.Drawing.Point(448, 168)
		Me.lblInpData.Name = "lblInpData"
		Me.lblInpData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInpData.Size = New System.Drawing.Size(33, 20)
		Me.lblInpData.TabIndex = 17
		Me.lblInpData.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me.Label7.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(183, 139)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(33, 17)
		Me.Label7.TabIndex = 16
		Me.Label7.Text = "BIT"
		Me.Label6.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(120, 139)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(41, 17)
		Me.Label6.TabIndex = 15
		Me.Label6.Text = "BYTE"
		Me.Label29.BackColor = System.Drawing.Color.White
		Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label29.Location = New System.Drawing.Point(144, 13)
		Me.Label29.Name = "Label29"
		Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label29.Size = New System.Drawing.Size(145, 19)
		Me.Label29.TabIndex = 11
		Me.Label29.Text = "RENTANIX USB-IOmini-A"
		Me.Label2.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(24, 13)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(105, 25)
		Me.Label2.TabIndex = 10
		Me.Label2.Text = "Target USB ："
		Me._lblION_2.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._lblION_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblION_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblION_2.ForeColor = System.Drawing.Color.Blue
		Me.lblION.SetIndex(Me._lblION_2, CType(2, Short))
		Me._lblION_2.Location = New System.Drawing.Point(158, 69)
		Me._lblION_2.Name = "_lblION_2"
		Me._lblION_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblION_2.Size = New System.Drawing.Size(25, 17)
		Me._lblION_2.TabIndex = 9
		Me._lblION_2.Text = "I N"
		Me._lblION_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._lblION_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblION_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblION_0.ForeColor = System.Drawing.Color.Red
		Me.lblION.SetIndex(Me._lblION_0, CType(0, Short))
		Me._lblION_0.Location = New System.Drawing.Point(22, 69)
		Me._lblION_0.Name = "_lblION_0"
		Me._lblION_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblION_0.Size = New System.Drawing.Size(33, 17)
		Me._lblION_0.TabIndex = 8
		Me._lblION_0.Text = "OUT"
		Me._LblOMsk_2.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._LblOMsk_2.Cursor = System.Windows.Forms.Cursors.Default
		Me._LblOMsk_2.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LblOMsk_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblOMsk.SetIndex(Me._LblOMsk_2, CType(2, Short))
		Me._LblOMsk_2.Location = New System.Drawing.Point(174, 50)
		Me._LblOMsk_2.Name = "_LblOMsk_2"
		Me._LblOMsk_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LblOMsk_2.Size = New System.Drawing.Size(97, 17)
		Me._LblOMsk_2.TabIndex = 7
		Me._LblOMsk_2.Text = "    0 1 2 3 4 5 6 7"
		Me.lblConf.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me.lblConf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.lblConf.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblConf.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 10.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblConf.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblConf.Location = New System.Drawing.Point(392, 51)
		Me.lblConf.Name = "lblConf"
		Me.lblConf.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblConf.Size = New System.Drawing.Size(97, 49)
		Me.lblConf.TabIndex = 6
		Me.lblConf.Text = "               Comm Off"
		Me.lblConf.TextAlign = System.Drawing.ContentAlignment.TopCenter
		Me._lblInp_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me._lblInp_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblInp_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblInp_0.ForeColor = System.Drawing.Color.Cyan
		Me.lblInp.SetIndex(Me._lblInp_0, CType(0, Short))
		Me._lblInp_0.Location = New System.Drawing.Point(182, 66)
		Me._lblInp_0.Name = "_lblInp_0"
		Me._lblInp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblInp_0.Size = New System.Drawing.Size(89, 17)
		Me._lblInp_0.TabIndex = 3
		Me._lblInp_0.Text = " 1 1 1 1 1 1 1 1"
		Me._LblOMsk_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me._LblOMsk_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._LblOMsk_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._LblOMsk_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.LblOMsk.SetIndex(Me._LblOMsk_0, CType(0, Short))
		Me._LblOMsk_0.Location = New System.Drawing.Point(48, 50)
		Me._LblOMsk_0.Name = "_LblOMsk_0"
		Me._LblOMsk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._LblOMsk_0.Size = New System.Drawing.Size(97, 17)
		Me._LblOMsk_0.TabIndex = 2
		Me._LblOMsk_0.Text = "    0 1 2 3 4 5 6 7"
		Me._lblOut_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
		Me._lblOut_0.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblOut_0.Font = New System.Drawing.Font("Arial", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me._lblOut_0.ForeColor = System.Drawing.Color.Yellow
		Me.lblOut.SetIndex(Me._lblOut_0, CType(0, Short))
		Me._lblOut_0.Location = New System.Drawing.Point(57, 66)
		Me._lblOut_0.Name = "_lblOut_0"
		Me._lblOut_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblOut_0.Size = New System.Drawing.Size(89, 17)
		Me._lblOut_0.TabIndex = 1
		Me._lblOut_0.Text = " 1 1 1 1 1 1 1 1"
		Me._Line2_1.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._Line2_1.Location = New System.Drawing.Point(20, 109)
		Me._Line2_1.Name = "_Line2_1"
		Me._Line2_1.Size = New System.Drawing.Size(472, 1)
		Me._Line2_1.TabIndex = 59
		Me.Line1.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me.Line1.Location = New System.Drawing.Point(238, 148)
		Me.Line1.Name = "Line1"
		Me.Line1.Size = New System.Drawing.Size(1, 80)
		Me.Line1.TabIndex = 137
		Me._Line2_3.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._Line2_3.Location = New System.Drawing.Point(34, 239)
		Me._Line2_3.Name = "_Line2_3"
		Me._Line2_3.Size = New System.Drawing.Size(192, 1)
		Me._Line2_3.TabIndex = 138
		Me._Line2_2.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._Line2_2.Location = New System.Drawing.Point(267, 239)
		Me._Line2_2.Name = "_Line2_2"
		Me._Line2_2.Size = New System.Drawing.Size(216, 1)
		Me._Line2_2.TabIndex = 139
		Me._Line2_0.BackColor = System.Drawing.Color.FromARGB(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
		Me._Line2_0.Location = New System.Drawing.Point(20, 38)
		Me._Line2_0.Name = "_Line2_0"
		Me._Line2_0.Size = New System.Drawing.Size(472, 1)
		Me._Line2_0.TabIndex = 140
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromARGB(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.ClientSize = New System.Drawing.Size(507, 296)
		Me.Controls.Add(Me._Line2_0)
		Me.Controls.Add(Me._Line2_2)
		Me.Controls.Add(Me._Line2_3)
		Me.Controls.Add(Me.Line1)
		Me.Controls.Add(Me._Line2_1)
		Me.Controls.Add(Me.cmdStatusVersion)
		Me.Controls.Add(Me.cmdQinput)
		Me.Controls.Add(Me.cmdFBinput)
		Me.Controls.Add(Me.cmdIinput)
		Me.Controls.Add(Me.cmdBitOff)
		Me.Controls.Add(Me.cmdBitOn)
		Me.Controls.Add(Me.cmdByteOut)
		Me.Controls.Add(Me.cmbByteDT)
		Me.Controls.Add(Me.cmbBtOffBT)
		Me.Controls.Add(Me.cmbBtOnBT)
		Me.Controls.Add(Me.cmdOutClr)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdOpen)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me._lblION_5)
		Me.Controls.Add(Me._lblION_4)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.lblVersion)
		Me.Controls.Add(Me.lblQData)
		Me.Controls.Add(Me.lblFBinpDT)
		Me.Controls.Add(Me.Label9)
		Me.Controls.Add(Me.lblFBoutDT)
		Me.Controls.Add(Me.Label13)
		Me.Controls.Add(Me.Label11)
		Me.Controls.Add(Me.lblInpData)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.Label29)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me._lblION_2)
		Me.Controls.Add(Me._lblION_0)
		Me.Controls.Add(Me._LblOMsk_2)
		Me.Controls.Add(Me.lblConf)
		Me.Controls.Add(Me._lblInp_0)
		Me.Controls.Add(Me._LblOMsk_0)
		Me.Controls.Add(Me._lblOut_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.ForeColor = System.Drawing.SystemColors.HighlightText
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 30)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmUsbIOminiAMain"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = " Monitor for USB-IOmini-A (by mpusbapi_vb.dll)"
		CType(Me.LblOMsk, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblION, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblInp, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.lblOut, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
