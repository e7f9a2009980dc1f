' Starts the monitor by reading the saved form position and two settings from UsbIOminiMon.ini and
' showing the main form at that position. It then runs a loop that pumps events and repaints the
' connection label from ConFlg and CloseF. frmUsbIOminiAMainSave writes the same four values in
' the same order that frmUsbIOminiAMainInit reads them. PlaySound and MsgBoxSnd play .wav files
' from the data folder.
Option Explicit On
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Module UsbIOminiA_Main
    ' CloseF starts closed (-1): the form's timer runs from the form's creation, before Load.
    Public ConFlg As Short, CloseF As Short = -1
    ''' <summary>
    ''' Padding placed before the connection label text.
    ''' </summary>
    Public Const spn As String = "               "

    Public PTiom As Short, ComMod As Short
    Public IoFrmTop As Int32, IoFrmLeft As Int32
    Public DirData As String

    Public Const OKsound As Short = 0
    Public Const NGsound As Short = 1
    Public Const ATNsound As Short = 2
    Public Const ATNsound2 As Short = 3
    Public Const BeepSnd As Short = 4
    Public Const ClickSnd As Short = 5
    Public Const ClickSnd2 As Short = 6

    Sub Main()
        ' A path relative to the working directory; the ini file and the .wav files are looked up
        ' here.
        DirData = "..\Dat\"
        Call frmUsbIOminiAMainInit()

        ' Shown first, so that Load's default top comes before the saved position.
        frmUsbIOminiAMain.Visible = True
        frmUsbIOminiAMain.Top = VB6.TwipsToPixelsY(IoFrmTop)
        frmUsbIOminiAMain.Left = VB6.TwipsToPixelsX(IoFrmLeft)
        ' The loop has no exit of its own; on each pass the label shows Comm On only when ConFlg
        ' is -1 and CloseF is 0.
        Do
            Application.DoEvents()
            Sleep(1)
            If ConFlg = -1 And CloseF = 0 Then
                frmUsbIOminiAMain.Controls("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H80FF80)
                frmUsbIOminiAMain.Controls("lblConf").Text = spn + "Comm  On"
            Else
                frmUsbIOminiAMain.Controls("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H8080FF)
                frmUsbIOminiAMain.Controls("lblConf").Text = spn + "Comm Off"
            End If
        Loop
    End Sub

    Sub frmUsbIOminiAMainInit()
        Dim i As Short, savedLeft As Int32, savedTop As Int32
        On Error GoTo frmUsbIOminiAMainInit_err

        ' GetAttr raises an error when the ini file is missing, which sends control to the handler
        ' before any file is opened.
        i = GetAttr(DirData & "UsbIOminiMon.ini")
        i = FreeFile()
        FileOpen(i, DirData & "UsbIOminiMon.ini", OpenMode.Input)
        ' Top and left are stored in twips, which Main converts to pixels.
        Input(i, savedTop)
        Input(i, savedLeft)
        Input(i, PTiom)
        Input(i, ComMod)
        FileClose(i)
frmUsbIOminiAMainInit_exit:
        IoFrmTop = savedTop
        IoFrmLeft = savedLeft

        Exit Sub
' On any error the position keeps whatever was read before the failure, with 0 for values never
' read, and PTiom and ComMod keep their earlier values.
frmUsbIOminiAMainInit_err:
        MsgBoxSnd("Open Disp Data Error!")
        FileClose(i)
        Resume frmUsbIOminiAMainInit_exit
    End Sub
    Sub frmUsbIOminiAMainSave()
        Dim i As Short
        On Error GoTo frmUsbIOminiAMainSave_err

        i = FreeFile()
        FileOpen(i, DirData & "UsbIOminiMon.ini", OpenMode.Output)
        ' The field order must match the Input calls in frmUsbIOminiAMainInit.
        WriteLine(i, IoFrmTop, IoFrmLeft, PTiom, ComMod)
        FileClose(i)
frmUsbIOminiAMainSave_exit:
        Exit Sub
frmUsbIOminiAMainSave_err:
        PlaySound(ATNsound)
        MsgBox("Open for Output Error!")
        FileClose(i)
        Resume frmUsbIOminiAMainSave_exit
    End Sub
    Sub MsgBoxSnd(ByRef m As String)
        PlaySound(ATNsound)
        MsgBox(m)
    End Sub
    Sub PlaySound(ByRef n As Short)
        Dim w As String

        w = ""
        Select Case n
            Case OKsound
                w = "OKsound"
            Case NGsound
                w = "NGsound"
            Case ATNsound
                w = "ATNsound"
            Case ATNsound2
                w = "ATNsound2"
            Case BeepSnd
                w = "BeepSnd"
            Case ClickSnd
                w = "ClickSnd"
            Case ClickSnd2
                w = "ClickSnd2"
        End Select
        With frmUsbIOminiAMain
            ' Only codes below ClickSnd2 play, so ClickSnd2 and unknown codes stay silent.
            If n < ClickSnd2 Then
                ' Flag 1 (SND_ASYNC) makes the call return without waiting for the sound to
                ' finish.
                sndPlaySound(DirData + w + ".wav", 1)
            End If
        End With
    End Sub

End Module
