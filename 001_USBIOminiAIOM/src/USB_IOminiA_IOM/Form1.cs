/*
 * Drives a USB I/O module through the static UsbIOminiA.IOminiA class: opening and closing the
 * device, writing a byte or single bits, reading the ports, and showing the version. Load fills
 * the entry lists, disables every command, resets through the close handler and sets a 100 ms
 * timer that Open later starts. Each tick, while both OpenFlag and IomFlg are set, fetches block
 * data into gRcv. DisplayIOM decodes it into OutTbl[0] and BlkInTbl[0] and redraws the two
 * eight-bit strip labels. The tick also repaints the Comm status label when OpenFlag changes.
 * Clicking a bit in the output strip flips that bit.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using System.Threading;
using System.IO.Ports;



namespace USB_IOminiA_IOM
{
    public partial class Form1 : System.Windows.Forms.Form
    {
        public Form1()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Prefix for both status texts; "Comm  On" has two spaces so it is the same length as
        /// "Comm Off".
        /// </summary>
        const string spn = "               ";

        /// <summary>
        /// Last OpenFlag value the timer acted on; lblConf is repainted only when the live flag
        /// differs from it. It starts false, which matches the Off text set during load.
        /// </summary>
        bool OpenFlagS = false;

        //==============================
        // PC Load process
        //==============================
        private void Form1_Load(System.Object sender, System.EventArgs e)
        {

            // Cleared before anything reads it, so SetPortEnable and the first timer tick see the
            // device as closed.
            UsbIOminiA.IOminiA.OpenFlag = false;

            cmdClose.Enabled = false;
            cmdOpen.Enabled = true;
            cmdClose.Enabled = false;

            // List OUT BYTE DATA  00-FFH
            for (int i = 0; i < 256; i++)
                cmbByteDT.Items.Add(RightStr("0" + i.ToString("X"), 2));


            // List OUT BIT DATA  0~7
            for (int i = 0; i < 8; i++)
            {
                // Convert.ToString(i, 16) gives "0" to "7", the same digits as decimal, so the bit
                // handlers' decimal parse reads them correctly.
                cmbBtOnBT.Items.Add(Convert.ToString(i, 16));
                cmbBtOffBT.Items.Add(Convert.ToString(i, 16));
            }


            cmdByteOut.Enabled = false;
            cmdBitOn.Enabled = false;
            cmdBitOff.Enabled = false;
            cmdIinput.Enabled = false;
            cmdQinput.Enabled = false;
            cmdFBinput.Enabled = false;
            cmdStatusVersion.Enabled = false;

            // gRcv is the shared receive buffer the timer draws from; emptying it keeps stale data
            // off the strips.
            UsbIOminiA.IOminiA.gRcv = "";

            // Reuses the close handler to reach the closed state: it closes the device, paints the
            // Off status and disables the port controls.
            cmdClose_Click(cmdClose, new System.EventArgs());

            // The timer stays off here and is started only by a successful Open.
            TimIOM.Interval = 100;
            TimIOM.Enabled = false;
        }

        //==============================
        // Form close process
        //==============================
        private void Form1_FormClosed(System.Object sender, System.Windows.Forms.FormClosedEventArgs e)
        {

            UsbIOminiA.IOminiA.USB_Close();
        }

        //==============================
        // Open button
        //==============================
        private void cmdOpen_Click(System.Object sender, System.EventArgs e)
        {
            bool rtn;

            // On a false result nothing changes and every command stays disabled.
            rtn = UsbIOminiA.IOminiA.USB_Open();

            if (rtn)
            {
                cmdOpen.Enabled = false;
                cmdClose.Enabled = true;
                lblOut.Enabled = true;
                lblInp.Enabled = true;
                cmdOutClr.Enabled = true;
                SetPortEnable();
                cmdByteOut.Enabled = true;
                cmdBitOn.Enabled = true;
                cmdBitOff.Enabled = true;
                cmdIinput.Enabled = true;
                cmdQinput.Enabled = true;
                cmdFBinput.Enabled = true;
                cmdStatusVersion.Enabled = true;
                // Starting the timer begins block polling and lets the status label follow
                // OpenFlag.
                TimIOM.Enabled = true;
            }
        }

        //==============================
        // Close button
        //==============================
        private void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            UsbIOminiA.IOminiA.USB_Close();
            cmdOpen.Enabled = true;
            cmdClose.Enabled = false;
            // FromOle reads 0x8080FF as BGR, giving a light red. TimIOM is not stopped here; later
            // ticks only compare OpenFlag with OpenFlagS and skip polling while the flag is false.
            lblConf.BackColor = ColorTranslator.FromOle(0x8080FF);
            lblConf.Text = spn + "Comm Off";

            lblOut.Enabled = false;
            lblInp.Enabled = false;
            cmdOutClr.Enabled = false;
            cmdByteOut.Enabled = false;
            cmdBitOn.Enabled = false;
            cmdBitOff.Enabled = false;
            cmdIinput.Enabled = false;
            cmdQinput.Enabled = false;
            cmdFBinput.Enabled = false;
            cmdStatusVersion.Enabled = false;
        }

        //==============================
        // OutClr button
        //==============================
        private void cmdOutClr_Click(System.Object sender, System.EventArgs e)
        {
            UsbIOminiA.IOminiA.AllOutCls();
        }

        //==============================
        // OutByte button
        //==============================
        private void cmdByteOut_Click(System.Object sender, System.EventArgs e)
        {
            int port_data;
            string dt;

            // A one-character entry is padded to two digits before parsing, so "5" is sent as
            // 0x05. An empty entry gives "" and sends nothing.
            dt = RightStr("0" + cmbByteDT.Text, 2);
            if (dt == "") return;
            // Converts exactly two hex characters. Example: "5A" gives 90.
            port_data = HexToIntTow(dt);

            UsbIOminiA.IOminiA.PortOut(port_data);
        }

        //==============================
        // OutBitON button
        //==============================
        private void cmdBitOn_Click(System.Object sender, System.EventArgs e)
        {
            int bt;

            // The entry is parsed as decimal. The list only offers 0 to 7, where hex and decimal
            // are the same; an empty entry or free-typed text that is not a number sends nothing.
            if (int.TryParse(cmbBtOnBT.Text, out bt)) UsbIOminiA.IOminiA.BitOn(bt);
        }

        //==============================
        // OutBitOFF button
        //==============================
        private void cmdBitOff_Click(System.Object sender, System.EventArgs e)
        {
            int bt;

            if (int.TryParse(cmbBtOffBT.Text, out bt)) UsbIOminiA.IOminiA.BitOff(bt);
        }

        //==============================
        // Input button
        //==============================
        private void cmdIinput_Click(System.Object sender, System.EventArgs e)
        {
            int port_data;

            port_data = UsbIOminiA.IOminiA.PortIinp();
            if (port_data < 0) return;      // a failed read leaves the shown value as it was
            // The "0" prefix plus RightStr gives two digits: 10 becomes "0A", and 255 becomes
            // "0FF", then "FF".
            lblInpData.Text = RightStr("0" + port_data.ToString("X"), 2);
        }

        //==============================
        // Latched Input button
        //==============================
        private void cmdQinput_Click(System.Object sender, System.EventArgs e)
        {
            int port_data;

            port_data = UsbIOminiA.IOminiA.PortQinp();
            if (port_data < 0) return;      // a failed read leaves the shown value as it was
            lblQData.Text = RightStr("0" + port_data.ToString("X"), 2);
        }

        //==============================
        // FastI/O button
        //==============================
        private void cmdFBinput_Click(System.Object sender, System.EventArgs e)
        {
            string rtn;

            // The returned string is used here. The timer instead ignores the return value and
            // reads gRcv.
            rtn = UsbIOminiA.IOminiA.GetIOblockData();
            // The first two characters of the block data are shown as the output byte and the next
            // two as the input byte. A failed request gives "" and leaves both as they were.
            if (rtn == "") return;
            lblFBoutDT.Text = rtn.Substring(0, 2);
            lblFBinpDT.Text = rtn.Substring(2, 2);
        }

        //==============================
        // VER button
        //==============================
        private void cmdStatusVersion_Click(System.Object sender, System.EventArgs e)
        {
            // GetStatus must run first because it is what fills VerStr for display.
            UsbIOminiA.IOminiA.GetStatus();
            lblVersion.Text = UsbIOminiA.IOminiA.VerStr;
        }

        //==============================
        // Port label setup
        //==============================
        private void SetPortEnable()
        {

            if (UsbIOminiA.IOminiA.OpenFlag)
            {
                lblOut.Enabled = true;
                lblInp.Enabled = true;
            }
        }


        //==============================
        // Timer
        //==============================
        private void TimIOM_Tick(System.Object sender, System.EventArgs e)
        {

            // Both library flags must be set; either one false skips the poll for this tick.
            if (UsbIOminiA.IOminiA.OpenFlag && UsbIOminiA.IOminiA.IomFlg)
            {
                // The return value is discarded; DisplayIOM reads the raw gRcv buffer instead.
                UsbIOminiA.IOminiA.GetIOblockData();
                if (UsbIOminiA.IOminiA.gRcv != "")
                {
                    DisplayIOM(UsbIOminiA.IOminiA.gRcv);
                }
            }
            // Repaints only on a change, so a steady state costs no label update.
            // FromOle(0x80FF80) is a light green.
            if (UsbIOminiA.IOminiA.OpenFlag != OpenFlagS)
            {
                if (UsbIOminiA.IOminiA.OpenFlag)
                {
                    lblConf.BackColor = ColorTranslator.FromOle(0x80FF80);
                    lblConf.Text = spn + "Comm  On";
                }
                else
                {
                    lblConf.BackColor = ColorTranslator.FromOle(0x8080FF);
                    lblConf.Text = spn + "Comm Off";
                }
                OpenFlagS = UsbIOminiA.IOminiA.OpenFlag;
            }

        }



        // --------------------------------------
        // Hex 2Dig String to Integer
        // --------------------------------------
        private int HexToIntTow(String h)
        {
            int value;

            // Characters above '@' (letters) subtract 55 and digits subtract 48. Example "5A": '5'
            // gives 5, shifted left 4 is 80, 'A' gives 10, and 80|10 = 90. The input needs at
            // least two characters.
            h = h.ToUpper();
            if (h[0] > '@')
                value = h[0] - 55;
            else
                value = h[0] - 48;
            value <<= 4;
            if (h[1] > '@')
                value |= h[1] - 55;
            else
                value |= h[1] - 48;

            return value;
        }

        // --------------------------------------
        // PutMidString
        // --------------------------------------
        private string PutMidString(string dstr, int pos, string sstr)
        {
            int i;
            string wstr = "";

            // Overwrites dstr from pos with sstr and keeps dstr's length, so any part of sstr past
            // the end is dropped. Example: (" 1 1", 2, " 0") gives " 1 0".
            for (i = 0; i < dstr.Length; i++)
            {
                if (i < pos || i > pos + sstr.Length - 1)
                    wstr += dstr[i];
                else
                    wstr += sstr[i - pos];
            }
            return wstr;
        }

        // --------------------------------------
        // ReformIOB
        // --------------------------------------
        private void ReformIOB(string r)
        {
            // Reads characters 3–4 of the raw buffer as the output byte and 5–6 as the input byte.
            // The shorter string needs at least seven characters.
            UsbIOminiA.IOminiA.OutTbl[0] = HexToIntTow(r.Substring(3, 2));
            UsbIOminiA.IOminiA.BlkInTbl[0] = HexToIntTow(r.Substring(5, 2));

        }


        // --------------------------------------
        // DisplayIOM
        // --------------------------------------
        private void DisplayIOM(string Recv)
        {
            string wstr;
            int i;

            ReformIOB(Recv);

            wstr = lblInp.Text;
            // The strip text is 16 characters, two per bit, with bit 0 leftmost. Bit i/2 is
            // written at columns i and i+1. Example: BlkInTbl[0] = 0x05 sets bits 0 and 2, giving
            // " 1 0 1 0 0 0 0 0".
            for (i = 0; i < 16; i += 2)
            {
                if ((UsbIOminiA.IOminiA.BlkInTbl[0] & (1 << (i / 2))) != 0)
                {
                    wstr = PutMidString(wstr, i, " 1");
                }
                else
                {
                    wstr = PutMidString(wstr, i, " 0");
                }
            }
            lblInp.Text = wstr;

            wstr = lblOut.Text;
            // The same decoding as the input strip, driven by the output byte.
            for (i = 0; i < 16; i += 2)
            {
                if ((UsbIOminiA.IOminiA.OutTbl[0] & (1 << (i / 2))) != 0)
                {
                    wstr = PutMidString(wstr, i, " 1");
                }
                else
                {
                    wstr = PutMidString(wstr, i, " 0");
                }
            }
            lblOut.Text = wstr;
        }

        // --------------------------------------
        // lblOut MouseDown
        // --------------------------------------
        private void lblOut_MouseDown(System.Object sender, System.Windows.Forms.MouseEventArgs e)
        {
            int i, bitPos, j;
            int X = e.X;
            int Y = e.Y;
            string wstr;

            const int pLen = 10;
            const int pMax = 15;
            const int yHig = 17;

            // Skips a 5-pixel left margin before the first bit cell.
            X = X - 5;

            bool xHit = false;
            bool yHit = false;

            // Each bit cell is pLen (10) pixels wide after the 5-pixel left offset; bitPos is the
            // cell's start column in the two-character-per-bit text. Example: X=32 gives 27/10=2,
            // so bitPos=4, which is bit 2. pMax keeps bitPos at 14 or below, which is bit 7.
            bitPos = X / pLen * 2;
            i = X % pLen;
            // For X of 0 or more the remainder is always 0–9, so only a negative X fails this
            // test. C# remainder keeps the sign, so a click inside the margin, for example X = -3,
            // gives i = -3 and is ignored.
            if (0 <= i && i <= pLen && bitPos < pMax)
                xHit = true;
            else
                xHit = false;
            // Accepts only the first 17-pixel row; j is 0 for Y from 0 to 16, which is the label's
            // full height.
            j = Y / yHig;
            i = Y % yHig;
            if (0 <= i && i <= yHig && j == 0)
                yHit = true;
            else
                yHit = false;

            if (xHit && yHit)
            {
                wstr = lblOut.Text;
                // Decides from the displayed state, which comes from the last poll. The strip
                // itself changes only when a later tick reads the new output byte.
                if (wstr.Substring(bitPos, 2) == " 0")
                {
                    UsbIOminiA.IOminiA.BitOn(bitPos / 2);
                }
                else
                {
                    UsbIOminiA.IOminiA.BitOff(bitPos / 2);
                }
            }
        }

        //==============================
        // RightStr
        //==============================
        private string RightStr(string str, int n)
        {
            int s;

            s = str.Length;
            if (s >= n)
            {
                // A string shorter than n gives "". The callers always add a leading "0" first,
                // so a one-digit value like "A" becomes "0A".
                str = str.Substring(s - n, n);
            }
            else
                str = "";
            return str;
        }

        //==============================
        // Hex String to Integer
        //==============================
        private int HexToInt(string h)
        {
            int value, i;

            value = 0;
            h = h.ToUpper();
            // Builds the value four bits per character, shifting before every character but the
            // last. Example: "1F" gives 1, then 16, then 16|15 = 31. An empty string gives 0.
            for (i = 0; i < h.Length; i++)
            {
                if (h[i] > '@')
                    value |= h[i] - 55;
                else
                    value |= h[i] - 48;
                if (i < h.Length - 1)
                    value <<= 4;
            }
            return value;
        }


        //=======================================
        // Test process
        //=======================================
        private void button1_Click(object sender, EventArgs e)
        {
        }
    }
}
