/*
 * Drives the form through its buttons, combo boxes and labels, then checks the results on the
 * simulated board, which it reaches through the same native board_write and board_read entry
 * points the driver uses. The board and IOminiA's static members are shared across the whole
 * process, so the assembly turns off parallel tests, and tests that depend on the output byte set
 * it first. xUnit builds a new class instance for each test, so each test gets a fresh form, shown
 * in the constructor and closed in Dispose. Timer ticks and mouse presses are raised by reflection
 * on protected members, so they run at once on the test thread.
 */
using System;
using System.Linq;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;
using System.Windows.Forms;
using UsbIOminiA;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace USB_IOminiA_IOM.Tests
{
    // 001's form as Program.Main starts it, against the simulated board with the input pins at 3C.
    public class Form1Tests : IDisposable
    {
        /// <summary>
        /// Same native library as the driver, so these calls reach the board state the form is
        /// talking to.
        /// </summary>
        [DllImport("usbioboard")] static extern void board_write(byte[] data, int len);
        [DllImport("usbioboard")] static extern int board_read(byte[] buf, int len);

        /// <summary>
        /// Field initializers run before the constructor body, so the form already exists when
        /// USBIOMINIA_IN is set below.
        /// </summary>
        readonly Form1 form = new Form1();

        public Form1Tests()
        {
            Environment.SetEnvironmentVariable("USBIOMINIA_IN", "3C");
            form.Show();
        }

        public void Dispose()
        {
            form.Close();
        }

        // Asks the simulated board itself for its output byte, or sets it with "EOhh".
        static int Board(string cmd)
        {
            byte[] answer = new byte[64];
            // Each ASCII character is one byte, so cmd.Length + 1 counts the command plus its
            // carriage return.
            board_write(Encoding.ASCII.GetBytes(cmd + "\r"), cmd.Length + 1);
            board_read(answer, answer.Length);
            // Takes the two characters at offsets 3 and 4 of the reply as hex, so a reply carrying
            // "5A" there gives 90; the tests read this as the board's output byte for both "EO"
            // and "EOhh".
            return Convert.ToInt32(Encoding.ASCII.GetString(answer, 3, 2), 16);
        }

        void Tick()
        {
            // The private field must keep the name TimIOM, or GetField returns null and every test
            // that ticks fails with a NullReferenceException.
            Timer timer = (Timer)typeof(Form1).GetField("TimIOM", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
            // Calling the protected OnTick raises Tick at once, so the form's handler runs without
            // waiting for the interval or a message loop.
            typeof(Timer).GetMethod("OnTick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(timer, new object[] { EventArgs.Empty });
        }

        void Open()
        {
            form.cmdOpen.PerformClick();
            Tick();
        }

        // Runs a click and closes each message box it shows, counting them.
        int ClosingMessages(Action click)
        {
            int shown = 0;
            // A Windows Forms timer only fires while messages are pumped, so during the click it
            // fires from inside any modal loop the click starts.
            var closer = new Timer { Interval = 50 };
            closer.Tick += delegate
            {
                // ToList copies the open forms first, because closing them while enumerating would
                // change OpenForms under the loop.
                foreach (Form box in Application.OpenForms.Cast<Form>().Where(f => f != form).ToList())
                {
                    box.Close();
                    shown++;
                }
            };
            closer.Start();
            click();
            closer.Dispose();
            return shown;
        }

        void MouseDownOnOutBit(int bit)
        {
            // X is 5 + 10 * bit + 5, so bit 0 gives 10 and bit 2 gives 30; Y is fixed at 8.
            var e = new MouseEventArgs(MouseButtons.Left, 1, 5 + 10 * bit + 5, 8, 0);
            // OnMouseDown is protected, so reflection raises lblOut's MouseDown as a real left
            // click would.
            typeof(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form.lblOut, new object[] { e });
        }

        [Fact]
        public void StartsClosed()
        {
            Assert.Equal(256, form.cmbByteDT.Items.Count);
            Assert.Equal("00", form.cmbByteDT.Items[0]);
            Assert.Equal("FF", form.cmbByteDT.Items[255]);
            Assert.Equal(new object[] { "0", "1", "2", "3", "4", "5", "6", "7" }, form.cmbBtOnBT.Items.Cast<object>());
            Assert.Equal(8, form.cmbBtOffBT.Items.Count);
            Assert.False(form.cmdClose.Enabled || form.cmdByteOut.Enabled || form.cmdStatusVersion.Enabled || form.cmdOutClr.Enabled);
            Assert.True(form.cmdOpen.Enabled);
            // The two texts differ in inner spacing ("Comm Off", "Comm  On"); Trim drops only the
            // outer padding.
            Assert.Equal("Comm Off", form.lblConf.Text.Trim());
        }

        [Fact]
        public void OpenEnablesTheCommandsAndShowsCommOn()
        {
            Open();
            Assert.True(IOminiA.OpenFlag);
            Assert.True(form.cmdByteOut.Enabled && form.cmdBitOn.Enabled && form.cmdFBinput.Enabled && form.lblOut.Enabled);
            Assert.False(form.cmdOpen.Enabled);
            Assert.Equal("Comm  On", form.lblConf.Text.Trim());
        }

        [Fact]
        public void PollShowsOutputAndInputBitsWithBitZeroLeft()
        {
            Open();
            Board("EO5A");
            Tick();
            // 0x5A is 01011010 in binary and 0x3C is 00111100; each bit appears as a space
            // followed by its digit.
            Assert.Equal(" 0 1 0 1 1 0 1 0", form.lblOut.Text);
            Assert.Equal(" 0 0 1 1 1 1 0 0", form.lblInp.Text);
        }

        [Fact]
        public void ByteOutSetsTheOutputByte()
        {
            Open();
            form.cmbByteDT.Text = "C3";
            form.cmdByteOut.PerformClick();
            Assert.Equal(0xC3, Board("EO"));
            // An empty entry must leave the byte the board already holds.
            form.cmbByteDT.Text = "";
            form.cmdByteOut.PerformClick();
            Assert.Equal(0xC3, Board("EO"));
        }

        [Fact]
        public void BitOnAndBitOffSetAndClearOneBit()
        {
            Open();
            Board("EO00");
            form.cmbBtOnBT.Text = "3";
            form.cmdBitOn.PerformClick();
            // Bit 3 alone is 0x08.
            Assert.Equal(0x08, Board("EO"));
            form.cmbBtOffBT.Text = "3";
            form.cmdBitOff.PerformClick();
            Assert.Equal(0x00, Board("EO"));
            form.cmbBtOnBT.Text = "";
            form.cmdBitOn.PerformClick();
            Assert.Equal(0x00, Board("EO"));
            // Sets bit 3 first, so a clear sent by the empty entry would show as 0x00.
            Board("EO08");
            form.cmbBtOffBT.Text = "";
            form.cmdBitOff.PerformClick();
            Assert.Equal(0x08, Board("EO"));
        }

        [Fact]
        public void BitAboveSevenSendsNothing()
        {
            Open();
            form.cmbByteDT.Text = "01";
            form.cmdByteOut.PerformClick();
            form.cmbBtOnBT.Text = "8";
            form.cmdBitOn.PerformClick();
            // Byte 01 goes out first, so OutTbl[0] still holding 0x01 after the click on bit 8
            // shows that this click changed nothing there.
            Assert.Equal(0x01, IOminiA.OutTbl[0]);
        }

        [Fact]
        public void MouseDownOnAnOutputBitTogglesIt()
        {
            Open();
            Board("EO00");
            Tick();
            // A tick runs before each press, so the form's timer handler has seen the board's
            // current byte before bit 2 is toggled (0x00 to 0x04, then back).
            MouseDownOnOutBit(2);
            Assert.Equal(0x04, Board("EO"));
            Tick();
            MouseDownOnOutBit(2);
            Assert.Equal(0x00, Board("EO"));
        }

        [Fact]
        public void AllOutClrTurnsAllOutputsOff()
        {
            Open();
            Board("EOFF");
            form.cmdOutClr.PerformClick();
            Assert.Equal(0x00, Board("EO"));
        }

        [Fact]
        public void ReadInputPortShowsTheInputByte()
        {
            Open();
            form.cmdIinput.PerformClick();
            Assert.Equal("3C", form.lblInpData.Text);
        }

        [Fact]
        public void ReadOutputRecordedShowsTheOutputByte()
        {
            Open();
            Board("EO96");
            form.cmdQinput.PerformClick();
            Assert.Equal("96", form.lblQData.Text);
        }

        [Fact]
        public void BlockInpShowsOutputAndInputBytes()
        {
            Open();
            Board("EO96");
            form.cmdFBinput.PerformClick();
            Assert.Equal("96", form.lblFBoutDT.Text);
            Assert.Equal("3C", form.lblFBinpDT.Text);
        }

        // The link lost with the commands still enabled: the reads show the time-out message
        // and leave the values shown as they were.
        [Fact]
        public void ReadsOnALostLinkShowTheTimeOutAndKeepTheValuesShown()
        {
            Open();
            // These first reads set the values expected at the end: 3C from the inputs, and 00 as
            // the output byte read here.
            form.cmdIinput.PerformClick();
            form.cmdQinput.PerformClick();
            form.cmdFBinput.PerformClick();
            IOminiA.OpenFlag = false;
            IOminiA.gRcv = "";              // as a read that timed out leaves it
            // At least one message box must appear; every box is closed so the clicks return.
            Assert.NotEqual(0, ClosingMessages(() =>
            {
                form.cmdIinput.PerformClick();
                form.cmdQinput.PerformClick();
                form.cmdFBinput.PerformClick();
            }));
            Assert.Equal("3C", form.lblInpData.Text);
            Assert.Equal("00", form.lblQData.Text);
            Assert.Equal("00" + "3C", form.lblFBoutDT.Text + form.lblFBinpDT.Text);
        }

        [Fact]
        public void VersionShowsTheBoardsVersionText()
        {
            Open();
            form.cmdStatusVersion.PerformClick();
            // Fixed version text of the simulated board.
            Assert.Equal("V=SIM 1.00", form.lblVersion.Text);
        }

        [Fact]
        public void CloseButtonAndClosingTheWindowCloseTheBoard()
        {
            Open();
            form.cmdClose.PerformClick();
            Assert.False(IOminiA.OpenFlag);
            Assert.False(form.cmdClose.Enabled || form.cmdByteOut.Enabled || form.cmdQinput.Enabled);
            Assert.Equal("Comm Off", form.lblConf.Text.Trim());
            // Opens again because the close button disabled the commands, so closing the window is
            // checked from an open link.
            Open();
            form.Close();
            Assert.False(IOminiA.OpenFlag);
        }
    }
}
