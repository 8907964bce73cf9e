// Stand-in for the KSNET device ActiveX controls: the signature-pad dongle (AxKSNET_DONGLELib /
// KSNET_DONGLELib) and the terminal printer (AxKSNetPrinterLib). Called members only. No device is
// attached here: the pad reports that its port can't be used and accepts no request, and the
// printer prints nothing, so the calling code runs its own "no device" paths.
using System;
using System.ComponentModel;
using System.Windows.Forms;

namespace KSNET_DONGLELib
{
    public delegate void _DKSNet_DongleEvents_OnRecvSignDataEventHandler(object sender, AxKSNET_DONGLELib._DKSNet_DongleEvents_OnRecvSignDataEvent e);
}

namespace AxKSNET_DONGLELib
{
    public class _DKSNet_DongleEvents_OnRecvSignDataEvent
    {
        public object data;
        public _DKSNet_DongleEvents_OnRecvSignDataEvent(object data) { this.data = data; }
    }

    public class AxKSNet_Dongle : Control, ISupportInitialize
    {
        public AxHost.State OcxState { get; set; }
        public event KSNET_DONGLELib._DKSNet_DongleEvents_OnRecvSignDataEventHandler OnRecvSignData;

        public void BeginInit() { }
        public void EndInit() { }
        public void SetComPort(short port, int baudRate) { }
        // -1: no pad answers on the port.
        public int CheckPort() { return -1; }
        public void ClosePort() { }
        public void SetImageSize(int size) { }
        public void SetMinSignPixel(int pixel) { }
        public void SetReqSignTimeout(int timeout) { }
        // -1: the request can't be sent, so no OnRecvSignData follows.
        public int SignComReqA1(string line1, string line2, string line3, string line4) { return -1; }
        public void SignComReqA0() { }
        public void SignComReqA2() { }
        // -1: there is no image to save.
        public int SaveImage(object data, string path) { return -1; }
    }
}

namespace AxKSNetPrinterLib
{
    public class AxKSNetPrinter : Control, ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public void PrintString(string text, int size) { }
        public void LineFeed(int lines) { }
        public void CutPaper() { }
        public void ClosePort() { }
    }
}
