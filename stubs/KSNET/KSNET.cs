// Stand-in for the KSNET device ActiveX controls, as their aximp interop assemblies name them: the
// signature-pad dongle (AxKSNET_DONGLELib / KSNET_DONGLELib) and the terminal printer
// (AxKSNetPrinterLib). Called members only. No device is attached here, so the control is the pad:
// after a signature request the person signs on it with the mouse, and finishing sends the
// signature image (a BMP) back through OnRecvSignData. The printer keeps what it is sent in the
// text file DeviceFiles.PathFor(port, "-printer.txt").
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.IO;
using System.Text;
using System.Windows.Forms;

namespace KSNET_DONGLELib
{
    public delegate void _DKSNet_DongleEvents_OnRecvSignDataEventHandler(object sender, AxKSNET_DONGLELib._DKSNet_DongleEvents_OnRecvSignDataEvent e);

    // Where the device stand-ins keep what they are sent: folder DEVICE_STANDIN_DIR (default: the
    // temp folder), one file per serial port, "COM<port><suffix>" (the native ksnetcomm stand-in
    // writes "COM<port>" itself).
    public static class DeviceFiles
    {
        public static string PathFor(int port, string suffix)
        {
            var dir = Environment.GetEnvironmentVariable("DEVICE_STANDIN_DIR");
            return Path.Combine(string.IsNullOrEmpty(dir) ? Path.GetTempPath() : dir, "COM" + port + suffix);
        }
    }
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
        short port;
        bool requested;
        string title = "";
        int imageSize, minSignPixel, inkPoints;
        Bitmap surface;
        Point? last;

        public AxKSNet_Dongle() { DoubleBuffered = true; BackColor = Color.White; }

        public AxHost.State OcxState { get; set; }
        public event KSNET_DONGLELib._DKSNet_DongleEvents_OnRecvSignDataEventHandler OnRecvSignData;

        public void BeginInit() { }
        public void EndInit() { }
        public void SetComPort(short port, int baudRate) { this.port = port; }
        // 0: a pad answers on the port (any COM port from 1 on); -1 otherwise.
        public int CheckPort() { return port > 0 ? 0 : -1; }
        public void ClosePort() { requested = false; Invalidate(); }
        // 0 small, 1 middle, 2 large: the size of the image the pad sends.
        public void SetImageSize(int size) { imageSize = size; }
        // Fewer inked points than this and finishing sends nothing (the pad waits for more).
        public void SetMinSignPixel(int pixel) { minSignPixel = pixel; }
        // 0: no timeout; the pad waits until the request is finished or cancelled.
        public void SetReqSignTimeout(int timeout) { }

        // Shows the request on the pad and starts a new signature. 0 = request accepted.
        public int SignComReqA1(string line1, string line2, string line3, string line4)
        {
            if (CheckPort() != 0) return -1;
            title = string.Join(" ", new[] { line1, line2, line3, line4 }).Trim();
            surface?.Dispose();
            surface = null;
            inkPoints = 0;
            requested = true;
            Invalidate();
            return 0;
        }

        // Cancels the request.
        public void SignComReqA0() { requested = false; Invalidate(); }

        // Finishes the request: the pad sends the signature as BMP bytes.
        public void SignComReqA2()
        {
            if (!requested || surface == null || inkPoints < minSignPixel) return;
            requested = false;
            var size = imageSize == 0 ? new Size(128, 64) : imageSize == 1 ? new Size(192, 96) : new Size(256, 128);
            byte[] data;
            using (var image = new Bitmap(surface, size))
            using (var bmp = new MemoryStream())
            {
                image.Save(bmp, ImageFormat.Bmp);
                data = bmp.ToArray();
            }
            Invalidate();
            OnRecvSignData?.Invoke(this, new _DKSNet_DongleEvents_OnRecvSignDataEvent(data));
        }

        // Writes the received signature to a file. 0 = saved.
        public int SaveImage(object data, string path)
        {
            try { File.WriteAllBytes(path, (byte[])data); return 0; }
            catch (Exception) { return -1; }
        }

        protected override void OnMouseDown(MouseEventArgs e) { base.OnMouseDown(e); last = e.Location; }
        protected override void OnMouseUp(MouseEventArgs e) { base.OnMouseUp(e); last = null; }
        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (!requested || last == null || e.Button != MouseButtons.Left) return;
            if (surface == null)
            {
                surface = new Bitmap(Math.Max(1, ClientSize.Width), Math.Max(1, ClientSize.Height));
                using (var g = Graphics.FromImage(surface)) g.Clear(Color.White);
            }
            using (var g = Graphics.FromImage(surface))
            using (var pen = new Pen(Color.Black, 3) { StartCap = LineCap.Round, EndCap = LineCap.Round })
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.DrawLine(pen, last.Value, e.Location);
            }
            inkPoints++;
            last = e.Location;
            Invalidate();
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (surface != null) e.Graphics.DrawImageUnscaled(surface, 0, 0);
            TextRenderer.DrawText(e.Graphics, requested ? title : "(서명 요청 없음)", Font, new Point(4, 4), Color.Gray);
        }
    }
}

namespace AxKSNetPrinterLib
{
    public class AxKSNetPrinter : Control, ISupportInitialize
    {
        StreamWriter paper;

        public void BeginInit() { }
        public void EndInit() { }

        // Opens the terminal's printer on a serial port. 0 = opened.
        public int OpenPort(int port, int baudRate)
        {
            try
            {
                ClosePort();
                paper = new StreamWriter(KSNET_DONGLELib.DeviceFiles.PathFor(port, "-printer.txt"), true, new UTF8Encoding(false));
                return 0;
            }
            catch (Exception) { return -1; }
        }

        // size 1 = small, 2 = big (big text is kept between "[2]" marks).
        public void PrintString(string text, int size)
        {
            if (paper == null) return;
            paper.Write(size == 2 ? "[2]" + text + "[2]" : text);
        }

        public void LineFeed(int lines) { paper?.Write(new string('\n', Math.Max(0, lines))); }
        public void CutPaper() { paper?.Write("\f"); paper?.Flush(); }
        public void ClosePort() { paper?.Dispose(); paper = null; }
    }
}
