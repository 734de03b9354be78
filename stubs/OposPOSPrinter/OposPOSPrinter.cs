// Stand-in for the OPOS 1.8 POS printer control (COM interop OposPOSPrinter_1_8_Lib; a device, not to be had here).
// Only the members 008's OPOS_Printer calls. Any non-blank logical device name opens; calls on a device that is
// not opened, claimed and enabled set ResultCode and do nothing. What the printer would print is appended to the
// file named by the environment variable POS_DEVICE_LOG (default: pos_devices.log in the temp folder), one record
// a line: "OPOS printer <name>: TEXT <line>" (TEXT(bold), TEXT(wide), TEXT(bold,wide) for OPOS escape sequences
// ESC|bC / ESC|2C), "BARCODE <symbology> <data> (text below|no text)" and "CUT" (ESC|fP). Output given inside
// TransactionPrint(PTR_TP_TRANSACTION) is held until TransactionPrint(PTR_TP_NORMAL); ClearOutput drops it.
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace OposPOSPrinter_1_8_Lib
{
    public static class Constants
    {
        public const int PTR_S_RECEIPT = 2;
        public const int PTR_TP_TRANSACTION = 11;
        public const int PTR_TP_NORMAL = 12;
        public const int PTR_BCS_Code39 = 108;
        public const int PTR_BC_CENTER = -2;
        public const int PTR_BC_TEXT_NONE = -11;
        public const int PTR_BC_TEXT_BELOW = -13;
    }

    public interface OPOSPOSPrinter
    {
        int Open(string DeviceName);
        int Close();
        int ClaimDevice(int Timeout);
        int ReleaseDevice();
        bool DeviceEnabled { get; set; }
        int ResultCode { get; }
        int RecLineWidth { get; }
        bool CapRecPapercut { get; }
        int TransactionPrint(int Station, int Control);
        int PrintNormal(int Station, string Data);
        int PrintBarCode(int Station, string Data, int Symbology, int Height, int Width, int Alignment, int TextPosition);
        int ClearOutput();
    }

    public class OPOSPOSPrinterClass : OPOSPOSPrinter
    {
        const int OPOS_SUCCESS = 0, OPOS_E_CLOSED = 101, OPOS_E_NOTCLAIMED = 103, OPOS_E_DISABLED = 105, OPOS_E_NOEXIST = 109;
        string _name;
        bool _open, _claimed, _enabled, _inTransaction;
        int _result;
        readonly List<string> _pending = new List<string>();

        public int ResultCode { get { return _result; } }
        /// <summary>
        /// RecLineWidth is fixed at 512 in this stub, whereas a real OPOS printer reports its own
        /// receipt line width.
        /// </summary>
        public int RecLineWidth { get { return 512; } }
        public bool CapRecPapercut { get { return true; } }

        public bool DeviceEnabled
        {
            get { return _enabled; }
            set
            {
                if (!_open) { _result = OPOS_E_CLOSED; return; }
                if (!_claimed) { _result = OPOS_E_NOTCLAIMED; return; }
                _enabled = value; _result = OPOS_SUCCESS;
            }
        }

        public int Open(string DeviceName)
        {
            if (string.IsNullOrWhiteSpace(DeviceName)) return _result = OPOS_E_NOEXIST;
            _name = DeviceName; _open = true;
            return _result = OPOS_SUCCESS;
        }

        public int Close()
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            _open = _claimed = _enabled = false;
            return _result = OPOS_SUCCESS;
        }

        /// <summary>
        /// Timeout is ignored and the claim always succeeds once the device is open; real OPOS
        /// ClaimDevice can fail with a timeout when another application holds the device.
        /// </summary>
        public int ClaimDevice(int Timeout)
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            _claimed = true;
            return _result = OPOS_SUCCESS;
        }

        public int ReleaseDevice()
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            _claimed = _enabled = false;
            return _result = OPOS_SUCCESS;
        }

        int Ready()
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            if (!_claimed) return _result = OPOS_E_NOTCLAIMED;
            if (!_enabled) return _result = OPOS_E_DISABLED;
            return _result = OPOS_SUCCESS;
        }

        public int TransactionPrint(int Station, int Control)
        {
            if (Ready() != OPOS_SUCCESS) return _result;
            _inTransaction = Control == Constants.PTR_TP_TRANSACTION;
            if (!_inTransaction) Flush();
            return _result;
        }

        public int PrintNormal(int Station, string Data)
        {
            if (Ready() != OPOS_SUCCESS) return _result;
            // A line ends at CR LF; line characteristics (bold, width) last to the end of their line.
            string[] lines = (Data ?? "").Split(new[] { "\r\n" }, StringSplitOptions.None);
            for (int i = 0; i < lines.Length; i++)
            {
                if (i == lines.Length - 1 && lines[i].Length == 0) break;
                Line(lines[i]);
            }
            return _result;
        }

        void Line(string text)
        {
            var sb = new StringBuilder();
            bool bold = false, wide = false, cut = false;
            for (int i = 0; i < text.Length; i++)
            {
                if (text[i] == '\x1b' && i + 1 < text.Length && text[i + 1] == '|')
                {
                    // Sequences other than bold, width, normal and cut, such as centering, are
                    // dropped from the text in this stub, whereas a real printer applies them.
                    int j = i + 2;
                    while (j < text.Length && !char.IsUpper(text[j])) j++;
                    string seq = text.Substring(i + 2, Math.Min(j, text.Length - 1) - i - 1);
                    if (seq == "bC") bold = true;
                    else if (seq.EndsWith("C") && seq != "1C") wide = true;
                    else if (seq.EndsWith("P")) cut = true;
                    else if (seq == "N") bold = wide = false;
                    i = j;
                }
                else sb.Append(text[i]);
            }
            if (sb.Length > 0 || !cut)
                Record(((bold || wide) ? "TEXT(" + (bold ? "bold" : "") + (bold && wide ? "," : "") + (wide ? "wide" : "") + ") " : "TEXT ") + sb);
            if (cut) Record("CUT");
        }

        public int PrintBarCode(int Station, string Data, int Symbology, int Height, int Width, int Alignment, int TextPosition)
        {
            // Station, Height, Width and Alignment are ignored and nothing is drawn; only the
            // symbology, data and text position are logged, unlike a real printer, which prints
            // the bar code.
            if (Ready() != OPOS_SUCCESS) return _result;
            Record("BARCODE " + (Symbology == Constants.PTR_BCS_Code39 ? "Code39" : Symbology.ToString()) + " " + Data
                   + (TextPosition == Constants.PTR_BC_TEXT_NONE ? " (no text)" : " (text below)"));
            return _result;
        }

        public int ClearOutput()
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            _pending.Clear(); _inTransaction = false;
            return _result = OPOS_SUCCESS;
        }

        void Record(string what)
        {
            _pending.Add("OPOS printer " + _name + ": " + what);
            if (!_inTransaction) Flush();
        }

        void Flush()
        {
            if (_pending.Count == 0) return;
            string path = Environment.GetEnvironmentVariable("POS_DEVICE_LOG");
            if (string.IsNullOrEmpty(path)) path = Path.Combine(Path.GetTempPath(), "pos_devices.log");
            File.AppendAllLines(path, _pending);
            _pending.Clear();
        }
    }
}
