' Drives a small digital I/O unit through shared routines: it opens and closes the connection,
' sends byte and bit output commands, reads ports, and shows the output and input bits in two
' labels. Open succeeds only when uUSB_Open leaves erf at 0. Success sets OpenFlag, enables the
' controls and starts a 100 ms timer. Each tick polls block data into gRcv, sets ConFlg and
' redraws the bit labels. Clicking a cell in the output label toggles that bit, based on the state
' from the last poll. Close clears OpenFlag, stops the timer and disables everything again.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Friend Class frmUsbIOminiAMain
	Inherits System.Windows.Forms.Form
	
Dim GpAdr As Short

Dim OrgFlag As Short
Dim SELBD As Short


Dim PTNUM(2, 4) As Short


    '--- create Form ---
    Private Sub frmUsbIO3Main_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim I As Short
        
        ' End stops the whole application at once when the OS check fails, before any control is
        ' set up.
        If uCheck_OS_XpOrLater() = False Then End

        '-- Form position restore --
        OrgFlag = -1

        OpenFlag = False

        cmdClose.Enabled = False


        ' Only the vertical position is restored here, although closing saves both Top and Left.
        Me.Top = UsbIOminiA_Main.IoFrmTop

        cmdOpen.Enabled = True
        cmdClose.Enabled = False

        ' Set Combo (00 -FFH) data  
        For I = 0 To 255
            ' Builds two-digit hex strings "00" to "FF": for I = 200, "0" & "C8" gives "0C8", and
            ' the right two characters give "C8".
            cmbByteDT.Items.Add(RightStr("0" & Hex(I), 2))
        Next I

        ' Set Combo (0 - 7) data
        For I = 0 To 7
            ' For 0 to 7 a single hex digit is the same as the decimal digit, so later handlers
            ' can read these with plain Val.
            cmbBtOnBT.Items.Add(Hex(I))
            cmbBtOffBT.Items.Add(Hex(I))
        Next I

        'Command Disabled
        cmdByteOut.Enabled = False
        cmdBitOn.Enabled = False
        cmdBitOff.Enabled = False

        cmdIinput.Enabled = False

        cmdQinput.Enabled = False

        cmdFBinput.Enabled = False
        cmdStatusVersion.Enabled = False

        gRcv = ""

        ' Calling the Close handler puts the form in the closed state: it disables the commands,
        ' shows "Comm Off" and resets the flags. Its error handler ignores a failed close on a
        ' port that was never opened.
        Call cmdClose_Click(cmdClose, New System.EventArgs())

        ' Timer Setting 
        TimIOM.Interval = 100 '100mSec
        ' The timer stays off until an open succeeds.
        TimIOM.Enabled = False

        OrgFlag = 0
    End Sub

    Private Sub frmUsbIO3Main_FormClosing(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        IoFrmTop = Me.Top
        IoFrmLeft = Me.Left
        ' The position is stored before frmUsbIO3MainSave runs, so the save sees the final Top and
        ' Left.
        frmUsbIO3MainSave()

        If OpenFlag = True Then uUSB_Close()
    End Sub

    Private Sub frmUsbIO3Main_FormClosed(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        End
    End Sub

    ' Get Right String
    Private Function RightStr(ByVal Sstr As String, ByVal num As Integer) As String
        RightStr = VB.Right(Sstr, num)
    End Function


    '--- set Port Enable ---
    Private Sub SetPortEnable()

        If OpenFlag = True Then
            lblOut(0).Enabled = True
            lblInp(0).Enabled = True
        End If


        PlaySound(ClickSnd) ' play beep sound (80ms)

    End Sub


    '--- Timer Event  ---
    Private Sub TimIOM_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimIOM.Tick
        If OpenFlag = True Then
            ' The return value is ignored here; the tick reads gRcv instead, which is empty on
            ' error or timeout.
            uGetIOblockData() ' Block Input Command
            If gRcv <> "" Then ' Error & Time out = null
                DisplayIOM(gRcv)
                ConFlg = -1
            Else
                ConFlg = 0
            End If
        End If

    End Sub


    '--- Reform Block input/output data ---
    Public Sub ReformIOB(ByRef r As String)

        ' Takes two hex pairs from the reply, at characters 4-5 and 6-7. For a reply whose
        ' characters 4 to 7 are "3A05", OutTbl(0) = 58 and BlkInTbl(0) = 5.
        OutTbl(0) = Val("&H" & Mid(r, 4, 2)) ' Out
        BlkInTbl(0) = Val("&H" & Mid(r, 6, 2)) ' BIn

    End Sub

    
    '--- Display ---
    Public Sub DisplayIOM(ByRef Recv As String)
        Dim lblTmp As String

        Dim I As Short
        Dim R0 As Boolean


        ReformIOB(Recv)

        lblTmp = lblInp(0).Text
        For I = 0 To 15 Step 2
            R0 = (BlkInTbl(0) And (2 ^ (I \ 2))) <> 0
            If R0 = True Then
                Mid(lblTmp, I + 1, 2) = " 1"
            Else
                Mid(lblTmp, I + 1, 2) = " 0"
            End If
        Next I
        lblInp(0).Text = lblTmp
        
        lblTmp = lblOut(0).Text
        For I = 0 To 15 Step 2
            R0 = (OutTbl(0) And (2 ^ (I \ 2))) <> 0
            If R0 = True Then
                Mid(lblTmp, I + 1, 2) = " 1"
            Else
                Mid(lblTmp, I + 1, 2) = " 0"
            End If
        Next I
        lblOut(0).Text = lblTmp


    End Sub


    '--- Common setting Output ---
    Private Sub lblOut_MouseDown(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.MouseEventArgs) Handles lblOut.MouseDown
        ' Converts the click position to twips; each bit cell is 152 twips wide.
        Dim X As Single = VB6.PixelsToTwipsX(eventArgs.X)
        Dim Y As Single = VB6.PixelsToTwipsY(eventArgs.Y)

        Dim Index As Short = lblOut.GetIndex(eventSender)

        Dim Ch1 As Single
        Dim RES As Single
        Dim XFlg As Short
        Dim YFlg As Short

        'Label width
        Dim w As Single

        'work
        Dim YY As Single


        Dim LID As String
        Dim J As Short


        'W Size
        w = 152


        '---Left Side jagged hand Y direction ---
        X = X - 7

        'Byte port
        Ch1 = (CDbl(X) \ w) * 2
        ' Ch1 is the cell index times two, which is the character offset into the label text. For
        ' X = 500 twips, 493 \ 152 = 3 gives Ch1 = 6, meaning bit 3. RES = 493 Mod 152 = 37, which
        ' falls in the hit range.
        RES = X Mod w
        ' The 24 lower bound ignores clicks near a cell's left edge, and Ch1 <= 14 limits hits to
        ' bits 0 to 7.
        If (24 <= RES And RES <= 168 And Ch1 <= 14) Then XFlg = -1


        '-- Bit port --
        YY = CDbl(Y) \ w
        RES = Y Mod w
        ' Only the first 152-twip row counts, and only clicks 24 to 144 twips into it.
        If (24 <= RES And RES <= 144 And YY = 0) Then YFlg = -1

        '---bit port Process ---
        If (XFlg And YFlg) Then

            LID = lblOut(Index).Text

            ' A displayed " 0" means the bit is currently off, so the click turns it on; any other
            ' text turns it off.
            If Mid(LID, Ch1 + 1, 2) = " 0" Then
                J = Ch1 \ 2
                Call uBitOn(J)
            Else
                J = Ch1 \ 2
                Call uBitOff(J)
            End If

            PlaySound(ClickSnd) ' play beep sound (80ms)

        End If


    End Sub


    '--- All Out Clr ---
    Private Sub cmdOutClr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOutClr.Click
        ' Clears every output bit through the shared routine.
        uAllOutCls()

    End Sub

    ' --- Open --- 
    Private Sub cmdOpen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOpen.Click
        uUSB_Open()
        ' erf = 0 means the open succeeded; on failure no state or control changes.
        If erf = 0 Then
            cmdOpen.Enabled = False

            cmdClose.Enabled = True

            OpenFlag = True

            ' Port
            lblOut(0).Enabled = True
            lblInp(0).Enabled = True
            cmdOutClr.Enabled = True

            ' Besides re-enabling the port labels, this plays the click sound to confirm the open.
            Call SetPortEnable()

            ' Command
            cmdByteOut.Enabled = True
            cmdBitOn.Enabled = True
            cmdBitOff.Enabled = True

            cmdIinput.Enabled = True

            cmdQinput.Enabled = True

            cmdFBinput.Enabled = True
            cmdStatusVersion.Enabled = True


            ' Timer Start
            TimIOM.Enabled = True

        End If
    End Sub


    '--- Close --- 
    Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
        '    Stop Timer
        On Error GoTo L0
        ' With On Error GoTo L0 and Resume Next, any failing statement is skipped, so the rest of
        ' the reset still runs if the close fails.
        uUSB_Close()

        OpenFlag = False

        cmdOpen.Enabled = True

        cmdClose.Enabled = False

        TimIOM.Enabled = False

        ConFlg = 0

        ' The status label is found by name in the form's Controls collection.
        Me.Controls.Item("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H8080FF)
        Me.Controls.Item("lblConf").Text = "               Comm Off"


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
L0:
        Resume Next
    End Sub


    '--- Byte ONOFF Output  ---
    Private Sub cmdByteOut_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdByteOut.Click
        Dim J As Short

        ' The "&H" prefix makes Val read the combo text as hex, so "C8" gives 200. Empty text
        ' gives 0.
        J = Val("&H" & cmbByteDT.Text)
        Call uPortOut(J) ' Byte OUT Command

    End Sub


    '--- Bit ON Output  ---
    Private Sub cmdBitOn_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBitOn.Click
        Dim J As Short

        J = Val(cmbBtOnBT.Text)
        Call uBitOn(J) ' Bit ON Command

    End Sub

    '--- Bit Off Output  ---
    Private Sub cmdBitOff_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBitOff.Click
        Dim J As Short

        J = Val(cmbBtOffBT.Text)
        Call uBitOff(J) ' Bit OFF Command

    End Sub

    '--- Forced Block input ---
    Private Sub cmdFBinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdFBinput.Click
        Dim Status As String

        ' The returned string is split at characters 1-2 and 3-4, not at the offsets ReformIOB
        ' reads from gRcv.
        Status = uGetIOblockData() ' Block Input Command

        lblFBoutDT.Text = VB.Left(Status, 2)
        lblFBinpDT.Text = Mid(Status, 3, 2)

    End Sub

    '--- Input Port  ---
    Private Sub cmdIinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdIinput.Click
        Dim J As Short

        J = uPortIinp
        ' Shown as two hex digits, so 5 becomes "05".
        lblInpData.Text = RightStr("0" & Hex(J), 2)

    End Sub

    '--- q Input data  ---
    Private Sub cmdQinput_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdQinput.Click
        Dim J As Short

        J = uPortQinp
        lblQData.Text = RightStr("0" & Hex(J), 2)

    End Sub


    '--- Status & Version ---
    Private Sub cmdStatusVersion_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdStatusVersion.Click
        uGetStatus()
        ' VerStr is read after uGetStatus and shows the value it leaves there.
        lblVersion.Text = VerStr
    End Sub


End Class
