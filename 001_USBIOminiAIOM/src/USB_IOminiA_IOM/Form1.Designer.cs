using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

using UsbIOminiA;

namespace USB_IOminiA_IOM
{
    public partial class Form1 : System.Windows.Forms.Form
    {

        //Form overrides dispose to clean up the component list.
        [System.Diagnostics.DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components = null;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            this.cmdStatusVersion = new System.Windows.Forms.Button();
            this.cmdQinput = new System.Windows.Forms.Button();
            this.cmdFBinput = new System.Windows.Forms.Button();
            this.cmdIinput = new System.Windows.Forms.Button();
            this.cmdBitOff = new System.Windows.Forms.Button();
            this.cmdBitOn = new System.Windows.Forms.Button();
            this.cmdByteOut = new System.Windows.Forms.Button();
            this.cmbByteDT = new System.Windows.Forms.ComboBox();
            this.cmbBtOffBT = new System.Windows.Forms.ComboBox();
            this.cmbBtOnBT = new System.Windows.Forms.ComboBox();
            this.Label4 = new System.Windows.Forms.Label();
            this._lblION_5 = new System.Windows.Forms.Label();
            this._lblION_4 = new System.Windows.Forms.Label();
            this._Line2_3 = new System.Windows.Forms.Label();
            this._Line2_2 = new System.Windows.Forms.Label();
            this.Label3 = new System.Windows.Forms.Label();
            this.lblVersion = new System.Windows.Forms.Label();
            this.lblQData = new System.Windows.Forms.Label();
            this.Line1 = new System.Windows.Forms.Label();
            this.lblFBinpDT = new System.Windows.Forms.Label();
            this.Label9 = new System.Windows.Forms.Label();
            this.lblFBoutDT = new System.Windows.Forms.Label();
            this.Label13 = new System.Windows.Forms.Label();
            this.Label11 = new System.Windows.Forms.Label();
            this.lblInpData = new System.Windows.Forms.Label();
            this.Label7 = new System.Windows.Forms.Label();
            this.Label6 = new System.Windows.Forms.Label();
            this.lblOut = new System.Windows.Forms.Label();
            this.lblConf = new System.Windows.Forms.Label();
            this.lblInp = new System.Windows.Forms.Label();
            this.cmdOutClr = new System.Windows.Forms.Button();
            this.cmdClose = new System.Windows.Forms.Button();
            this.cmdOpen = new System.Windows.Forms.Button();
            this._Line2_1 = new System.Windows.Forms.Label();
            this.Label29 = new System.Windows.Forms.Label();
            this._Line2_0 = new System.Windows.Forms.Label();
            this.Label2 = new System.Windows.Forms.Label();
            this._lblION_2 = new System.Windows.Forms.Label();
            this._lblION_0 = new System.Windows.Forms.Label();
            this._LblOMsk_2 = new System.Windows.Forms.Label();
            this._LblOMsk_0 = new System.Windows.Forms.Label();
            this.TimIOM = new System.Windows.Forms.Timer(this.components);
            this.button1 = new System.Windows.Forms.Button();
            this.SuspendLayout();
            //
            //cmdStatusVersion
            //
            this.cmdStatusVersion.BackColor = System.Drawing.SystemColors.Control;
            this.cmdStatusVersion.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdStatusVersion.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdStatusVersion.Location = new System.Drawing.Point(283, 289);
            this.cmdStatusVersion.Name = "cmdStatusVersion";
            this.cmdStatusVersion.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdStatusVersion.Size = new System.Drawing.Size(63, 20);
            this.cmdStatusVersion.TabIndex = 169;
            this.cmdStatusVersion.Text = "Version";
            this.cmdStatusVersion.UseVisualStyleBackColor = false;
            this.cmdStatusVersion.Click += new System.EventHandler(this.cmdStatusVersion_Click);
            //
            //cmdQinput
            //
            this.cmdQinput.BackColor = System.Drawing.SystemColors.Control;
            this.cmdQinput.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdQinput.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdQinput.Location = new System.Drawing.Point(258, 212);
            this.cmdQinput.Name = "cmdQinput";
            this.cmdQinput.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdQinput.Size = new System.Drawing.Size(137, 20);
            this.cmdQinput.TabIndex = 167;
            this.cmdQinput.Text = "Read Output Recorded";
            this.cmdQinput.UseVisualStyleBackColor = false;
            this.cmdQinput.Click += new System.EventHandler(this.cmdQinput_Click);
            //
            //cmdFBinput
            //
            this.cmdFBinput.BackColor = System.Drawing.SystemColors.Control;
            this.cmdFBinput.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdFBinput.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdFBinput.Location = new System.Drawing.Point(25, 289);
            this.cmdFBinput.Name = "cmdFBinput";
            this.cmdFBinput.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdFBinput.Size = new System.Drawing.Size(119, 20);
            this.cmdFBinput.TabIndex = 166;
            this.cmdFBinput.Text = "Block Inp";
            this.cmdFBinput.UseVisualStyleBackColor = false;
            this.cmdFBinput.Click += new System.EventHandler(this.cmdFBinput_Click);
            //
            //cmdIinput
            //
            this.cmdIinput.BackColor = System.Drawing.SystemColors.Control;
            this.cmdIinput.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdIinput.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdIinput.Location = new System.Drawing.Point(258, 181);
            this.cmdIinput.Name = "cmdIinput";
            this.cmdIinput.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdIinput.Size = new System.Drawing.Size(137, 20);
            this.cmdIinput.TabIndex = 165;
            this.cmdIinput.Text = "Read Input Port";
            this.cmdIinput.UseVisualStyleBackColor = false;
            this.cmdIinput.Click += new System.EventHandler(this.cmdIinput_Click);
            //
            //cmdBitOff
            //
            this.cmdBitOff.BackColor = System.Drawing.SystemColors.Control;
            this.cmdBitOff.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdBitOff.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdBitOff.Location = new System.Drawing.Point(22, 228);
            this.cmdBitOff.Name = "cmdBitOff";
            this.cmdBitOff.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdBitOff.Size = new System.Drawing.Size(73, 20);
            this.cmdBitOff.TabIndex = 164;
            this.cmdBitOff.Text = "Bit OFF";
            this.cmdBitOff.UseVisualStyleBackColor = false;
            this.cmdBitOff.Click += new System.EventHandler(this.cmdBitOff_Click);
            //
            //cmdBitOn
            //
            this.cmdBitOn.BackColor = System.Drawing.SystemColors.Control;
            this.cmdBitOn.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdBitOn.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdBitOn.Location = new System.Drawing.Point(22, 204);
            this.cmdBitOn.Name = "cmdBitOn";
            this.cmdBitOn.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdBitOn.Size = new System.Drawing.Size(73, 20);
            this.cmdBitOn.TabIndex = 163;
            this.cmdBitOn.Text = "Bit ON";
            this.cmdBitOn.UseVisualStyleBackColor = false;
            this.cmdBitOn.Click += new System.EventHandler(this.cmdBitOn_Click);
            //
            //cmdByteOut
            //
            this.cmdByteOut.BackColor = System.Drawing.SystemColors.Control;
            this.cmdByteOut.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdByteOut.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdByteOut.Location = new System.Drawing.Point(22, 180);
            this.cmdByteOut.Name = "cmdByteOut";
            this.cmdByteOut.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdByteOut.Size = new System.Drawing.Size(73, 20);
            this.cmdByteOut.TabIndex = 162;
            this.cmdByteOut.Text = "Byte OUT";
            this.cmdByteOut.UseVisualStyleBackColor = false;
            this.cmdByteOut.Click += new System.EventHandler(this.cmdByteOut_Click);
            //
            //cmbByteDT
            //
            this.cmbByteDT.BackColor = System.Drawing.SystemColors.Window;
            this.cmbByteDT.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmbByteDT.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cmbByteDT.Location = new System.Drawing.Point(123, 181);
            this.cmbByteDT.Name = "cmbByteDT";
            this.cmbByteDT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmbByteDT.Size = new System.Drawing.Size(41, 20);
            this.cmbByteDT.TabIndex = 153;
            this.cmbByteDT.Text = "5A";
            //
            //cmbBtOffBT
            //
            this.cmbBtOffBT.BackColor = System.Drawing.SystemColors.Window;
            this.cmbBtOffBT.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmbBtOffBT.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cmbBtOffBT.Location = new System.Drawing.Point(178, 229);
            this.cmbBtOffBT.Name = "cmbBtOffBT";
            this.cmbBtOffBT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmbBtOffBT.Size = new System.Drawing.Size(41, 20);
            this.cmbBtOffBT.TabIndex = 152;
            this.cmbBtOffBT.Text = "0";
            //
            //cmbBtOnBT
            //
            this.cmbBtOnBT.BackColor = System.Drawing.SystemColors.Window;
            this.cmbBtOnBT.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmbBtOnBT.ForeColor = System.Drawing.SystemColors.WindowText;
            this.cmbBtOnBT.Location = new System.Drawing.Point(178, 205);
            this.cmbBtOnBT.Name = "cmbBtOnBT";
            this.cmbBtOnBT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmbBtOnBT.Size = new System.Drawing.Size(41, 20);
            this.cmbBtOnBT.TabIndex = 151;
            this.cmbBtOnBT.Text = "0";
            //
            //Label4
            //
            this.Label4.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label4.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label4.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this.Label4.ForeColor = System.Drawing.Color.FromArgb(0, 128, 0);
            this.Label4.Location = new System.Drawing.Point(49, 269);
            this.Label4.Name = "Label4";
            this.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label4.Size = new System.Drawing.Size(46, 17);
            this.Label4.TabIndex = 174;
            this.Label4.Text = "INFO";
            //
            //_lblION_5
            //
            this._lblION_5.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._lblION_5.Cursor = System.Windows.Forms.Cursors.Default;
            this._lblION_5.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this._lblION_5.ForeColor = System.Drawing.Color.Blue;
            this._lblION_5.Location = new System.Drawing.Point(308, 157);
            this._lblION_5.Name = "_lblION_5";
            this._lblION_5.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._lblION_5.Size = new System.Drawing.Size(25, 17);
            this._lblION_5.TabIndex = 173;
            this._lblION_5.Text = "I N";
            //
            //_lblION_4
            //
            this._lblION_4.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._lblION_4.Cursor = System.Windows.Forms.Cursors.Default;
            this._lblION_4.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this._lblION_4.ForeColor = System.Drawing.Color.Red;
            this._lblION_4.Location = new System.Drawing.Point(46, 159);
            this._lblION_4.Name = "_lblION_4";
            this._lblION_4.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._lblION_4.Size = new System.Drawing.Size(41, 17);
            this._lblION_4.TabIndex = 172;
            this._lblION_4.Text = "OUT";
            //
            //_Line2_3
            //
            this._Line2_3.BackColor = System.Drawing.Color.FromArgb(128, 128, 255);
            this._Line2_3.Location = new System.Drawing.Point(28, 258);
            this._Line2_3.Name = "_Line2_3";
            this._Line2_3.Size = new System.Drawing.Size(192, 1);
            this._Line2_3.TabIndex = 175;
            //
            //_Line2_2
            //
            this._Line2_2.BackColor = System.Drawing.Color.FromArgb(128, 128, 255);
            this._Line2_2.Location = new System.Drawing.Point(262, 258);
            this._Line2_2.Name = "_Line2_2";
            this._Line2_2.Size = new System.Drawing.Size(216, 1);
            this._Line2_2.TabIndex = 176;
            //
            //Label3
            //
            this.Label3.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label3.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label3.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 11.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this.Label3.ForeColor = System.Drawing.Color.FromArgb(0, 128, 0);
            this.Label3.Location = new System.Drawing.Point(28, 132);
            this.Label3.Name = "Label3";
            this.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label3.Size = new System.Drawing.Size(473, 25);
            this.Label3.TabIndex = 171;
            this.Label3.Text = "  Samples of Port operation and Get data (All HEX expression)";
            //
            //lblVersion
            //
            this.lblVersion.BackColor = System.Drawing.Color.White;
            this.lblVersion.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblVersion.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblVersion.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblVersion.Location = new System.Drawing.Point(356, 289);
            this.lblVersion.Name = "lblVersion";
            this.lblVersion.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblVersion.Size = new System.Drawing.Size(136, 20);
            this.lblVersion.TabIndex = 170;
            this.lblVersion.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //lblQData
            //
            this.lblQData.BackColor = System.Drawing.Color.White;
            this.lblQData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblQData.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblQData.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblQData.Location = new System.Drawing.Point(454, 210);
            this.lblQData.Name = "lblQData";
            this.lblQData.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblQData.Size = new System.Drawing.Size(33, 20);
            this.lblQData.TabIndex = 168;
            this.lblQData.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //Line1
            //
            this.Line1.BackColor = System.Drawing.Color.FromArgb(128, 128, 255);
            this.Line1.Location = new System.Drawing.Point(236, 169);
            this.Line1.Name = "Line1";
            this.Line1.Size = new System.Drawing.Size(1, 80);
            this.Line1.TabIndex = 177;
            //
            //lblFBinpDT
            //
            this.lblFBinpDT.BackColor = System.Drawing.Color.White;
            this.lblFBinpDT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFBinpDT.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFBinpDT.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFBinpDT.Location = new System.Drawing.Point(221, 289);
            this.lblFBinpDT.Name = "lblFBinpDT";
            this.lblFBinpDT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFBinpDT.Size = new System.Drawing.Size(36, 20);
            this.lblFBinpDT.TabIndex = 161;
            this.lblFBinpDT.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //Label9
            //
            this.Label9.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label9.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label9.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label9.Location = new System.Drawing.Point(214, 269);
            this.Label9.Name = "Label9";
            this.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label9.Size = new System.Drawing.Size(97, 17);
            this.Label9.TabIndex = 160;
            this.Label9.Text = "Input Data";
            //
            //lblFBoutDT
            //
            this.lblFBoutDT.BackColor = System.Drawing.Color.White;
            this.lblFBoutDT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFBoutDT.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblFBoutDT.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblFBoutDT.Location = new System.Drawing.Point(156, 289);
            this.lblFBoutDT.Name = "lblFBoutDT";
            this.lblFBoutDT.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblFBoutDT.Size = new System.Drawing.Size(42, 20);
            this.lblFBoutDT.TabIndex = 159;
            this.lblFBoutDT.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //Label13
            //
            this.Label13.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label13.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label13.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label13.Location = new System.Drawing.Point(153, 270);
            this.Label13.Name = "Label13";
            this.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label13.Size = new System.Drawing.Size(58, 17);
            this.Label13.TabIndex = 158;
            this.Label13.Text = "Out Data";
            //
            //Label11
            //
            this.Label11.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label11.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label11.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label11.Location = new System.Drawing.Point(452, 157);
            this.Label11.Name = "Label11";
            this.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label11.Size = new System.Drawing.Size(41, 17);
            this.Label11.TabIndex = 157;
            this.Label11.Text = "DATA";
            //
            //lblInpData
            //
            this.lblInpData.BackColor = System.Drawing.Color.White;
            this.lblInpData.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblInpData.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblInpData.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblInpData.Location = new System.Drawing.Point(454, 174);
            this.lblInpData.Name = "lblInpData";
            this.lblInpData.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblInpData.Size = new System.Drawing.Size(33, 20);
            this.lblInpData.TabIndex = 156;
            this.lblInpData.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //Label7
            //
            this.Label7.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label7.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label7.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label7.Location = new System.Drawing.Point(186, 160);
            this.Label7.Name = "Label7";
            this.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label7.Size = new System.Drawing.Size(33, 17);
            this.Label7.TabIndex = 155;
            this.Label7.Text = "BIT";
            //
            //Label6
            //
            this.Label6.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label6.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label6.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label6.Location = new System.Drawing.Point(123, 160);
            this.Label6.Name = "Label6";
            this.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label6.Size = new System.Drawing.Size(41, 17);
            this.Label6.TabIndex = 154;
            this.Label6.Text = "BYTE";
            //
            //lblOut
            //
            this.lblOut.BackColor = System.Drawing.Color.FromArgb(128, 128, 128);
            this.lblOut.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblOut.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.lblOut.ForeColor = System.Drawing.Color.Yellow;
            this.lblOut.Location = new System.Drawing.Point(53, 77);
            this.lblOut.Name = "lblOut";
            this.lblOut.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblOut.Size = new System.Drawing.Size(89, 17);
            this.lblOut.TabIndex = 138;
            this.lblOut.Text = " 1 1 1 1 1 1 1 1";
            this.lblOut.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lblOut_MouseDown);
            //
            //lblConf
            //
            this.lblConf.BackColor = System.Drawing.Color.FromArgb(255, 128, 128);
            this.lblConf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblConf.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblConf.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 10.5F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)128);
            this.lblConf.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblConf.Location = new System.Drawing.Point(397, 61);
            this.lblConf.Name = "lblConf";
            this.lblConf.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblConf.Size = new System.Drawing.Size(97, 49);
            this.lblConf.TabIndex = 143;
            this.lblConf.Text = "               Comm Off";
            this.lblConf.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //lblInp
            //
            this.lblInp.BackColor = System.Drawing.Color.FromArgb(128, 128, 128);
            this.lblInp.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblInp.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this.lblInp.ForeColor = System.Drawing.Color.Cyan;
            this.lblInp.Location = new System.Drawing.Point(186, 75);
            this.lblInp.Name = "lblInp";
            this.lblInp.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblInp.Size = new System.Drawing.Size(89, 17);
            this.lblInp.TabIndex = 140;
            this.lblInp.Text = " 1 1 1 1 1 1 1 1";
            //
            //cmdOutClr
            //
            this.cmdOutClr.BackColor = System.Drawing.SystemColors.Control;
            this.cmdOutClr.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOutClr.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOutClr.Location = new System.Drawing.Point(301, 69);
            this.cmdOutClr.Name = "cmdOutClr";
            this.cmdOutClr.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOutClr.Size = new System.Drawing.Size(81, 33);
            this.cmdOutClr.TabIndex = 142;
            this.cmdOutClr.Text = "All Out Clr";
            this.cmdOutClr.UseVisualStyleBackColor = false;
            this.cmdOutClr.Click += new System.EventHandler(this.cmdOutClr_Click);
            //
            //cmdClose
            //
            this.cmdClose.BackColor = System.Drawing.SystemColors.Control;
            this.cmdClose.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdClose.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdClose.Location = new System.Drawing.Point(404, 14);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdClose.Size = new System.Drawing.Size(65, 22);
            this.cmdClose.TabIndex = 141;
            this.cmdClose.Text = "Close(&C)";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            //
            //cmdOpen
            //
            this.cmdOpen.BackColor = System.Drawing.SystemColors.Control;
            this.cmdOpen.Cursor = System.Windows.Forms.Cursors.Default;
            this.cmdOpen.ForeColor = System.Drawing.SystemColors.ControlText;
            this.cmdOpen.Location = new System.Drawing.Point(316, 14);
            this.cmdOpen.Name = "cmdOpen";
            this.cmdOpen.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.cmdOpen.Size = new System.Drawing.Size(65, 22);
            this.cmdOpen.TabIndex = 137;
            this.cmdOpen.Text = "Open(&O)";
            this.cmdOpen.UseVisualStyleBackColor = false;
            this.cmdOpen.Click += new System.EventHandler(this.cmdOpen_Click);
            //
            //_Line2_1
            //
            this._Line2_1.BackColor = System.Drawing.Color.FromArgb(128, 128, 255);
            this._Line2_1.Location = new System.Drawing.Point(22, 120);
            this._Line2_1.Name = "_Line2_1";
            this._Line2_1.Size = new System.Drawing.Size(472, 1);
            this._Line2_1.TabIndex = 149;
            //
            //Label29
            //
            this.Label29.BackColor = System.Drawing.Color.White;
            this.Label29.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.Label29.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label29.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label29.Location = new System.Drawing.Point(148, 17);
            this.Label29.Name = "Label29";
            this.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label29.Size = new System.Drawing.Size(145, 19);
            this.Label29.TabIndex = 148;
            this.Label29.Text = "RENTANIX USB-IOmini-A";
            //
            //_Line2_0
            //
            this._Line2_0.BackColor = System.Drawing.Color.FromArgb(128, 128, 255);
            this._Line2_0.Location = new System.Drawing.Point(22, 47);
            this._Line2_0.Name = "_Line2_0";
            this._Line2_0.Size = new System.Drawing.Size(472, 1);
            this._Line2_0.TabIndex = 150;
            //
            //Label2
            //
            this.Label2.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.Label2.Cursor = System.Windows.Forms.Cursors.Default;
            this.Label2.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 10.5F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this.Label2.ForeColor = System.Drawing.SystemColors.ControlText;
            this.Label2.Location = new System.Drawing.Point(29, 18);
            this.Label2.Name = "Label2";
            this.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.Label2.Size = new System.Drawing.Size(105, 25);
            this.Label2.TabIndex = 147;
            this.Label2.Text = "Target USB ：";
            //
            //_lblION_2
            //
            this._lblION_2.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._lblION_2.Cursor = System.Windows.Forms.Cursors.Default;
            this._lblION_2.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this._lblION_2.ForeColor = System.Drawing.Color.Blue;
            this._lblION_2.Location = new System.Drawing.Point(162, 75);
            this._lblION_2.Name = "_lblION_2";
            this._lblION_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._lblION_2.Size = new System.Drawing.Size(25, 17);
            this._lblION_2.TabIndex = 146;
            this._lblION_2.Text = "I N";
            //
            //_lblION_0
            //
            this._lblION_0.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._lblION_0.Cursor = System.Windows.Forms.Cursors.Default;
            this._lblION_0.Font = new System.Drawing.Font("ＭＳ Ｐゴシック", 9F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, (byte)128);
            this._lblION_0.ForeColor = System.Drawing.Color.Red;
            this._lblION_0.Location = new System.Drawing.Point(21, 77);
            this._lblION_0.Name = "_lblION_0";
            this._lblION_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._lblION_0.Size = new System.Drawing.Size(33, 17);
            this._lblION_0.TabIndex = 145;
            this._lblION_0.Text = "OUT";
            //
            //_LblOMsk_2
            //
            this._LblOMsk_2.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._LblOMsk_2.Cursor = System.Windows.Forms.Cursors.Default;
            this._LblOMsk_2.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this._LblOMsk_2.ForeColor = System.Drawing.SystemColors.ControlText;
            this._LblOMsk_2.Location = new System.Drawing.Point(176, 59);
            this._LblOMsk_2.Name = "_LblOMsk_2";
            this._LblOMsk_2.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._LblOMsk_2.Size = new System.Drawing.Size(97, 17);
            this._LblOMsk_2.TabIndex = 144;
            this._LblOMsk_2.Text = "    0 1 2 3 4 5 6 7";
            //
            //_LblOMsk_0
            //
            this._LblOMsk_0.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this._LblOMsk_0.Cursor = System.Windows.Forms.Cursors.Default;
            this._LblOMsk_0.Font = new System.Drawing.Font("Arial", 9F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, (byte)0);
            this._LblOMsk_0.ForeColor = System.Drawing.SystemColors.ControlText;
            this._LblOMsk_0.Location = new System.Drawing.Point(43, 61);
            this._LblOMsk_0.Name = "_LblOMsk_0";
            this._LblOMsk_0.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this._LblOMsk_0.Size = new System.Drawing.Size(97, 17);
            this._LblOMsk_0.TabIndex = 139;
            this._LblOMsk_0.Text = "    0 1 2 3 4 5 6 7";
            //
            //TimIOM
            //
            this.TimIOM.Tick += new System.EventHandler(this.TimIOM_Tick);
            //
            //button1
            //
            this.button1.BackColor = System.Drawing.SystemColors.Control;
            this.button1.Cursor = System.Windows.Forms.Cursors.Default;
            this.button1.ForeColor = System.Drawing.SystemColors.ControlText;
            this.button1.Location = new System.Drawing.Point(352, 353);
            this.button1.Name = "button1";
            this.button1.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.button1.Size = new System.Drawing.Size(78, 33);
            this.button1.TabIndex = 178;
            this.button1.Text = "Test";
            this.button1.UseVisualStyleBackColor = false;
            this.button1.Click += new System.EventHandler(this.button1_Click);
            //
            //Form1
            //
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 12F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.FromArgb(255, 255, 192);
            this.ClientSize = new System.Drawing.Size(516, 329);
            this.Controls.Add(this.button1);
            this.Controls.Add(this.cmdStatusVersion);
            this.Controls.Add(this.cmdQinput);
            this.Controls.Add(this.cmdFBinput);
            this.Controls.Add(this.cmdIinput);
            this.Controls.Add(this.cmdBitOff);
            this.Controls.Add(this.cmdBitOn);
            this.Controls.Add(this.cmdByteOut);
            this.Controls.Add(this.cmbByteDT);
            this.Controls.Add(this.cmbBtOffBT);
            this.Controls.Add(this.cmbBtOnBT);
            this.Controls.Add(this.Label4);
            this.Controls.Add(this._lblION_5);
            this.Controls.Add(this._lblION_4);
            this.Controls.Add(this._Line2_3);
            this.Controls.Add(this._Line2_2);
            this.Controls.Add(this.Label3);
            this.Controls.Add(this.lblVersion);
            this.Controls.Add(this.lblQData);
            this.Controls.Add(this.Line1);
            this.Controls.Add(this.lblFBinpDT);
            this.Controls.Add(this.Label9);
            this.Controls.Add(this.lblFBoutDT);
            this.Controls.Add(this.Label13);
            this.Controls.Add(this.Label11);
            this.Controls.Add(this.lblInpData);
            this.Controls.Add(this.Label7);
            this.Controls.Add(this.Label6);
            this.Controls.Add(this.lblOut);
            this.Controls.Add(this.lblConf);
            this.Controls.Add(this.lblInp);
            this.Controls.Add(this.cmdOutClr);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.cmdOpen);
            this.Controls.Add(this._Line2_1);
            this.Controls.Add(this.Label29);
            this.Controls.Add(this._Line2_0);
            this.Controls.Add(this.Label2);
            this.Controls.Add(this._lblION_2);
            this.Controls.Add(this._lblION_0);
            this.Controls.Add(this._LblOMsk_2);
            this.Controls.Add(this._LblOMsk_0);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D;
            this.MaximizeBox = false;
            this.Name = "Form1";
            this.Text = " Monitor for USB-IOmini-A ( by VC# 2008～ )";
            this.Load += new System.EventHandler(this.Form1_Load);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.Form1_FormClosed);
            this.ResumeLayout(false);

        }
        public System.Windows.Forms.Button cmdStatusVersion;
        public System.Windows.Forms.Button cmdQinput;
        public System.Windows.Forms.Button cmdFBinput;
        public System.Windows.Forms.Button cmdIinput;
        public System.Windows.Forms.Button cmdBitOff;
        public System.Windows.Forms.Button cmdBitOn;
        public System.Windows.Forms.Button cmdByteOut;
        public System.Windows.Forms.ComboBox cmbByteDT;
        public System.Windows.Forms.ComboBox cmbBtOffBT;
        public System.Windows.Forms.ComboBox cmbBtOnBT;
        public System.Windows.Forms.Label Label4;
        public System.Windows.Forms.Label _lblION_5;
        public System.Windows.Forms.Label _lblION_4;
        public System.Windows.Forms.Label _Line2_3;
        public System.Windows.Forms.Label _Line2_2;
        public System.Windows.Forms.Label Label3;
        public System.Windows.Forms.Label lblVersion;
        public System.Windows.Forms.Label lblQData;
        public System.Windows.Forms.Label Line1;
        public System.Windows.Forms.Label lblFBinpDT;
        public System.Windows.Forms.Label Label9;
        public System.Windows.Forms.Label lblFBoutDT;
        public System.Windows.Forms.Label Label13;
        public System.Windows.Forms.Label Label11;
        public System.Windows.Forms.Label lblInpData;
        public System.Windows.Forms.Label Label7;
        public System.Windows.Forms.Label Label6;
        public System.Windows.Forms.Label lblOut;
        public System.Windows.Forms.Label lblConf;
        public System.Windows.Forms.Label lblInp;
        public System.Windows.Forms.Button cmdOutClr;
        public System.Windows.Forms.Button cmdClose;
        public System.Windows.Forms.Button cmdOpen;
        public System.Windows.Forms.Label _Line2_1;
        public System.Windows.Forms.Label Label29;
        public System.Windows.Forms.Label _Line2_0;
        public System.Windows.Forms.Label Label2;
        public System.Windows.Forms.Label _lblION_2;
        public System.Windows.Forms.Label _lblION_0;
        public System.Windows.Forms.Label _LblOMsk_2;
        public System.Windows.Forms.Label _LblOMsk_0;
        private System.Windows.Forms.Timer TimIOM;
        public System.Windows.Forms.Button button1;
    }
}
