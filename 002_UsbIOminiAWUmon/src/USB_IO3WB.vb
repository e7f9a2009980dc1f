' Drives a WinUSB device through short text commands. Opening finds the device by a fixed
' interface GUID, gets a handle and initializes it. Sending appends a carriage return and writes
' the ASCII bytes in bulk. Reading fills a 64-byte buffer and keeps the reply, up to the first
' carriage return, in gRcv. uUsbSndGetRep is the main request path: it writes a command, polls for
' a reply until a tick deadline, and after a first miss closes and reopens the device and retries
' once. The port routines build commands, parse hex digits from gRcv at fixed positions and track
' the output byte in OutTbl(0).
Option Strict Off
Option Explicit On
Imports System
Imports System.Runtime.InteropServices
Imports System.Text
Module USB_IO3WB
    ' This module contains program definitions and imports for the WinUsbDemo application.
    ' It includes the constructure for the DeviceManagement class and WinUsbDevice class.
    ' and flow for uses Find Device , Initial Device , WriteData , ReadData on WinUsb Mode.

    Declare Function GetLastError Lib "kernel32" () As Integer

    Declare Function timeGetTime Lib "winmm.dll" Alias "timeGetTime" () As Integer
    ''' <summary>
    ''' GetTickCount is the millisecond clock behind the polling deadline in uUsbGetRep and the wait
    ''' loop in uWaitH.
    ''' </summary>
    Declare Function GetTickCount Lib "kernel32" Alias "GetTickCount" () As Integer
    Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Integer) As Integer
    Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Integer) As Short
    Declare Function GetKeyboardType Lib "user32" (ByVal nTypeFlag As Integer) As Integer
    Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Integer, ByVal dwReserved As Integer) As Integer
    Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Integer)

    ' constants
    Private Const INVALID_HANDLE_VALUE As Short = -1
    Private Const ERROR_INVALID_HANDLE As Short = 6
    Private Const WINUSB_DEMO_GUID_STRING As String = "{543E4EDD-8817-48D2-959B-A27A505A4121}"

    ' globals
    Private deviceNotificationHandle As IntPtr
    ' member variables
    Private myDeviceManagement As New DeviceManagement
    Private myWinUsbDevice As New WinUsbDevice
    ''' <summary>
    ''' Only OutTbl(0) is used here; it mirrors the output byte as last commanded, not as read back
    ''' from the device.
    ''' </summary>
    Public OutTbl(32) As Short
    Public BlkInTbl(8) As Short
    ''' <summary>
    ''' True only after a handle was obtained and InitializeDevice succeeded; uUSB_Write and
    ''' uUsbSndGetRep send nothing while it is False.
    ''' </summary>
    Public OpenFlag As Boolean = False
    Dim UerrN, UerrR As Integer

    Public Function uFindMyDevice() As Boolean
        Dim success As Boolean
        Dim deviceName As String = ""
        Dim success1, success2 As Boolean
        Dim myGuid As Guid
        Try

            ' When the device is already open the search is skipped and True is returned, so
            ' repeated calls never reopen it.
            If OpenFlag = False Then

                myGuid = New Guid(WINUSB_DEMO_GUID_STRING)

                success = myDeviceManagement.FindDeviceFromGuid(myGuid, deviceName)

                If success Then

                    success1 = myWinUsbDevice.GetDeviceHandle(deviceName)

                    If (success1 = True) Then
                        OpenFlag = True
                    Else
                        OpenFlag = False
                        myWinUsbDevice.CloseDeviceHandle()
                    End If
                End If


                If OpenFlag Then
                    success2 = myWinUsbDevice.InitializeDevice()
                    ' A device that fails to initialise is closed again and not reported open.
                    If success2 = False Then
                        OpenFlag = False
                        myWinUsbDevice.CloseDeviceHandle()
                    End If
                Else

                    ' Shown when the search or the handle fails; a failed initialization closes
                    ' the handle without a message.
                    MessageBox.Show("Device not found.")
                End If

            End If

            Return OpenFlag

        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function uCheck_OS_XpOrLater() As Boolean
        Dim success As Boolean
        success = myWinUsbDevice.IsWindowsXpOrLater()
        Try
            If (Not success) Then
                MessageBox.Show("The operating system is not Windows XP or later." & vbCr & vbLf & _
                "The WinUsb driver requires Windows XP or later.")
            End If
        Catch ex As Exception
            Throw
        End Try
        Return success

    End Function

    Public gRcv As String

    Public Function uSendDataViaTransfer(ByVal senddata As String) As Boolean
        Dim success As Boolean
        Dim bytesWritten As UInteger
        Dim Txbuff As Byte()
        Dim SendData1 As String = ""
        Dim enc As System.Text.ASCIIEncoding = New System.Text.ASCIIEncoding()

        ' Every command ends with a carriage return, so "EO0F" goes out as 5 ASCII bytes.
        SendData1 = senddata + vbCr

        Txbuff = enc.GetBytes(SendData1)
        bytesWritten = Convert.ToUInt32(Txbuff.Length)
        success = myWinUsbDevice.SendViaBulkTransfer(Txbuff, bytesWritten)
        Return success

    End Function

    Public Function uReadDataViaBulkTransfer() As Boolean
        Dim bytesRead As UInteger
        Dim MS As Boolean
        Dim dataBuffer(63) As Byte
        Dim timeout As UInteger = 50
        Dim i As Integer

        Dim enc As System.Text.ASCIIEncoding

        enc = New System.Text.ASCIIEncoding()

        ' One read of up to 64 bytes with a 50 ms timeout; MS reports whether data arrived.
        myWinUsbDevice.ReadViaBulkTransfer(myWinUsbDevice.myDevInfo.bulkInPipe, timeout, dataBuffer, bytesRead, MS)

        If MS = True Then
            ' The whole 64-byte buffer is decoded, so unused trailing bytes remain as NUL
            ' characters until the trim below.
            gRcv = enc.GetString(dataBuffer)

            ' Keeps text up to and including the first carriage return, e.g. "EI3A"+CR followed by
            ' NULs becomes a 5-character string; with no CR all 64 characters stay.
            For i = 1 To gRcv.Length
                If Mid(gRcv, i, 1) = vbCr Then
                    gRcv = Microsoft.VisualBasic.Left(gRcv, i)
                    Exit For
                End If
            Next

        Else
            gRcv = ""
        End If

        Return MS

    End Function

    Public Sub uCheckInvalidHandle()

        If (GetLastError() = ERROR_INVALID_HANDLE) Then

            ' if USB device was unplugged, close the device handle
            OpenFlag = False
            myWinUsbDevice.CloseDeviceHandle()
            OpenFlag = False
        Else
            MsgBox("Error code: " + Str(GetLastError()))
        End If

    End Sub

    Public erf As Short

    Public Sub uUSB_Open()
        ' erf ends as 0 when the device opened and 1 otherwise.
        OpenFlag = uFindMyDevice()
        If (OpenFlag) Then
            erf = 0
        Else
            erf = 1
        End If

    End Sub

    Public Sub uUSB_Close()

        If OpenFlag = False Then Exit Sub
        myWinUsbDevice.CloseDeviceHandle()
        OpenFlag = False

    End Sub

    Public Sub uUSB_Write(ByVal WrtMes As String)

        Dim success As Boolean
        If OpenFlag = True Then
            success = uSendDataViaTransfer(WrtMes)
            If success = False Then
                ' After a failed transfer the device is closed, so later uUsbSndGetRep calls
                ' return -1 without sending.
                uUSB_Close()
                Exit Sub
            End If
        End If

    End Sub

    Public Function uUSB_Read() As String
        uReadDataViaBulkTransfer()
        uUSB_Read = gRcv
    End Function

    Public flg As Short

    Public Sub uAllInit()
        ' Any nonzero status, including -1 when the device is not open, ends the program through
        ' uTimeOutMessage, so OutTbl(0) is updated only after a reply.
        flg = uUsbSndGetRep("ET", 0)
        If flg <> 0 Then Call uTimeOutMessage()
        OutTbl(0) = 0
    End Sub

    Public Sub uAllOutCls()
        flg = uUsbSndGetRep("EC", 0)
        If flg <> 0 Then Call uTimeOutMessage()
        OutTbl(0) = 0
    End Sub
    Public Sub uPortOut(ByRef DT As Short)
        ' The value goes out as two uppercase hex digits, e.g. DT = 5 sends "EO05" and DT = 200
        ' sends "EOC8".
        flg = uUsbSndGetRep("EO" & Right("0" & Hex(DT), 2), 0)
        If flg <> 0 Then Call uTimeOutMessage()
        OutTbl(0) = DT
    End Sub
    Public Function uPortQinp() As Short
        Sleep(1)
        flg = uUsbSndGetRep("EO", 0)
        If flg <> 0 Then Call uTimeOutMessage()
        ' Characters 4 and 5 of the reply are read as hex, e.g. "EO3A"+CR gives &H3A = 58.
        uPortQinp = Val("&H" & Mid(gRcv, 4, 2))
    End Function

    Public Sub uBitOn(ByRef bt As Short)

        ' Bits 0 to 7 go out as one hex digit, e.g. bt = 3 sends "EN3" and ORs 2^3 = 8 into
        ' OutTbl(0).
        If bt > 7 Then Exit Sub
        flg = uUsbSndGetRep("EN" & Hex(bt), 0)
        If flg <> 0 Then Call uTimeOutMessage()
        OutTbl(0) = OutTbl(0) Or 2 ^ bt

    End Sub
    Public Sub uBitOff(ByRef bt As Short)

        If bt > 7 Then Exit Sub
        flg = uUsbSndGetRep("EF" & Hex(bt), 0)
        If flg <> 0 Then Call uTimeOutMessage()
        ' Clears the same bit in the shadow, e.g. OutTbl(0) = 13 and bt = 2 give 13 And Not 4 = 9.
        OutTbl(0) = OutTbl(0) And Not (2 ^ bt)

    End Sub
    Public Function uPortIinp() As Short
        Sleep(1)
        flg = uUsbSndGetRep("EI", 0)
        If flg <> 0 Then Call uTimeOutMessage()
        uPortIinp = Val("&H" & Mid(gRcv, 4, 2))
    End Function

    Private Sub uUSB_Close_ReOpen()


        ' Waits one second between closing and searching again, then pauses 10 ms before the
        ' caller resends.
        OpenFlag = False
        myWinUsbDevice.CloseDeviceHandle()
        Call uWaitH(1000)
        OpenFlag = uFindMyDevice()
        Call uWaitH(10)

    End Sub

    Public VerStr As String

    Public Sub uGetStatus()
        flg = uUsbSndGetRep("V", 0)
        If flg <> 0 Then
            Call uTimeOutMessage()
        End If
        VerStr = gRcv
    End Sub


    Public Function uGetIOblockData() As String
        Dim ps As Short
        ps = uUsbSndGetRep("FB", 0)
        If ps <> 0 Then Call uTimeOutMessage()
        ' Returns the reply from character 4 on, including its trailing carriage return.
        uGetIOblockData = Mid(gRcv, 4)
    End Function

    Public IomFlg As Boolean

    Public Function uGetPulseWidth(ByRef pulwid As Single, ByVal tout As Integer) As Short
        Dim ps As Short
        IomFlg = False
        ' These functions only wait for a reply; they send nothing. The timeout scales by 10 plus
        ' 100 ms, e.g. tout = 50 waits up to 600 ms.
        tout = (tout * 10) + 100
        ps = uUsbGetRep(tout)
        If (ps = 0) Then
            uGetPulseWidth = Val(Mid(gRcv, 4, 1))
            ' Character 4 is the status digit and characters 5 to 10 are six hex digits, e.g.
            ' "xxx1000400" gives status 1 and width &H400 = 1024.
            pulwid = Val("&H" & Mid(gRcv, 5, 6) & "&")
        Else
            uGetPulseWidth = 9
            pulwid = 0
            Call uTimeOutMessage()
        End If

        IomFlg = True
    End Function

    Public Function uGetIntervalPulse(ByRef intpul As Single, ByVal tout As Integer) As Short
        Dim ps As Short
        IomFlg = False
        tout = (tout * 10) + 100
        ps = uUsbGetRep(tout)
        If (ps = 0) Then
            uGetIntervalPulse = Val(Mid(gRcv, 4, 1))
            intpul = Val("&H" & Mid(gRcv, 5, 6) & "&")
        Else
            uGetIntervalPulse = 9
            intpul = 0
            Call uTimeOutMessage()
        End If


        IomFlg = True
    End Function

    ''' <summary>
    ''' Every timeout path in this module ends here, and uDspErrMs stops the application once the
    ''' message is dismissed.
    ''' </summary>
    Public Sub uTimeOutMessage()

        Call uDspErrMs("Time Out! Review TimeOut value and Rerun.")
        End

    End Sub
    Public Function uUsbSndGetRep(ByVal Cm As String, ByVal tout As Short) As Short

        Dim R, cnt As Short


        If OpenFlag = False Then
            uUsbSndGetRep = -1
            Exit Function
        End If

        IomFlg = False
        ' A nonzero tout is appended as two hex digits and lengthens the wait, e.g. tout = 20
        ' sends Cm & "14" and waits 20*10+1200 = 1400 ms; tout = 0 waits 1200 ms.
        If (Not (tout = 0)) Then Cm = Cm + Right("0" & Hex(tout), 2)

        tout = (tout * 10) + 1200

        ' A first missed reply triggers a reopen and a retry. A second miss calls uTimeOutMessage,
        ' which ends the program.
        Do


            Call uUSB_Write(Cm)
            R = uUsbGetRep(tout)
            IomFlg = True

            If R = 0 Then Exit Do
            If cnt >= 1 Then
                Call uTimeOutMessage()
                Exit Do
            End If
            cnt = cnt + 1
            UerrR = UerrR + 1   'For debug
            uUSB_Close_ReOpen()
            ' One read after reopening overwrites gRcv before the loop resends the command.
            Call uReadDataViaBulkTransfer()

        Loop
        uUsbSndGetRep = R


    End Function
    Public Function uUsbGetRep(ByVal wt_tim As Integer) As Short
        Dim timout As Integer
        Dim ms As Boolean
        ' At least one read is always tried. Between reads the loop pauses about 10 ms, and erf
        ' ends as 0 on a reply or 1 once the deadline passes.
        timout = GetTickCount + wt_tim
        Do 'Wait until received data end
            ms = uReadDataViaBulkTransfer()
            If ms Then
                erf = 0
                Exit Do
            End If
            Call uWaitH(10)
            erf = 1
        Loop Until GetTickCount >= timout
        uUsbGetRep = erf
    End Function


    Private Sub uMyConCommInit()
        Application.DoEvents()
        uUSB_Write("ET")
        ' Sends "ET" and waits up to one second; the reply status is ignored.
        uUsbGetRep(1000)

    End Sub
    Dim waitStartTick As Integer
    Public Sub uWaitH(ByRef tw As Long)  'Millisecond

        waitStartTick = GetTickCount()
        ' Busy-waits tw milliseconds while pumping window messages so the form stays responsive.
        Do While GetTickCount - waitStartTick < tw
            System.Windows.Forms.Application.DoEvents()
        Loop

    End Sub

    Private Sub uDspErrMs(ByRef mess As String)

        MsgBox(mess + vbCrLf + "Stop to RUN !")
        End

    End Sub

End Module
