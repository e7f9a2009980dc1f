// Stand-in for the WinUsbDriver assembly that 001 and 002 reach the board through: the members
// they call, passing bytes to the simulated board in stubs/native/board.c (libusbioboard.so).
using System;
using System.Runtime.InteropServices;

namespace WinUsbDriver
{
    public class DeviceManagement
    {
        // The device interface GUID the board's driver registers, and the path it is found under.
        internal static readonly Guid BoardGuid = new Guid("{543E4EDD-8817-48D2-959B-A27A505A4121}");
        internal const string BoardPath = @"\\?\usb#vid_0b2d&pid_0054#0#{543e4edd-8817-48d2-959b-a27a505a4121}";

        public bool FindDeviceFromGuid(Guid myGuid, ref string devicePathName)
        {
            // Only this one fixed GUID is matched and the path comes back fixed, whereas the
            // library searches the attached devices registered under the GUID.
            if (myGuid != BoardGuid) return false;
            devicePathName = BoardPath;
            return true;
        }
    }

    public class DeviceInfo
    {
        public byte bulkInPipe;
    }

    public class WinUsbDevice
    {
        [DllImport("usbioboard")]
        private static extern void board_write(byte[] data, int len);
        [DllImport("usbioboard")]
        private static extern int board_read(byte[] buf, int len);

        public DeviceInfo myDevInfo = new DeviceInfo();
        private bool open;

        public bool GetDeviceHandle(string devicePathName)
        {
            open = devicePathName == DeviceManagement.BoardPath;
            return open;
        }

        public bool InitializeDevice()
        {
            myDevInfo.bulkInPipe = 0x81;
            return open;
        }

        public bool IsWindowsXpOrLater()
        {
            // Always true here, whereas the library checks the running Windows version.
            return true;
        }

        public bool SendViaBulkTransfer(ref byte[] buffer, uint bytesToWrite)
        {
            if (open) board_write(buffer, (int)bytesToWrite);
            return open;
        }

        public void ReadViaBulkTransfer(byte pipeID, uint bytesToRead, ref byte[] buffer, ref uint bytesRead, ref bool success)
        {
            bytesRead = open && pipeID == myDevInfo.bulkInPipe ? (uint)board_read(buffer, (int)Math.Min(bytesToRead, (uint)buffer.Length)) : 0;
            success = bytesRead > 0;
        }

        public void CloseDeviceHandle()
        {
            open = false;
        }
    }
}
