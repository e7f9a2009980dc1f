' Opens and closes a link through the USB_IOminiA module, shows its eight input and eight output
' bits, and sends byte or single-bit outputs. A successful open (erf 0) sets CloseF to 0, starts
' the 100 ms timer and enables the commands. Closing sets CloseF to -1 and disables them again.
' Each tick fetches block data into gRcv, which DisplayIOM parses through ReformIOB into OutTbl
' and BlkInTbl and draws as two-character cells. Clicking the output label toggles the bit under
' the pointer, based on the cell it currently shows.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Compatibility
Friend Class frmUsbIOminiAMain
	Inherits System.Windows.Forms.Form
	Private FrmWidth As Short
	Private FrmHeight As Short
	Private GpAdr As Short
	Private OrgFlg As Short
	Private SELBD As Short '<V1.06A>
	Private PTNUM(2, 4) As Short


	Private Sub frmUsbIOminiAMain_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Dim LpCnt As Short

		OrgFlg = -1
		CloseF = -1
		cmdClose.Enabled = False
		Me.Top = VB6.TwipsToPixelsY(500)

		'Form Size Save
		FrmWidth = VB6.PixelsToTwipsX(Me.Width)
		FrmHeight = VB6.PixelsToTwipsY(Me.Height)
		cmdOpen.Enabled = True
		cmdClose.Enabled = False

		' Fills the byte list with two-digit hex 00 to FF (10 becomes "0A"), so cmdByteOut can
		' parse the chosen text back with "&H".
		For LpCnt = 0 To 255
			cmbByteDT.Items.Add(VB.Right("0" & Hex(LpCnt), 2))
		Next

		' Bit numbers 0 to 7 look the same in hex and decimal, so the bit handlers can read them
		' with plain Val.
		For LpCnt = 0 To 7
			Me.cmbBtOnBT.Items.Add(Hex(LpCnt))
			Me.cmbBtOffBT.Items.Add(Hex(LpCnt))
		Next

		cmdByteOut.Enabled = False
		cmdBitOn.Enabled = False
		cmdBitOff.Enabled = False
		cmdIinput.Enabled = False
		cmdQinput.Enabled = False
		cmdFBinput.Enabled = False
		cmdStatusVersion.Enabled = False

		USB_IOminiA.gRcv = ""
		' Calling the close handler puts the form in its closed state before any open: CloseF -1,
		' commands disabled and the status label on "Comm Off".
		cmdClose_Click(cmdClose, New System.EventArgs())
		TimIOM.Interval = 100
		TimIOM.Enabled = False
		OrgFlg = 0

	End Sub

	' Form Position memory
	' for USB-IOmini-A
    Private Sub frmUsbIOminiAMain_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		IoFrmTop = VB6.PixelsToTwipsY(Me.Top)
		IoFrmLeft = VB6.PixelsToTwipsX(Me.Left)

		Call frmUsbIOminiAMainSave()

		' Only closes the link while it is still open, so a link already closed through cmdClose
		' is not closed a second time.
		If CloseF = 0 Then
			'Not Closed
			USB_IOminiA.uUSB_Close()
		End If
    End Sub

    ''' <summary>
    ''' Ends the application after FormClosing has saved the position and closed the link.
    ''' </summary>
    Private Sub frmUsbIOminiAMain_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed


		End
	End Sub

	' Sound Play
	Private Sub SetPortEnable()

		' The two bit labels are enabled only while the link is open, but the click sound plays
		' either way.
		If CloseF = 0 Then
			Me.lblOut(0).Enabled = True
			Me.lblInp(0).Enabled = True

		End If

		PlaySound(ClickSnd)
	End Sub

	Private Sub TimIOM_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TimIOM.Tick
		If CloseF = 0 Then
			USB_IOminiA.uGetIOblockData()
			' An empty gRcv means nothing came back this tick and clears ConFlg to 0. Any data
			' sets it to -1 and is displayed.
			If USB_IOminiA.gRcv <> "" Then
				Call DisplayIOM(USB_IOminiA.gRcv)
				ConFlg = -1
			Else
				ConFlg = 0
			End If
		End If
	End Sub

	' Received data set
	Public Sub ReformIOB(ByRef r As String)

		' Characters 4-5 hold the output byte and 6-7 the input byte in hex. For example, "0A81"
		' at those positions gives OutTbl(0)=10 and BlkInTbl(0)=129.
		USB_IOminiA.OutTbl(0) = Val("&H" & Mid(r, 4, 2))
		USB_IOminiA.BlkInTbl(0) = Val("&H" & Mid(r, 6, 2))

	End Sub

	' USB-IOmini-A Data Display
	Public Sub DisplayIOM(ByRef Recv As String)
		Dim BitSet As Boolean

		' Block INP
		ReformIOB(Recv)

		Dim LblTxt As String
		Dim BitCnt As Short
		Dim BtNo As Short


		'Input(Block)
		LblTxt = Me.lblInp(0).Text
		' BitCnt steps 0,2,...,14, and BtNo = BitCnt\2 picks bit 0 to 7, written as " 0" or " 1"
		' at character BitCnt+1. So BlkInTbl(0)=5 gives " 1 0 1 0 0 0 0 0" with bit 0 leftmost. A
		' Mid assignment never lengthens a string, so the label must already hold 16 characters.
		For BitCnt = 0 To 15 Step 2
			BtNo = BitCnt \ 2
			BitSet = USB_IOminiA.BlkInTbl(0) And 2 ^ BtNo
			If BitSet Then
				Mid(LblTxt, BitCnt + 1, 2) = " 1"
			Else
				Mid(LblTxt, BitCnt + 1, 2) = " 0"
			End If
		Next
		Me.lblInp(0).Text = LblTxt

		'Display Output Read
		LblTxt = Me.lblOut(0).Text
		' Same cell layout, this time for the output byte read back in OutTbl(0).
		For BitCnt = 0 To 15 Step 2
			BtNo = BitCnt \ 2
			BitSet = USB_IOminiA.OutTbl(0) And 2 ^ BtNo
			If BitSet Then
				Mid(LblTxt, BitCnt + 1, 2) = " 1"
			Else
				Mid(LblTxt, BitCnt + 1, 2) = " 0"
			End If
		Next
		Me.lblOut(0).Text = LblTxt

	End Sub


	' Bit Port Output
	Private Sub lblOut_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblOut.MouseDown
		Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
		Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)
		Dim Index As Short = lblOut.GetIndex(eventSender)

		Dim BitW As Single
		Dim xp1 As Single
		Dim xp2 As Single
		Dim YV1 As Single
		Dim YV2 As Single
		Dim BitNo As Short
		Dim Ch1 As Single
		Dim XFlg As Short
		Dim YFlg As Short
		Dim tmp As String

		' The hit test works in twips. Cells are 152 wide after a 7-twip margin, and offsets below
		' 24 in a cell miss. For example, X=340 gives xp1=333, Ch1=(333\152)*2=4, which is bit 2,
		' and xp2=29, which counts as a hit.
		BitW = 152
		'More one lblX on Left Data
		xp1 = X - 7

		Ch1 = (xp1 \ BitW) * 2 ' ch1:0,2,4,---,14
		xp2 = xp1 Mod BitW ' Bit class decision
		If (24 <= xp2) And (xp2 <= 168) And (Ch1 <= 14) Then XFlg = True

		' Only the first 152-twip row counts, and within it only Y offsets from 24 to 144.
		YV1 = Y \ BitW
		YV2 = Y Mod BitW
		If (24 <= YV2) And (YV2 <= 144) And (YV1 = 0) Then YFlg = True

		If (XFlg And YFlg) Then
			tmp = Me.lblOut(Index).Text
			' The toggle follows what the label shows: " 0" switches the bit on and anything else
			' switches it off, so it relies on the timer keeping the label current.
			If Mid(tmp, (Ch1 + 1), 2) = " 0" Then
				BitNo = Ch1 \ 2
				USB_IOminiA.uBitOn(BitNo)
			Else
				BitNo = Ch1 \ 2
				USB_IOminiA.uBitOff(BitNo)
			End If
			PlaySound(ClickSnd)
		End If


	End Sub

	' All Port Output Clear
	Private Sub cmdOutClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutClr.Click
		USB_IOminiA.uAllOutCls()
	End Sub

	Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click

		USB_IOminiA.uUSB_Open()

		' Error Check
		If USB_IOminiA.erf <> 0 Then
			' When erf is nonzero the form stays closed and no command is enabled.
			Exit Sub
		End If

		' Fromat Setting
		cmdOpen.Enabled = False
		cmdClose.Enabled = True
		TimIOM.Enabled = True

		CloseF = 0
		lblOut(0).Enabled = True
		lblInp(0).Enabled = True
		cmdOutClr.Enabled = True
		Call SetPortEnable()


		cmdByteOut.Enabled = True
		cmdBitOn.Enabled = True
		cmdBitOff.Enabled = True
		cmdIinput.Enabled = True
		cmdQinput.Enabled = True
		cmdFBinput.Enabled = True
		cmdStatusVersion.Enabled = True

	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click

		' Resume Next skips any failing step, so the remaining controls are still reset.
		On Error GoTo errHandler

		' Fromat Setting
		CloseF = -1
		USB_IOminiA.uUSB_Close()

		cmdOpen.Enabled = True
		cmdClose.Enabled = False
		TimIOM.Enabled = False

		ConFlg = 0
		Me.Controls("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H8080FF)
		Me.Controls("lblConf").Text = "               Comm Off"
		lblOut(0).Enabled = False
		lblInp(0).Enabled = False
		cmdOutClr.Enabled = False

		cmdByteOut.Enabled = False
		cmdBitOn.Enabled = False
		cmdBitOff.Enabled = False
		cmdIinput.Enabled = False
		cmdQinput.Enabled = False
		cmdFBinput.Enabled = False
		cmdStatusVersion.Enabled = False

		Exit Sub
errHandler:
		' Error
		Resume Next

	End Sub

	Private Sub cmdByteOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdByteOut.Click
		Dim Dt As Short


		' The combo text is read as hex, so "A5" gives 165.
		Dt = Val("&H" & cmbByteDT.Text)

		USB_IOminiA.uPortOut(Dt)
	End Sub

	Private Sub cmdBitOn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBitOn.Click
		Dim BitNo As Short

		BitNo = Val(cmbBtOnBT.Text)
		USB_IOminiA.uBitOn(BitNo)
	End Sub

	Private Sub cmdBitOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBitOff.Click
		Dim BitNo As Short

		BitNo = Val(cmbBtOffBT.Text)
		USB_IOminiA.uBitOff(BitNo)
	End Sub

	Private Sub cmdFBinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFBinput.Click
		Dim rtn As String

		' The first two characters of the returned string are shown as output data and the next
		' two as input data.
		rtn = USB_IOminiA.uGetIOblockData()
		Me.lblFBoutDT.Text = Mid(rtn, 1, 2)
		Me.lblFBinpDT.Text = Mid(rtn, 3, 2)

	End Sub

	Private Sub cmdIinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIinput.Click
		Dim cd As Short

		cd = USB_IOminiA.uPortIinp()
		' Shown as two hex digits with a leading zero, so 7 appears as "07".
		Me.lblInpData.Text = VB.Right("0" & Hex(cd), 2)

	End Sub

	Private Sub cmdQinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQinput.Click
		Dim cd As Short

		cd = USB_IOminiA.uPortQinp()
		Me.lblQData.Text = VB.Right("0" & Hex(cd), 2)

	End Sub

	Private Sub cmdStatusVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatusVersion.Click
		' The label takes VerStr as it stands right after the status call.
		USB_IOminiA.uGetStatus()
		Me.lblVersion.Text = USB_IOminiA.VerStr

	End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click

    End Sub
End Class
