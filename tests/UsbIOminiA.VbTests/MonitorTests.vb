Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The jobs of 002's and 003's form as their Sub Main starts it, against the simulated board with
' the input pins at 3C. Each program's module state is reached through the members below.
Public MustInherit Class MonitorTests
    Implements IDisposable

    ''' <summary>
    ''' Declares the native usbioboard export that sends a command; Board passes cmd.Length + 1 as
    ''' len so the appended carriage return is sent too.
    ''' </summary>
    Declare Sub board_write Lib "usbioboard" (ByVal data() As Byte, ByVal len As Integer)
    ''' <summary>
    ''' Fills buf with the board's reply up to len bytes; Board ignores the count it returns and
    ''' reads fixed positions of the buffer instead.
    ''' </summary>
    Declare Function board_read Lib "usbioboard" (ByVal buf() As Byte, ByVal len As Integer) As Integer

    ''' <summary>
    ''' xUnit builds a new test-class instance for every test, so each test gets a fresh form from
    ''' this, though module state persists across tests in the process.
    ''' </summary>
    Protected MustOverride Function NewForm() As Form
    ''' <summary>
    ''' Because each program keeps this state in modules shared by every test, the assembly
    ''' attribute above turns off parallel runs.
    ''' </summary>
    Protected MustOverride ReadOnly Property IsOpen As Boolean
    Protected MustOverride ReadOnly Property OutputTable As Short
    ''' <summary>
    ''' Each subclass decides what counts as connected, e.g. ConFlg = -1, the integer form of VB
    ''' True.
    ''' </summary>
    Protected MustOverride ReadOnly Property Connected As Boolean
    Protected MustOverride Property SavedTop As Integer
    Protected MustOverride Property SavedLeft As Integer
    Protected MustOverride Sub SetDataFolder(ByVal folder As String)
    Protected MustOverride Sub ReadPosition()

    ''' <summary>
    ''' Typed as Object so that members such as cmdOpen or _lblOut_0 bind late at run time, letting
    ''' one test body drive both programs' different form classes.
    ''' </summary>
    Protected ReadOnly form As Object

    Protected Sub New()
        ' Set before the form is built, so the board sees inputs 3C from the start; 3C is 0011
        ' 1100, which with bit 0 first reads " 0 0 1 1 1 1 0 0".
        Environment.SetEnvironmentVariable("USBIOMINIA_IN", "3C")
        form = NewForm()
        ' Show raises the form's Load event, so what it sets up is in place before a test acts.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Hiding raises neither FormClosing nor FormClosed, and the closing test's comment notes
        ' that FormClosed ends the process.
        form.Hide()
    End Sub

    ' Asks the simulated board itself for its output byte, or sets it with "EOhh".
    Private Shared Function Board(ByVal cmd As String) As Integer
        Dim answer(63) As Byte
        board_write(Encoding.ASCII.GetBytes(cmd & vbCr), cmd.Length + 1)
        board_read(answer, answer.Length)
        ' Characters 3 and 4 of the reply are read as two hex digits, e.g. "5A" gives 90; when
        ' setting with "EOhh" the callers discard the result.
        Return Convert.ToInt32(Encoding.ASCII.GetString(answer, 3, 2), 16)
    End Function

    Private Shared Sub Raise(ByVal target As Object, ByVal onEvent As String, ByVal e As EventArgs)
        ' Calls a protected On* method such as OnTick, OnMouseDown or OnFormClosing, which raises
        ' the event to the program's handlers without Windows input; an unknown name leaves
        ' GetMethod with Nothing and the test fails.
        target.GetType().GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {e})
    End Sub

    Private ReadOnly Property Timer As Timer
        Get
            ' Searched among public and non-public instance properties, so the timer is found
            ' whatever access the designer gave TimIOM.
            Return form.GetType().GetProperty("TimIOM", BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(form)
        End Get
    End Property

    Private Sub Tick()
        ' Runs one timer tick on the spot, so tests poll without waiting for the message loop.
        Raise(Timer, "OnTick", EventArgs.Empty)
    End Sub

    Private Sub Open()
        form.cmdOpen.PerformClick()
        ' One tick right after opening, so a first poll has run before the test checks anything.
        Tick()
    End Sub

    ' Runs an action and closes each message box it shows, so that a box fails the test, not hangs it.
    Private Sub ClosingMessages(ByVal action As Action)
        ' A Windows Forms timer fires only while messages are pumped, which a modal box does while
        ' action waits on it; every 50 ms it closes visible forms other than the one under test.
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick, Sub()
                                    ' ToList copies the matching forms first, as closing one
                                    ' changes Application.OpenForms while it is enumerated.
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible And f IsNot form).ToList()
                                        box.Close()
                                    Next
                                End Sub
        closer.Start()
        action()
        ' Disposing also stops the timer, so it does not go on closing forms in later tests.
        closer.Dispose()
    End Sub

    ' A mouse-down in the middle of an output bit's cell, in pixels (its handler works in twips).
    Private Sub MouseDownOnOutBit(ByVal bit As Integer)
        ' Cells start 3 pixels in and are 10 wide; the +5 aims at a cell's middle, e.g. bit 2
        ' gives x = 28 pixels, 420 twips at 15 twips a pixel.
        Raise(form._lblOut_0, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 3 + 10 * bit + 5, 5, 0))
    End Sub

    <Fact>
    Public Sub StartsClosed()
        Assert.Equal(256, form.cmbByteDT.Items.Count)
        Assert.Equal("00", form.cmbByteDT.Items(0))
        Assert.Equal("FF", form.cmbByteDT.Items(255))
        Assert.Equal(New Object() {"0", "1", "2", "3", "4", "5", "6", "7"}, CType(form.cmbBtOnBT.Items, IEnumerable).Cast(Of Object)())
        Assert.Equal(8, form.cmbBtOffBT.Items.Count)
        ' Or on Booleans is False only when all four buttons are disabled.
        Assert.False(form.cmdClose.Enabled Or form.cmdByteOut.Enabled Or form.cmdStatusVersion.Enabled Or form.cmdOutClr.Enabled)
        Assert.True(form.cmdOpen.Enabled)
        Assert.Equal("Comm Off", form.lblConf.Text.Trim())
    End Sub

    <Fact>
    Public Sub OpenEnablesTheCommandsAndConnects()
        Open()
        Assert.True(IsOpen)
        Assert.True(form.cmdByteOut.Enabled And form.cmdBitOn.Enabled And form.cmdFBinput.Enabled And form._lblOut_0.Enabled)
        Assert.False(form.cmdOpen.Enabled)
        Assert.True(Timer.Enabled)
        Assert.True(Connected)
    End Sub

    <Fact>
    Public Sub PollShowsOutputAndInputBitsWithBitZeroLeft()
        Open()
        ' 5A is 0101 1010; listed from bit 0 that is 0,1,0,1,1,0,1,0, the text expected below.
        Board("EO5A")
        Tick()
        Assert.Equal(" 0 1 0 1 1 0 1 0", form._lblOut_0.Text)
        Assert.Equal(" 0 0 1 1 1 1 0 0", form._lblInp_0.Text)
    End Sub

    <Fact>
    Public Sub ByteOutSetsTheOutputByte()
        Open()
        form.cmbByteDT.Text = "C3"
        form.cmdByteOut.PerformClick()
        Assert.Equal(&HC3, Board("EO"))
    End Sub

    <Fact>
    Public Sub BitOnAndBitOffSetAndClearOneBit()
        Open()
        Board("EO00")
        form.cmbBtOnBT.Text = "3"
        form.cmdBitOn.PerformClick()
        ' Bit 3 alone is 2^3 = &H8.
        Assert.Equal(&H8, Board("EO"))
        form.cmbBtOffBT.Text = "3"
        form.cmdBitOff.PerformClick()
        Assert.Equal(0, Board("EO"))
    End Sub

    <Fact>
    Public Sub BitAboveSevenSendsNothing()
        Open()
        form.cmbByteDT.Text = "01"
        form.cmdByteOut.PerformClick()
        form.cmbBtOnBT.Text = "8"
        form.cmdBitOn.PerformClick()
        ' After byte 01 is sent, bit 8 must leave the recorded output at 1, since a byte has only
        ' bits 0 to 7.
        Assert.Equal(1, OutputTable)
    End Sub

    <Fact>
    Public Sub MouseDownOnAnOutputBitTogglesIt()
        Open()
        Board("EO00")
        ' This tick puts output 00 into the form's view before the first toggle.
        Tick()
        MouseDownOnOutBit(2)
        Assert.Equal(&H4, Board("EO"))
        ' Ticking again refreshes the form's view of output bit 2, now on, before the second
        ' mouse-down turns it back off.
        Tick()
        MouseDownOnOutBit(2)
        Assert.Equal(0, Board("EO"))
    End Sub

    <Fact>
    Public Sub AllOutClrTurnsAllOutputsOff()
        Open()
        Board("EOFF")
        form.cmdOutClr.PerformClick()
        Assert.Equal(0, Board("EO"))
    End Sub

    <Fact>
    Public Sub ReadInputPortShowsTheInputByte()
        Open()
        form.cmdIinput.PerformClick()
        Assert.Equal("3C", form.lblInpData.Text)
    End Sub

    <Fact>
    Public Sub ReadOutputRecordedShowsTheOutputByte()
        Open()
        Board("EO96")
        form.cmdQinput.PerformClick()
        Assert.Equal("96", form.lblQData.Text)
    End Sub

    <Fact>
    Public Sub BlockInpShowsOutputAndInputBytes()
        Open()
        Board("EO96")
        form.cmdFBinput.PerformClick()
        Assert.Equal("96", form.lblFBoutDT.Text)
        Assert.Equal("3C", form.lblFBinpDT.Text)
    End Sub

    <Fact>
    Public Sub VersionShowsTheBoardsVersionText()
        Open()
        form.cmdStatusVersion.PerformClick()
        ' The reply ends in a carriage return, so it is trimmed before comparing.
        Assert.Equal("V=SIM 1.00", form.lblVersion.Text.TrimEnd(ChrW(13)))
    End Sub

    <Fact>
    Public Sub CloseButtonClosesTheBoard()
        Open()
        form.cmdClose.PerformClick()
        Assert.False(IsOpen)
        Assert.False(form.cmdClose.Enabled Or form.cmdByteOut.Enabled Or form.cmdQinput.Enabled)
        Assert.Equal("Comm Off", form.lblConf.Text.Trim())
    End Sub

    ' FormClosing alone: the FormClosed that follows it ends the whole process.
    <Fact>
    Public Sub ClosingTheWindowClosesTheBoardAndSavesThePositionTheNextStartReads()
        ' A GUID in "N" format (32 hex digits, no hyphens) keeps the folder unique to this run.
        Dim folder As String = Path.Combine(Path.GetTempPath(), "usbiominia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        SetDataFolder(folder & Path.DirectorySeparatorChar)
        Open()
        form.Top = 120
        ' 2400 pixels is 36000 twips, above 32767, the largest Short.
        form.Left = 2400    ' the right part of a wide screen: beyond 32767 twips
        Raise(form, "OnFormClosing", New FormClosingEventArgs(CloseReason.UserClosing, False))
        Assert.False(IsOpen)
        Dim saved As Integer = SavedTop, savedX As Integer = SavedLeft
        Assert.NotEqual(0, saved)
        ' Clearing both values means the equality checks below can pass only if ReadPosition reads
        ' them back from the saved file.
        SavedTop = 0
        SavedLeft = 0
        ' Run under ClosingMessages so a message box shown while reading fails the test instead of
        ' hanging it.
        ClosingMessages(AddressOf ReadPosition)
        Assert.Equal(saved, SavedTop)
        Assert.Equal(savedX, SavedLeft)
        Directory.Delete(folder, True)
    End Sub
End Class

Public Class WUmonTests
    Inherits MonitorTests

    Protected Overrides Function NewForm() As Form
        Return New UsbIOminiA_WUmon.frmUsbIOminiAMain()
    End Function

    Protected Overrides ReadOnly Property IsOpen As Boolean
        Get
            Return UsbIOminiA_WUmon.OpenFlag
        End Get
    End Property

    Protected Overrides ReadOnly Property OutputTable As Short
        Get
            Return UsbIOminiA_WUmon.OutTbl(0)
        End Get
    End Property

    Protected Overrides ReadOnly Property Connected As Boolean
        Get
            Return UsbIOminiA_WUmon.ConFlg = -1
        End Get
    End Property

    Protected Overrides Property SavedTop As Integer
        Get
            Return UsbIOminiA_WUmon.IoFrmTop
        End Get
        Set(ByVal value As Integer)
            UsbIOminiA_WUmon.IoFrmTop = value
        End Set
    End Property

    Protected Overrides Property SavedLeft As Integer
        Get
            Return UsbIOminiA_WUmon.IoFrmLeft
        End Get
        Set(ByVal value As Integer)
            UsbIOminiA_WUmon.IoFrmLeft = value
        End Set
    End Property

    Protected Overrides Sub SetDataFolder(ByVal folder As String)
        UsbIOminiA_WUmon.DirData = folder
    End Sub

    Protected Overrides Sub ReadPosition()
        UsbIOminiA_WUmon.frmUsbIO3MainInit()
    End Sub
End Class

Public Class MonTests
    Inherits MonitorTests

    Protected Overrides Function NewForm() As Form
        Return New UsbIOminiA_Mon.frmUsbIOminiAMain()
    End Function

    Protected Overrides ReadOnly Property IsOpen As Boolean
        Get
            Return UsbIOminiA_Mon.OpenFlg
        End Get
    End Property

    Protected Overrides ReadOnly Property OutputTable As Short
        Get
            Return UsbIOminiA_Mon.OutTbl(0)
        End Get
    End Property

    Protected Overrides ReadOnly Property Connected As Boolean
        Get
            ' Connected here also needs CloseF to be 0, not only ConFlg at -1.
            Return UsbIOminiA_Mon.ConFlg = -1 And UsbIOminiA_Mon.CloseF = 0
        End Get
    End Property

    Protected Overrides Property SavedTop As Integer
        Get
            Return UsbIOminiA_Mon.IoFrmTop
        End Get
        Set(ByVal value As Integer)
            UsbIOminiA_Mon.IoFrmTop = value
        End Set
    End Property

    Protected Overrides Property SavedLeft As Integer
        Get
            Return UsbIOminiA_Mon.IoFrmLeft
        End Get
        Set(ByVal value As Integer)
            UsbIOminiA_Mon.IoFrmLeft = value
        End Set
    End Property

    Protected Overrides Sub SetDataFolder(ByVal folder As String)
        UsbIOminiA_Mon.DirData = folder
    End Sub

    Protected Overrides Sub ReadPosition()
        UsbIOminiA_Mon.frmUsbIOminiAMainInit()
    End Sub

    ' A read that gets no reply in time is a time-out, which the command's retry rests on.
    <Fact>
    Public Sub AReadWithNoReplyIsATimeOut()
        form.cmdOpen.PerformClick()
        form.cmdIinput.PerformClick()
        ' Called after the input read has taken its reply, so nothing is left to arrive; the
        ' result must be 1, with gRcv left empty.
        Assert.Equal(1S, UsbIOminiA_Mon.uUsbGetRep(10))
        Assert.Equal("", UsbIOminiA_Mon.gRcv)
    End Sub
End Class
