''' <summary>
''' Starts the monitor: it loads a saved window position and mode from an ini file in the data
''' folder, shows the main form and runs an endless loop. Each pass of the loop pumps window
''' messages and colors a status label from ConFlg and OpenFlag. The same folder holds the settings
''' written back by frmUsbIO3MainSave and the wav files that PlaySound plays by name.
''' </summary>
Module UsbIOminiA_Main
    Public ConFlg As Short
    Public Const spn As String = "               "
    Public ComMod As Short

    Public IoFrmTop, IoFrmLeft As Integer
    Public DirData As String
    <STAThread()> _
    Public Sub Main()
        ' The path is relative to the process's current directory; the ini and wav files are both
        ' resolved from it.
        DirData = ("..\Dat\")
        Call frmUsbIO3MainInit()
        frmUsbIOminiAMain.Top = IoFrmTop
        frmUsbIOminiAMain.Left = IoFrmLeft
        frmUsbIOminiAMain.Visible = True

        ' The loop has no exit condition; each pass pumps messages, sleeps 1 ms and repaints the
        ' label.
        Do

            System.Windows.Forms.Application.DoEvents()
            Sleep(1)

            ' ConFlg = -1 is VB True as a Short. FromOle reads BGR, so &H80FF80 is light green and
            ' &H8080FF light red.
            If ConFlg = -1 And OpenFlag Then
                frmUsbIOminiAMain.Controls("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H80FF80)
                frmUsbIOminiAMain.Controls("lblConf").Text = spn + "Comm  On"

            Else
                frmUsbIOminiAMain.Controls("lblConf").BackColor = System.Drawing.ColorTranslator.FromOle(&H8080FF)
                frmUsbIOminiAMain.Controls("lblConf").Text = spn + "Comm Off"

            End If

        Loop
    End Sub

    Sub frmUsbIO3MainInit()

        'Continue Data

        Dim i, savedLeft, savedTop, fo As Short

        On Error GoTo Open_Error


        ' GetAttr raises an error for a missing file, which jumps to Open_Error before any open.
        i = GetAttr(DirData & "UsbIO3Mon.ini")

        fo = FreeFile()
        FileOpen(fo, DirData & "UsbIO3Mon.ini", OpenMode.Input, OpenAccess.Default, OpenShare.Default)


        ' Reads top, left, a third value into i that is then discarded, and ComMod, in the order
        ' frmUsbIO3MainSave writes them.
        Input(fo, savedTop)
        Input(fo, savedLeft)
        Input(fo, i)
        Input(fo, ComMod)
        FileClose(fo)

        On Error GoTo 0
        IoFrmTop = savedTop
        IoFrmLeft = savedLeft

        Exit Sub

Open_Error:
        MsgBoxSnd("Open Disp Data Error!")
        FileClose(fo)
        ' Resume clears the error state; the position fields keep their earlier values.
        Resume _End

_End:
        FileClose(fo)
        On Error GoTo 0
        Exit Sub

    End Sub

    Sub frmUsbIO3MainSave()

        'Continue Data
        Dim i As Short
        i = 0
        On Error GoTo Open_Error


        Dim k As Short
        k = FreeFile()
        FileOpen(k, DirData & "UsbIO3Mon.ini", OpenMode.Output, OpenAccess.Default, OpenShare.Default)
        ' Writes the same four fields, with the third always 0.
        WriteLine(k, IoFrmTop, IoFrmLeft, i, ComMod)
        FileClose(k)

_End:
        On Error GoTo 0
        Exit Sub

Open_Error:
        PlaySound(ATNsound)
        MsgBox("Open for Output Error!")
        FileClose(k)
        Resume _End

    End Sub

    Public Sub MsgBoxSnd(ByRef m As String)

        PlaySound(ATNsound)
        MsgBox(m)


    End Sub

    Public Const OKsound As Short = 0
    Public Const NGsound As Short = 1
    Public Const ATNsound As Short = 2
    Public Const ATNsound2 As Short = 3
    Public Const BeepSnd As Short = 4
    Public Const ClickSnd As Short = 5
    Public Const ClickSnd2 As Short = 6
    Public Sub PlaySound(ByRef n As Short)
        Dim w As String
        w = ""
        ' Each constant maps to a wav file name, e.g. ATNsound plays ..\Dat\ATNsound.wav; an
        ' unknown n leaves w empty.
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
            ' Only sounds below ClickSnd2 play. Flag 1 is SND_ASYNC, so the call returns without
            ' waiting.
            If n < ClickSnd2 Then
                sndPlaySound(DirData & w & ".wav", 1)
            End If
        End With

    End Sub

End Module
