' Drives a USB I/O board through the mpusbapi_vb.dll pipe functions by sending short ASCII
' commands, each ended by a carriage return, and reading back text replies. uOpenMPUSBDevice opens
' one write pipe and one read pipe into module-level handles, and the send and exchange routines
' check those handles before using them. The usual path is uUsbSndGetRep: it writes a command with
' uUSB_Write, then fills gRcv through uUsbGetRep and uGetStrUSB. The port and bit routines build
' command strings, parse hex fields out of gRcv and keep OutTbl(0) in step with the output byte.
' After a failure the code closes and reopens the pipes and retries, and if the failure persists
' it shows a message and ends the program.
Option Explicit On
Module USB_IOminiA
    '*** MCHPUSB.DLL Required API Declarations ***
    Private Declare Function MPUSBGetDLLVersion Lib "mpusbapi_vb.dll" () As Int32
    Private Declare Function MPUSBGetDeviceCount Lib "mpusbapi_vb.dll" (ByVal pVID_PID As String) As Int32
    Private Declare Function MPUSBOpen Lib "mpusbapi_vb.dll" (ByVal instance As Int32, ByVal pVID_PID As String, ByVal pEP As String, ByVal dwDir As Int32, ByVal dwReserved As Int32) As Int32
    Private Declare Function MPUSBClose Lib "mpusbapi_vb.dll" (ByVal handle As Int32) As Int32
    ''' <summary>
    ''' pData takes the buffer's address, so every caller pins its byte array with a GCHandle for
    ''' the length of the call and frees it on every exit path.
    ''' </summary>
    Private Declare Function MPUSBRead Lib "mpusbapi_vb.dll" (ByVal handle As Int32, ByVal pData As IntPtr, ByVal dwLen As Int32, ByRef pLength As Int32, ByVal dwMilliseconds As Int32) As Int32
    Private Declare Function MPUSBWrite Lib "mpusbapi_vb.dll" (ByVal handle As Int32, ByVal pData As IntPtr, ByVal dwLen As Int32, ByRef pLength As Int32, ByVal dwMilliseconds As Int32) As Int32
    Private Declare Function MPUSBReadInt Lib "mpusbapi_vb.dll" (ByVal handle As Int32, ByVal pData As IntPtr, ByVal dwLen As Int32, ByRef pLength As Int32, ByVal dwMilliseconds As Int32) As Int32
    '*** End of MCHPUSB.DLL Required API Declarations ***

    Public Declare Function GetLastError Lib "kernel32" () As Int32
    Public Declare Function timeGetTime Lib "winmm.dll" () As Int32
    Public Declare Function GetTickCount Lib "kernel32" () As Int32
    Public Declare Function sndPlaySound Lib "winmm.dll" Alias "sndPlaySoundA" (ByVal lpszSoundName As String, ByVal uFlags As Int32) As Int32
    Public Declare Function GetKeyState Lib "user32" (ByVal nVirtKey As Int32) As Short
    Public Declare Function GetKeyboardType Lib "user32" (ByVal nTypeFlag As Int32) As Int32
    Public Declare Function ExitWindowsEx Lib "user32" (ByVal uFlags As Int32, ByVal dwReserved As Int32) As Int32
    Public Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Int32)

    '### USB PIC Const Definitions ###
    '*** Device Specific Values, Macros, and Defines ***
    Private Const INVALID_HANDLE_VALUE As Short = (-1)
    Private Const ERROR_INVALID_HANDLE As Short = 6
    'Change to match your Vendor ID and Product ID
    Private Const vid_pid As String = "vid_0b2d&pid_0054"

    'Change these pipe names (See USB_Config.h in Device Code)
    Private Const out_pipe As String = "\MCHP_EP1"
    Private Const in_pipe As String = "\MCHP_EP1"

    Private Const MPUSB_FAIL As Short = 0
    Private Const MPUSB_SUCCESS As Short = 1

    Private Const MP_WRITE As Short = 0
    Private Const MP_READ As Short = 1

    ''' <summary>
    ''' Pipe handles shared by every routine here; INVALID_HANDLE_VALUE (-1) marks a pipe as closed,
    ''' and the send and exchange routines test both handles before writing.
    ''' </summary>
    Private myOutPipe, myInPipe As Int32
    '*** End of Device Specific Values, Macros, and Defines ***

    Private Const BUF_SIZE As Short = 65

    ''' <summary>
    ''' Byte count of the last read, set by MPUSBRead in uGetStrUSB and uUSB_Read.
    ''' </summary>
    Private LenRcv As Integer

    Private TST As String
    ''' <summary>
    ''' Retry counters for failed sends (uUSB_Write) and missing replies (uUsbSndGetRep); this
    ''' module only ever increments them.
    ''' </summary>
    Private UerrN As Short, UerrR As Short

    ''' <summary>
    ''' gRcv holds the last reply text; erf is 0 after a successful open, send or read and 1 after a
    ''' failed one; flg keeps the last uUsbSndGetRep result.
    ''' </summary>
    Public gRcv As String, flg As Short, erf As Short
    Public Inst As Int32 'instance
    ''' <summary>
    ''' OpenFlg is true only after uOpenMPUSBDevice has opened both pipes; IomFlg is false while a
    ''' reply is being awaited and true again afterwards.
    ''' </summary>
    Public OpenFlg As Boolean, IomFlg As Boolean
    Public VerStr As String
    Dim WaitStart As Int32
    ''' <summary>
    ''' Both buffers are BUF_SIZE (65) bytes; Rec_Buf is shared by uGetStrUSB and uUSB_Read, so its
    ''' contents hold only until the next read.
    ''' </summary>
    Dim Send_Buf(BUF_SIZE - 1) As Byte
    Dim Rec_Buf(BUF_SIZE - 1) As Byte
    ''' <summary>
    ''' OutTbl(0) mirrors the output byte last set through uPortOut, uBitOn, uBitOff, uAllInit or
    ''' uAllOutCls; no other entry and no BlkInTbl entry is written here.
    ''' </summary>
    Public OutTbl(32) As Short
    Public BlkInTbl(8) As Short
    Sub uOpenMPUSBDevice()
        Dim NumOfDevices As Int32
        OpenFlg = False
        ' Instances are probed only when at least one device matching the VID/PID string is
        ' present.
        NumOfDevices = MPUSBGetDeviceCount(vid_pid)
        ' erf is 0 only after both pipes open; 1 means the open failed.
        erf = 1
        If NumOfDevices > 0 Then
            Inst = 0
            ' Tries instance numbers 0 to 255 and stops at the first one whose write pipe opens;
            ' the read pipe is then opened on that same instance.
            Do
                myOutPipe = MPUSBOpen(Inst, vid_pid, out_pipe, MP_WRITE, 0)
                If myOutPipe <> INVALID_HANDLE_VALUE Then
                    Exit Do
                End If
                Inst = Inst + 1
            Loop Until Inst > 255
            myInPipe = MPUSBOpen(Inst, vid_pid, in_pipe, MP_READ, 0)
            If (myOutPipe = INVALID_HANDLE_VALUE) Or (myInPipe = INVALID_HANDLE_VALUE) Then
                MsgBox(Str(myOutPipe) & " " & Str(myInPipe) & " When open pipes, error occurs")
                ' An open write pipe is closed, and both handles are marked invalid so later send and
                ' read calls skip the device.
                If myOutPipe <> INVALID_HANDLE_VALUE Then MPUSBClose(myOutPipe)
                myOutPipe = INVALID_HANDLE_VALUE
                myInPipe = INVALID_HANDLE_VALUE
            Else
                erf = 0
                OpenFlg = True
            End If
        Else
            MsgBox("Peripheral device is not connected")
        End If
    End Sub
    Sub uCloseMPUSBDevice()
        If myOutPipe <> INVALID_HANDLE_VALUE Then
            MPUSBClose(myOutPipe)
            myOutPipe = INVALID_HANDLE_VALUE
        End If
        If myInPipe <> INVALID_HANDLE_VALUE Then
            MPUSBClose(myInPipe)
            myInPipe = INVALID_HANDLE_VALUE
        End If
        OpenFlg = False
    End Sub
    ''' <summary>
    ''' Writes SendLength bytes, waits 1 ms, then reads up to BUF_SIZE bytes, so ReceiveData must
    ''' hold at least 65 bytes. It returns 1 when the reply length equals the ReceiveLength asked
    ''' for and 2 when it is shorter. It returns 0 for a longer reply, a failed write or read, or a
    ''' closed pipe. ReceiveLength comes back as the actual count; for example, asking for 64 and
    ''' reading 10 returns 2 with ReceiveLength set to 10.
    ''' </summary>
    Public Function uSend_Receive(ByRef SendData() As Byte, ByRef SendLength As Integer, ByRef ReceiveData() As Byte, ByRef ReceiveLength As Integer, ByVal SendDelay As Int32, ByVal ReceiveDelay As Int32) As Int32
        Dim written, origReceiveLength As Int32, mySendBuffAddr, myRecBuffAddr As IntPtr

        Dim hnd_send, hnd_rec As System.Runtime.InteropServices.GCHandle

        'Convert the address of the pinned variables
        hnd_send = Runtime.InteropServices.GCHandle.Alloc(SendData, Runtime.InteropServices.GCHandleType.Pinned)
        mySendBuffAddr = hnd_send.AddrOfPinnedObject()

        hnd_rec = Runtime.InteropServices.GCHandle.Alloc(ReceiveData, Runtime.InteropServices.GCHandleType.Pinned)
        myRecBuffAddr = hnd_rec.AddrOfPinnedObject()

        origReceiveLength = ReceiveLength

        If (myOutPipe <> INVALID_HANDLE_VALUE) And (myInPipe <> INVALID_HANDLE_VALUE) Then

            'write a packet of data to PIC18
            If MPUSBWrite(myOutPipe, mySendBuffAddr, SendLength, written, SendDelay) = MPUSB_SUCCESS Then
                Sleep(1)
                'read a packet of data in from PIC18 "ReceiveLength" is also replaced with actual num of bytes read
                If MPUSBRead(myInPipe, myRecBuffAddr, BUF_SIZE, ReceiveLength, ReceiveDelay) = MPUSB_SUCCESS Then
                    If ReceiveLength = origReceiveLength Then
                        uSend_Receive = MPUSB_SUCCESS
                        hnd_send.Free()
                        hnd_rec.Free()
                        Exit Function
                    ElseIf ReceiveLength < origReceiveLength Then
                        uSend_Receive = 2
                        hnd_send.Free()
                        hnd_rec.Free()
                        Exit Function
                    End If
                Else
                    uCheckInvalidHandle()
                End If
            Else
                uCheckInvalidHandle()
            End If
        End If
        uSend_Receive = MPUSB_FAIL
        hnd_send.Free()
        hnd_rec.Free()
    End Function
    ''' <summary>
    ''' Error 6 means the handle is gone, so both pipes are closed and later calls skip the device;
    ''' any other error code is shown and the pipes stay open.
    ''' </summary>
    Sub uCheckInvalidHandle()
        If GetLastError() = ERROR_INVALID_HANDLE Then
            uCloseMPUSBDevice()
        Else
            MsgBox("Error code: " & Str(GetLastError()))
        End If
    End Sub
    ''' <summary>
    ''' Writes SendLength bytes from SendData with SendDelay ms as the timeout; returns 1 on success
    ''' and 0 otherwise, including when either pipe is closed.
    ''' </summary>
    Public Function uSend(ByRef SendData() As Byte, ByRef SendLength As Integer, ByVal SendDelay As Int32) As Int32
        Dim written As Int32, mySendBuffAddr As IntPtr
        Dim hnd_send As System.Runtime.InteropServices.GCHandle

        'Convert the address of the pinned variables
        hnd_send = Runtime.InteropServices.GCHandle.Alloc(SendData, Runtime.InteropServices.GCHandleType.Pinned)
        mySendBuffAddr = hnd_send.AddrOfPinnedObject()

        If (myOutPipe <> INVALID_HANDLE_VALUE) And (myInPipe <> INVALID_HANDLE_VALUE) Then

            'write a packet of data to PIC18
            If MPUSBWrite(myOutPipe, mySendBuffAddr, SendLength, written, SendDelay) = MPUSB_SUCCESS Then
                uSend = MPUSB_SUCCESS
                hnd_send.Free()
                Exit Function 'Success, written data successfully.
            Else
                uCheckInvalidHandle()
            End If
        End If
        uSend = MPUSB_FAIL
        hnd_send.Free()
    End Function
    ''' <summary>
    ''' Reads one packet with a timeout of tout ms and returns its bytes as text, dropping every
    ''' carriage return (byte 13). A failed read returns an empty string, which uUsbGetRep treats as
    ''' no reply.
    ''' </summary>
    Public Function uGetStrUSB(ByVal tout As Int32) As String
        Dim myRecBuffAddr As IntPtr
        Dim i As Short
        Dim z As Short
        Dim buf As String
        Dim hnd_rec As System.Runtime.InteropServices.GCHandle

        hnd_rec = Runtime.InteropServices.GCHandle.Alloc(Rec_Buf, Runtime.InteropServices.GCHandleType.Pinned)
        myRecBuffAddr = hnd_rec.AddrOfPinnedObject()
        buf = ""
        Sleep(1)
        If MPUSBRead(myInPipe, myRecBuffAddr, BUF_SIZE, LenRcv, tout) <> MPUSB_FAIL Then
            For i = 0 To LenRcv - 1
                If Rec_Buf(i) <> 13 Then
                    buf = buf & Chr(Rec_Buf(i))
                End If
            Next
            For z = 1 To LenRcv
                If Mid(buf, z, 1) = Chr(13) Then
                    buf = Left(buf, z)
                    Exit For
                End If
            Next z
        End If
        hnd_rec.Free()
        uGetStrUSB = buf
    End Function
    ''' <summary>
    ''' Copies snd into Send_Buf and adds a carriage return, and the write is 20 bytes long, so text
    ''' of up to 19 characters goes out with its terminator; for example, "EO3A" fills bytes 0 to 4.
    ''' A failed send ends the program through uDspErrMs.
    ''' </summary>
    Sub uPutStrUSB(ByVal snd As String)
        Dim i As Short
        If (myOutPipe <> INVALID_HANDLE_VALUE) And (myInPipe <> INVALID_HANDLE_VALUE) Then
            For i = 0 To Len(snd) - 1
                Send_Buf(i) = CByte(Asc(Mid(snd, i + 1, 1)))
            Next
            Send_Buf(i) = 13
            If uSend(Send_Buf, 20, 1000) <> MPUSB_SUCCESS Then
                erf = 1
                uDspErrMs("Failed to send data")
            End If
        End If
    End Sub
    Sub uUSB_Open()
        Call uOpenMPUSBDevice()
        If erf = 0 Then
            OpenFlg = True
        Else
            OpenFlg = False
        End If
    End Sub
    Sub uUSB_Close()
        If OpenFlg = False Then
        Else
            Call uCloseMPUSBDevice()
            OpenFlg = False
        End If
    End Sub
    ''' <summary>
    ''' Frames the message the same way as uPutStrUSB, but retries a failed send up to five times.
    ''' Before each retry it drains any pending reply for 10 ms and reopens the pipes, and the sixth
    ''' failure ends the program. If a pipe is closed, nothing is sent and erf stays 0.
    ''' </summary>
    Sub uUSB_Write(ByVal WrtMes As String)
        Dim i As Short
        Dim cnt As Short
        cnt = 0
        erf = 0
Loop111:
        If (myOutPipe <> INVALID_HANDLE_VALUE) And (myInPipe <> INVALID_HANDLE_VALUE) Then
            For i = 0 To Len(WrtMes) - 1
                Send_Buf(i) = CByte(Asc(Mid(WrtMes, i + 1, 1)))
            Next
            Send_Buf(i) = 13
            If uSend(Send_Buf, 20, 1000) <> MPUSB_SUCCESS Then
                If cnt < 5 Then
                    cnt = cnt + 1
                    UerrN = UerrN + 1
                    uGetStrUSB(10)
                    uUSB_Close_ReOpen()
                    GoTo Loop111
                End If
                erf = 1
                uDspErrMs("Failed to send data (uUSB_Write)")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reads one reply with a 1000 ms timeout into gRcv, dropping carriage returns; a failed read
    ''' sets erf to 1 and ends the program through uDspErrMs.
    ''' </summary>
    Function uUSB_Read() As String
        Dim myRecBuffAddr As IntPtr
        Dim i As Short
        Dim z As Short
        Dim buf As String
        Dim hnd_rec As System.Runtime.InteropServices.GCHandle

        hnd_rec = Runtime.InteropServices.GCHandle.Alloc(Rec_Buf, Runtime.InteropServices.GCHandleType.Pinned)
        myRecBuffAddr = hnd_rec.AddrOfPinnedObject()
        buf = ""
        If MPUSBRead(myInPipe, myRecBuffAddr, BUF_SIZE, LenRcv, 1000) <> MPUSB_FAIL Then
            For i = 0 To LenRcv - 1
                If Rec_Buf(i) <> 13 Then
                    buf = buf & Chr(Rec_Buf(i))
                End If
            Next
            For z = 1 To LenRcv
                If Mid(buf, z, 1) = Chr(13) Then
                    buf = Left(buf, z)
                    erf = 0
                    Exit For
                End If
            Next z
        Else
            erf = 1
            uDspErrMs("USB Read error")
        End If
        gRcv = buf
        hnd_rec.Free()
        uUSB_Read = gRcv
    End Function
    ''' <summary>
    ''' Sends ET and records the output byte as 0; any nonzero result, including -1 when the device
    ''' is not open, ends the program through uTimeOutMessage.
    ''' </summary>
    Sub uAllInit()

        flg = uUsbSndGetRep("ET", 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        OutTbl(0) = 0
    End Sub
    ''' <summary>
    ''' Same pattern as uAllInit, with the EC command.
    ''' </summary>
    Sub uAllOutCls()

        flg = uUsbSndGetRep("EC", 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        OutTbl(0) = 0
    End Sub
    Sub uPortOut(ByRef DT As Short)

        ' Builds EO plus two hex digits of DT; for example, DT 10 gives Hex "A", padded to "EO0A".
        flg = uUsbSndGetRep("EO" & Right("0" & Hex(DT), 2), 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        OutTbl(0) = DT
    End Sub
    Function uPortQinp() As Short
        Sleep(1)
        flg = uUsbSndGetRep("EO", 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        ' The input byte is read as hex from characters 4 and 5 of the reply; for example, "3A"
        ' gives 58.
        uPortQinp = Val("&H" & Mid(gRcv, 4, 2))
    End Function
    Sub uBitOn(ByRef bt As Short)

        ' Only bits 0 to 7 are accepted, so one hex digit names the bit; for example, bt 3 sends
        ' "EN3" and ORs 8 into OutTbl(0).
        If bt > 7 Then Exit Sub
        flg = uUsbSndGetRep("EN" & Hex(bt), 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        OutTbl(0) = OutTbl(0) Or 2 ^ bt
    End Sub
    Sub uBitOff(ByRef bt As Short)

        If bt > 7 Then Exit Sub
        flg = uUsbSndGetRep("EF" & Hex(bt), 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        ' Clears the same mask; bt 3 ANDs OutTbl(0) with Not 8.
        OutTbl(0) = OutTbl(0) And Not (2 ^ bt)
    End Sub
    Function uPortIinp() As Short
        Sleep(1)
        flg = uUsbSndGetRep("EI", 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If
        uPortIinp = Val("&H" & Mid(gRcv, 4, 2))
    End Function
    ''' <summary>
    ''' The handles are closed and marked invalid, so that no event during the pause sends or reads
    ''' through them. uOpenMPUSBDevice then sets both of them anew.
    ''' </summary>
    Private Sub uUSB_Close_ReOpen()

        MPUSBClose(myOutPipe)
        MPUSBClose(myInPipe)
        myOutPipe = INVALID_HANDLE_VALUE
        myInPipe = INVALID_HANDLE_VALUE
        ' A one-second pause, with events still pumped, comes before the reopen, and a 10 ms pause
        ' follows it before the caller resumes.
        uWaitH(1000)
        uOpenMPUSBDevice()
        uWaitH(10)
    End Sub
    Sub uGetStatus()

        ' V asks the board for its version text; VerStr receives the whole reply.
        flg = uUsbSndGetRep("V", 0)
        If flg <> 0 Then
            uTimeOutMessage()
        End If

        VerStr = gRcv
    End Sub

    Function uGetIOblockData() As String
        Dim f As Short

        f = uUsbSndGetRep("FB", 0)
        If f <> 0 Then
            uTimeOutMessage()
        End If
        ' Drops the first three characters of the reply and returns the rest.
        uGetIOblockData = Mid(gRcv, 4)
    End Function
    ''' <summary>
    ''' Waits for a reply without sending anything first, allowing tout*10+100 ms; tout 50 waits 600
    ''' ms. Character 4 is a one-digit code and characters 5 to 10 are six hex digits. The trailing
    ''' &amp; makes Val read those digits as a Long, so "00FFFF" gives 65535 and not -1.
    ''' </summary>
    Function uGetPulseWidth(ByRef pulwid As Single, ByVal tout As Int32) As Short
        Dim pl As Short

        IomFlg = False
        tout = tout * 10 + 100
        If uUsbGetRep(tout) = 0 Then
            pl = Val(Mid(gRcv, 4, 1))
            pulwid = Val("&H" & Mid(gRcv, 5, 6) & "&")
        Else
            pl = 9
            pulwid = 0
            uTimeOutMessage()
        End If
        IomFlg = True
        uGetPulseWidth = pl
    End Function
    ''' <summary>
    ''' Uses the same reply layout and wait formula as uGetPulseWidth, returning the interval value
    ''' instead.
    ''' </summary>
    Function uGetIntervalPulse(ByRef intpul As Single, ByVal tout As Int32) As Short
        Dim ip As Short

        IomFlg = False
        tout = tout * 10 + 100
        If uUsbGetRep(tout) = 0 Then
            ip = Val(Mid(gRcv, 4, 1))
            intpul = Val("&H" & Mid(gRcv, 5, 6) & "&")
        Else
            ip = 9
            intpul = 0
            uTimeOutMessage()
        End If
        IomFlg = True
        uGetIntervalPulse = ip
    End Function
    ''' <summary>
    ''' uDspErrMs already ends the program, so no code after a call to this routine runs.
    ''' </summary>
    Sub uTimeOutMessage()
        uDspErrMs("Time Out! Review TimeOut value and Rerun.")
        End
    End Sub
    ''' <summary>
    ''' Sends Cm and waits for a reply, returning 0 on success; when the device is not open it
    ''' returns -1 without sending. A nonzero tout is appended as two hex digits and lengthens the
    ''' wait to tout*10+1200 ms; tout 20 sends Cm &amp; "14" and waits 1400 ms, while tout 0 waits
    ''' 1200 ms. A missing reply is retried up to five times, each time after reopening the pipes
    ''' and draining stale input for 10 ms, and then the program ends.
    ''' </summary>
    Function uUsbSndGetRep(ByVal Cm As String, ByVal tout As Short) As Short
        Dim cnt As Short, f As Short
        If OpenFlg = False Then
            uUsbSndGetRep = -1
            Exit Function
        End If
        IomFlg = False
        cnt = 0
        If tout <> 0 Then Cm = Cm & Right("0" & Hex(tout), 2)
        tout = tout * 10 + 1200
Loop100:
        uUSB_Write(Cm)
        f = uUsbGetRep(tout)
        IomFlg = True
        If f <> 0 Then
            If cnt < 5 Then
                cnt = cnt + 1
                UerrR = UerrR + 1
                Call uUSB_Close_ReOpen()
                uGetStrUSB(10)
                GoTo Loop100
            End If
            uTimeOutMessage()
        End If
        uUsbSndGetRep = f
    End Function
    ''' <summary>
    ''' gRcv receives the reply text. Returns 0 when a reply came and 1 when none came in time,
    ''' and leaves the same value in erf.
    ''' </summary>
    Function uUsbGetRep(ByVal wt_tim As Int32) As Short
        gRcv = uGetStrUSB(wt_tim)
        If gRcv = "" Then erf = 1 Else erf = 0
        uUsbGetRep = erf
    End Function
    ''' <summary>
    ''' Sends ET and waits up to 1000 ms for a reply, whether or not one arrives; the DoEvents call
    ''' first lets the form finish its pending work.
    ''' </summary>
    Sub uMyConCommInit()

        System.Windows.Forms.Application.DoEvents()
        uUSB_Write("ET")
        uUsbGetRep(1000)
    End Sub
    ''' <summary>
    ''' Waits tw ms, measured as a GetTickCount difference, while pumping events so the form and its
    ''' timers keep running.
    ''' </summary>
    Sub uWaitH(ByRef tw As Short)

        WaitStart = GetTickCount()
        Do While Not (GetTickCount() - WaitStart >= tw)
            Application.DoEvents()
        Loop
    End Sub
    ''' <summary>
    ''' Shows mess and then End stops the program; each failure path in this module ends here.
    ''' </summary>
    Sub uDspErrMs(ByRef mess As String)
        MsgBox(mess + ControlChars.CrLf + "Stop to RUN ! (Now Skip!!!)")
        End
    End Sub

End Module
