/* =========================================================================
ファイル：IOminiA.cs
タイトル：USBデバイス間のデータ送信　クラスファイル
バージョン：Ver 1.0.0
ＯＳ　　　：  for Windows 7 (x64/x32)
コンパイラ：Microsoft Visual Studio 2010 / Microsoft Visual C#2010

履歴：
Ver1.0.0（2012/11/22）：新規作成
----------------------------------------------------------------------------
*/
using System;
using System.Text;
using System.Windows.Forms;
using System.Runtime.InteropServices;

using WinUsbDriver;            //オリジナル「WinUsbDriver.DLL」の登録名

namespace UsbIOminiA
{
    class IOminiA
    {
        private const string WINUSB_DEMO_GUID_STRING = "{543E4EDD-8817-48D2-959B-A27A505A4121}";//GUID.
        private const short INVALID_HANDLE_VALUE = -1;  //for detect invalid handle.
        private const short ERROR_INVALID_HANDLE = 6;    //closehandle copy from win32 api error codes;

        private static DeviceManagement myDeviceManagement = new DeviceManagement();
        private static WinUsbDevice myWinUsbDevice = new WinUsbDevice();

        private static string myDevicePathName;
        /// <summary>
        /// Shared by every read and sized to the 64 bytes requested per read.
        /// </summary>
        private static byte[] rcvbuffer = new byte[64];         //Receive Buffer test

        private static int UerrR = 0;             //送受エラー回数
        public static string gRcv ;               //受信文字列

        public static string VerStr = "";         //ファームウェア文字列
        /// <summary>
        /// Only OutTbl[0] is written in this class. It mirrors the last DPORT output.
        /// </summary>
        public static int[] OutTbl = new int[32]; //ポート出力値　
        public static int[] BlkInTbl = new int[8];//ブロックデータ入力値　

        /// <summary>
        /// flg holds the last UsbSndGetRep result, and erf the last UsbGetRep or USB_Open result.
        /// </summary>
        public static int flg = -1;               //応答フラグ
        public static int erf = -1;               //応答フラグ
        public static bool OpenFlag = false;      //USB接続オープンフラグ
        public static bool IomFlg = false;        //USB通信中フラグ


//--------------------------------------------------------------- 
// カーネル32のＤＬＬインポート（エラーコード取得）
//--------------------------------------------------------------- 
        [DllImport("kernel32.dll")]
        public static extern int GetLastError();
        [DllImport("winmm.dll")]
        public static extern int timeGetTime();
        [DllImport("kernel32.dll")]
        private static extern int GetTickCount();
        [DllImport("winmm.dll", EntryPoint = "sndPlaySoundA")]
        private static extern int sndPlaySound(string lpszSoundName, int uFlags);
        [DllImport("user32.dll")]
        private static extern int ExitWindowsEx(int uFlags, int dwReserved);
        [DllImport("kernel32.dll", EntryPoint = "Sleep")]
        private static extern void Sleep(int dwMilliseconds);

//---------------------------------------------------------------
// 機能　：ＵＳＢデバイスを見つける
// 概要　：あらかじめ決められたGUIDでデバイスを見つける
//         デバイスが見つかるとデバイスのデバイスパスを取得
// 引数　：なし
// 戻値　：true／false
// 備考　：
//---------------------------------------------------------------
        public static bool FindMyDevice()
        {
            bool found;
            string DevicePathName = "";

            try
            {
                if (!OpenFlag)
                {
                    Guid myWINUSB_DEMO_GUID;   //Local Guid varible.
                    myWINUSB_DEMO_GUID = new Guid(WINUSB_DEMO_GUID_STRING);    //Initialize Guid
                    found = myDeviceManagement.FindDeviceFromGuid(myWINUSB_DEMO_GUID, ref DevicePathName);
                    if (found)
                    {
                        bool gotHandle;
                        gotHandle = myWinUsbDevice.GetDeviceHandle(DevicePathName);
                        if (gotHandle)
                        {
                            OpenFlag = true;
                            myDevicePathName = DevicePathName;
                        }
                        else
                            OpenFlag = false;
                    }

                    // InitializeDevice runs only after a handle was obtained, and a device that fails
                    // it is closed again and not reported open. If the device was already open,
                    // nothing here runs and true is returned.
                    if (OpenFlag )
                    {
                        if (!myWinUsbDevice.InitializeDevice())
                        {
                            OpenFlag = false;
                            myWinUsbDevice.CloseDeviceHandle();
                        }
                    }
                    else
                        MessageBox.Show("Device not found.");
                }

                return OpenFlag;
            }
            catch (Exception )
            {
                throw ;
            }
  
        }

//---------------------------------------------------------------
// 機能　：データ送信
// 概要　：指定したエンドポイントに指定したデータを送信する
// 引数　：sndStr：送信文字列 
// 戻値　：true／false
// 備考　：
//---------------------------------------------------------------
        public static bool SendDataViaTransfer(string sndStr)
        {
            bool success = false;
            uint BytesTransfered;
            string str1 = "";
            byte[] bSndBuf;

            // Commands end with a carriage return. ASCIIEncoding replaces any non-ASCII character
            // with '?'.
            str1 = sndStr + "\r";  //送信文字列
            ASCIIEncoding encoder1 = new ASCIIEncoding();
            bSndBuf = encoder1.GetBytes(str1);

            BytesTransfered = Convert.ToUInt32(bSndBuf.Length);

            success = myWinUsbDevice.SendViaBulkTransfer(ref bSndBuf, BytesTransfered);
            return success;

        }

//---------------------------------------------------------------
// 機能　：バルク受信
// 概要　：指定したエンドポイントからデータを受信する
// 引数　：
// 戻値　：true／false
// 備考　：
//---------------------------------------------------------------
        public static bool  ReadDataViaBulkTransfer()
         {
            uint bytesRead = 0;
            uint length = 64;

            bool success = false;
            int replyLen;
            
            ASCIIEncoding encoder2 = new ASCIIEncoding();
            string str1 = "";

            try
            {
                myWinUsbDevice.ReadViaBulkTransfer(
                                                myWinUsbDevice.myDevInfo.bulkInPipe, 
                                                 length , 
                                                 ref rcvbuffer, 
                                                 ref bytesRead, 
                                                 ref success);
                if (success )
                {
                   str1 = encoder2.GetString(rcvbuffer);
                    replyLen = (int)bytesRead;
                    replyLen = replyLen - 1;
                    // bytesRead - 1 drops the last received byte. GetString decoded all 64 bytes, so
                    // this also cuts off stale buffer data. A success with zero bytes gives -1,
                    // and Substring then throws into the catch below.
                    str1 =  str1.Substring(0,replyLen);
                    gRcv =  str1;
                    
                }
                else
                {
                    gRcv = "";
                }
            }
            catch (Exception)
            {
                // Application.Exit only asks the message loops to close and returns. The rethrow
                // is what stops this call path.
                MessageBox.Show("異常が発生しました(ReadData)\r\nStop to RUN !");
                Application.Exit();
                throw;
            }
            return success;
        }

//---------------------------------------------------------------
// 機能　：データ送受信
// 概要　：指定したエンドポイントに指定したデータを送受信する
// 引数　：
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static bool SendAndReceiveViaBulkTransfers(string sndStr)
         {
            bool success = false;
            uint ToBeTransfered;
            string str1 =""; 

            try
            {
                str1 = sndStr + "\r";  //送信文字列
                byte[] bSndBuf;
                ASCIIEncoding encoder1 = new ASCIIEncoding();
                bSndBuf = encoder1.GetBytes(str1);

                ToBeTransfered = Convert.ToUInt32(bSndBuf.Length);
                if (OpenFlag )
                {
                    success = myWinUsbDevice.SendViaBulkTransfer(ref bSndBuf, ToBeTransfered);

                    // &= evaluates both sides, so the read is attempted even when the send failed.
                    success &= ReadDataViaBulkTransfer();
                }
                   
             }
             catch (Exception )
             {
                 throw;
             }
            return success;
          }


//---------------------------------------------------------------
// 機能　：USB通信開始
// 概要　：USBデバイスとの接続を開始する
// 引数　　：
// 戻値　：　true／false
// 備考　：　
//---------------------------------------------------------------
         public static bool USB_Open()
        {
    
            // erf becomes 0 on success and 1 on failure. IomFlg is set only on success.
            OpenFlag = FindMyDevice();

            if (OpenFlag) //接続成功ならフラグを設定
            {
                erf = 0;
                IomFlg = true;
            }
            else
                erf = 1;

            return OpenFlag;
        }

//---------------------------------------------------------------
// 機能　：USB通信停止
// 概要　：USB通信を停止する
// 引数　　：
// 戻値　：　なし
// 備考　：　
//---------------------------------------------------------------
         public static void USB_Close()
         {
             // The handle is closed only when open, but IomFlg is always cleared.
             if( OpenFlag )
             {
                 myWinUsbDevice.CloseDeviceHandle();
                 OpenFlag = false;
             }
             IomFlg = false;
          }

//---------------------------------------------------------------
// 機能　：USB書き込み
// 概要　：IOPminiAにメッセージを送る
// 引数　　：メッセージ文字列
// 戻値　：　なし
// 備考　：　
//---------------------------------------------------------------
         public static void USB_Write(string WrtMes)
         {
             bool success;

            if( OpenFlag )
            {
                success = SendDataViaTransfer(WrtMes);
                if(! success )
                {
                    // Clearing OpenFlag makes later UsbSndGetRep calls return -1 without touching
                    // the device.
                    OpenFlag = false;
                    MessageBox.Show("異常が発生しました(USB_Write)\r\nStop to RUN !");
                    Application.Exit();
                }
            }
         }

//---------------------------------------------------------------
// 機能　：USB読み込み
// 概要　：IOPminiAからデータを読み込む
// 引数　　：
// 戻値　：　読み込み文字列
// 備考　：　
//---------------------------------------------------------------
         public static string USB_Read()
         {
            ReadDataViaBulkTransfer();
            return gRcv;
         }

//---------------------------------------------------------------
// 機能　：ライン出力の初期化
// 概要　：
// 引数　：
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void AllInit()
         {
            flg = UsbSndGetRep("ET" ,0);
            if( flg != 0 ) TimeOutMessage();
            OutTbl[0] = 0;
         }

//---------------------------------------------------------------
// 機能　：すべてのライン出力を0にする
// 概要　：
// 引数　：
// 戻値　：
// 備考　：AllInit()で可
//---------------------------------------------------------------
        public static void AllOutCls()
         {
            flg = UsbSndGetRep("EC" ,0);
            if( flg != 0 ) TimeOutMessage();
            OutTbl[0] = 0;
         }

//---------------------------------------------------------------
// 機能　：DPORTライン出力
// 概要　：DPORTに値を出力する
// 引数　：値（0～&HFF:255）
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void PortOut(int  DT)
        {
            // DT goes out as two hex digits, so 5 sends "EO05" and 255 sends "EOFF". OutTbl[0]
            // then holds the value last written.
            flg = UsbSndGetRep("EO" + RightStr("0" + DT.ToString("X") ,2), 0); 
            if (flg != 0) TimeOutMessage();
            OutTbl[0] = DT;
        }

//---------------------------------------------------------------
// 機能　：DPORT出力読み出し
// 概要　：DPORTへの出力値を読み出す
// 引数　：
// 戻値　：値（0～&HFF:255）
// 備考　：
//---------------------------------------------------------------
        public static int PortQinp()
        {
            Sleep(1);
            flg = UsbSndGetRep("EO", 0); 
            if (flg != 0) { TimeOutMessage(); return -1; }

            // The reply holds the port value as two hex digits at positions 3 and 4. A timeout or
            // a closed device returns -1 instead.
            return HexToIntTow(gRcv.Substring(3, 2));
        }

//---------------------------------------------------------------
// 機能　：指定出力をONにする
// 概要　：
// 引数　：0～7
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void BitOn(int BT)
        {
            // BT goes out as one hex digit. The matching bit in OutTbl[0] is set after the
            // command, whether or not it timed out.
            if (!(BT <= 7)) return;
            flg = UsbSndGetRep("EN" + BT.ToString("X") ,0);
            if(flg != 0) TimeOutMessage();
            OutTbl[0] |= (1 << BT);
        }

//---------------------------------------------------------------
// 機能　：指定出力をOFFにする
// 概要　：
// 引数　：0～7
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void BitOff(int BT)
        {
            // Clears the same bit in OutTbl[0] that BitOn sets.
            if (!(BT <= 7)) return;
            flg = UsbSndGetRep("EF" + BT.ToString("X") ,0);
            if (flg != 0) TimeOutMessage();
            OutTbl[0] &= ~(1 << BT);
        }

//---------------------------------------------------------------
// 機能　：DIPORTライン入力
// 概要　：DIPORTから値を入力する
// 引数　：
// 戻値　：値（0～&HFF:255）
// 備考　：
//---------------------------------------------------------------
        public static int PortIinp()
        {
            Sleep(1);
            flg = UsbSndGetRep("EI", 0); 
            if (flg != 0) { TimeOutMessage(); return -1; }

            return HexToIntTow(gRcv.Substring(3, 2));
        }

//---------------------------------------------------------------
// 機能　：USB_Close（閉じてオープン）
// 概要　：USB通信を閉じてからオープンする
// 引数　：
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void USB_Close_ReOpen()
        {
              // OpenFlag must be false before FindMyDevice, which skips the search and returns
              // true while it is set. The 1 s wait pumps UI messages through WaitH.
              OpenFlag = false;
              myWinUsbDevice.CloseDeviceHandle();
              WaitH(1000);                  //1(s)

               OpenFlag = FindMyDevice();
               WaitH(10);
         }

//---------------------------------------------------------------
// 機能　：ファームバージョン文字列取得
// 概要　：ハードウェア/ファームウェア情報を取得する 
// 引数　：
// 戻値　：
// 備考　：
//---------------------------------------------------------------
        public static void GetStatus()
        {
            flg = UsbSndGetRep("V", 0); 
            if (flg != 0) TimeOutMessage();

            // The whole reply text is kept as the version string.
            VerStr = gRcv;
        }

//---------------------------------------------------------------
// 機能　：IOPminiA32ブロック出力読み出し
// 概要　：IOPminiA32ブロックへの出力値を読み出す
// 引数　：
// 戻値　：文字データ（4桁16進データ）
// 備考　：
//---------------------------------------------------------------
        public static string GetIOblockData()
        {
            int erFlg = UsbSndGetRep("FB", 0);
            if (erFlg != 0) { TimeOutMessage(); return ""; }

            // Positions 3 to 6 of the reply are returned as four hex characters, unconverted. A
            // timeout or a closed device returns "" instead.
            return gRcv.Substring(3, 4);
        }


//---------------------------------------------------------------
// 機能　：パルス幅取得
// 概要　：パルス幅を1μSecの精度で取得（～1.843秒）
// 引数　：パルス幅を返す変数、タイムアウト値
// 戻値　：データ（0～15）
// 備考　：
//---------------------------------------------------------------
        private static int GetPulseWidth(ref double pulwid, int tout)
        {
            IomFlg = false;
            // Wait in ms is tout * 10 + 100, so tout 50 waits 600 ms. IomFlg stays false during
            // the wait.
            tout = tout * 10 + 100;
            int erFlg = UsbGetRep(tout);
            int ret;
            if (erFlg == 0)
            {
                // Position 3 holds one hex digit (0 to 15), and positions 4 to 9 hold six hex
                // digits for the width. A failed wait returns 9 with a width of 0.
                ret = HexToInt(gRcv.Substring(3, 1));
                pulwid = HexToInt(gRcv.Substring(4, 6));
            }
            else
            {
                ret = 9;
                pulwid = 0;
                TimeOutMessage();
            }
            IomFlg = true;
            return ret;
        }

//---------------------------------------------------------------
// 機能　：インターバルパルス値取得
// 概要　：0～4のポートから特定ポートに変化があった時のみパルス幅を1μSecの精度で取得（～1.843秒）
// 引数　：パルス幅を返す変数、タイムアウト値
// 戻値　：データ（0～15）
// 備考　：
//---------------------------------------------------------------
        private static int GetIntervalPulse(ref double intpul, int tout)
        {
            IomFlg =false;
            // Same timing and reply layout as GetPulseWidth.
            tout = tout * 10 + 100;
            int erFlg = UsbGetRep(tout);
            int ret;
            if (erFlg == 0)
            {
                ret = HexToInt(gRcv.Substring(3, 1));
                intpul = HexToInt(gRcv.Substring(4, 6));
            }
            else
            {
                ret = 9;
                intpul = 0;
                TimeOutMessage();
            }
            IomFlg = true;
            return ret;
        }

 //---------------------------------------------------------------
 // ＵＳＢ通信
 //---------------------------------------------------------------
//---------------------------------------------------------------
// 機能　：応答チェック
// 概要　：送りコマンドと応答
// 引数　：
// 戻値　：0：ok エンドポイント照合による
// 備考　：
//---------------------------------------------------------------
        private static void TimeOutMessage()
        {
            // Application.Exit returns at once, so code after the calls to this method still runs.
            DspErrMs("Time Out! Review TimeOut value and Rerun.");
            Application.Exit();
        }


        public static int UsbSndGetRep(string Cm, int tout)
        {
            int erFlg;

            int retries = 0;
            
            // -1 means not open. Callers treat any nonzero result as a timeout.
            if(!OpenFlag) return -1;

            //通信エラーは1回送受再送　2回で終了する
            IomFlg = false;
            // A nonzero tout is appended as its last two hex digits. For example, 10 gives "0A"
            // and 255 gives "FF", so only 0 to 255 keep their value.
            if (tout != 0) Cm += RightStr("0" + tout.ToString("X"), 2);
            // Reply wait in ms. tout 0 waits 1200 ms and tout 5 waits 1250 ms.
            tout = tout * 10 + 1200;

            // A failed exchange is retried once, after closing and reopening the device. A second
            // failure shows the timeout message and returns the nonzero result.
            while (true)
            {
                USB_Write(Cm);
                erFlg = UsbGetRep(tout);
                IomFlg = true;
                if (erFlg == 0) break;

                if (retries >= 1){
                    TimeOutMessage(); 
                    break;
                }
                retries++;
                UerrR++;
                USB_Close_ReOpen();
                // This read's result is not used. gRcv is overwritten again by the resent
                // command's reply.
                ReadDataViaBulkTransfer();
            }
            return erFlg;
        }

//---------------------------------------------------------------
// 機能　：USB受信
// 概要　：期限時間まで応答を待つ
// 引数　：待ち時間（ｍｓ）
// 戻値　：0：受信あり　1：タイムアウト
// 備考　：
//---------------------------------------------------------------
        public static int UsbGetRep(int wt_tim)
        {
            int st_t;
            // The deadline is the start tick plus wt_tim. Reads are retried every 10 ms, and the
            // method returns 0 on the first good read or 1 once the deadline passes. For example,
            // a start tick of 5000 and wt_tim of 1200 give a deadline of 6200. The same static erf
            // is also set by USB_Open.
            st_t = GetTickCount(); wt_tim += st_t;
            do
            {
                if (ReadDataViaBulkTransfer() == true)
                {
                    erf = 0;
                    break;
                }
                WaitH(10);
                erf = 1;
            } while (!(GetTickCount() >= wt_tim));   //時間経過

            return erf;
        }


//---------------------------------------------------------------
// 機能　：コモン設定コマンド送出
// 概要　：ライブコモンの設定を取得
// 引数　：
// 戻値　：なし
// 備考　：
//---------------------------------------------------------------
        private static void MyConCommInit()
        {
            // Sends "ET" and waits up to 1 s for its reply. The result is ignored.
            Application.DoEvents();
            USB_Write("ET" );             //応答を消す
            UsbGetRep(1000);
        }

 
//---------------------------------------------------------------
// 機能　：時間待ち
// 概要　：単位はｍｓ
// 引数　：待ち時間（ｍｓ）
// 戻値　：なし
// 備考　：
//---------------------------------------------------------------
        private static void WaitH(int tw)
        {
            int ts,tss;

            // Busy wait that pumps UI messages, so event handlers, including ones calling into
            // this class, can run during any wait. With unchecked int subtraction, the elapsed
            // time stays correct across a tick counter wrap.
            ts = GetTickCount();
            while (true)
            {
                tss = GetTickCount() - ts;
                if ( tss >= tw) break;
                Application.DoEvents();
            }

        }

//---------------------------------------------------------------
// クラス外からのメッセージボックス
//---------------------------------------------------------------
    private static void DspErrMs(string mess)
    {
        MessageBox.Show(mess + "\r\nStop to RUN !");
        Application.Exit();
    }

//---------------------------------------------------------------
// 機能　：文字列RIGHT
// 概要　：
// 引数　：文字列
//  戻値　：文字列のＮ文字取り出し値
// 備考　：
//---------------------------------------------------------------
    private static string RightStr(string str, int n)
    {
        int str_len = str.Length;
        // Takes the last n characters. Callers prefix "0", so a one-digit hex value still yields
        // two characters.
        str = (str_len >= 0) ? str.Substring(str_len - n, n) : "";
        return str;
    }

//---------------------------------------------------------------
// 機能　：文字列のHEX値を10進数に変換
// 概要　：2桁のHEX文字列を変換する
// 引数　：HEX値（大文字小文字可）
// 戻値　：int型のHEX値
// 備考　：数字にも対応
//---------------------------------------------------------------
    private static int HexToIntTow(string h)
    {
        h = h.ToUpper();
 
        // Characters above '@' are letters ('A' = 65, minus 55 = 10), the rest are digits (minus
        // 48). For example, "3f" becomes "3F", which is 3 << 4 | 15 = 63.
        int m = (h[0] > '@') ? (h[0] - 55) : (h[0] - 48);
        m <<= 4;
        m |= (h[1] > '@') ? (h[1] - 55) : (h[1] - 48);
        return m;
    }

    /// <summary>
    /// Any number of hex digits, shifting by 4 between digits. For example, "1A2" is 418, and six
    /// digits reach at most 16777215. An empty string gives 0.
    /// </summary>
    private static int HexToInt(string h)
    {
        int k;
        int m = 0;
        h = h.ToUpper();
        for (k = 0; k < h.Length; k++)
        {
            m |= (h[k] > '@') ? (h[k] - 55) : (h[k] - 48);
            if (k < (h.Length - 1)) m <<= 4;
        }

        return m;
    }

//---------------------------------------------------------------
// 機能　：文字列指定位置挿入
// 概要　：
// 引数　：文字列、位置、文字列
// 戻値　：文字列
// 備考　：
//---------------------------------------------------------------
    private static string PutMidString(string dstr, int pos, string sstr)
    {
        int n;
        string tstr = "";

        for (n = 0; n < dstr.Length; n++)
        {
            // Overwrites characters in place and keeps dstr's length, so sstr past the end is
            // dropped. For example, ("ABCDE", 1, "xy") gives "AxyDE".
            tstr += (n >= pos && n <= (pos + sstr.Length - 1)) ? sstr[n-pos] : dstr[n];
        }

        return tstr;
    }


    }
}
