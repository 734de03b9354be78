// Stand-in for the PrintDevice print object (COM-style PrintDevice / PrintDeviceClass) that 008's Epson class
// sends raw ESC/POS data through to a receipt printer's Windows driver (a device, not to be had here).
// Only the members Epson calls: SetDevice(printer name), PrintData(raw data), EndDocument(). Like a spooler,
// the data of one document is printed when the document ends: it is read as ESC/POS and appended to the file
// named by the environment variable POS_DEVICE_LOG (default: pos_devices.log in the temp folder), one record a
// line: "Printer <name>: TEXT <line>" (TEXT(bold), TEXT(wide), TEXT(bold,wide) after ESC E / GS !),
// "BARCODE Code128 <data> (text below|no text)" (GS k), "CUT" (GS V) and "DRAWER OPEN pin <2|5> <n>ms" (ESC p).
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;

namespace PrintDeviceLib
{
    public interface PrintDevice
    {
        void SetDevice(string DeviceName);
        void PrintData(string Data);
        void EndDocument();
    }

    public class PrintDeviceClass : PrintDevice
    {
        string _name;
        readonly StringBuilder _document = new StringBuilder();

        public void SetDevice(string DeviceName)
        {
            if (string.IsNullOrWhiteSpace(DeviceName) || DeviceName.Trim() == "None")
                throw new ArgumentException("No printer named '" + DeviceName + "'.");
            _name = DeviceName;
        }

        public void PrintData(string Data)
        {
            if (_name == null) throw new InvalidOperationException("No printer set.");
            _document.Append(Data);
        }

        public void EndDocument()
        {
            if (_name == null) throw new InvalidOperationException("No printer set.");
            var records = new List<string>();
            var line = new StringBuilder();
            string d = _document.ToString();
            bool bold = false, wide = false, lineUsed = false;
            int hri = 0;
            Func<int, int> at = k => k < d.Length ? d[k] : 0;
            for (int i = 0; i < d.Length; i++)
            {
                char c = d[i];
                if (c == '\x1b')
                {
                    char cmd = (char)at(i + 1);
                    if (cmd == '@') { bold = wide = false; i += 1; }
                    else if (cmd == 'E') { bold = (at(i + 2) & 1) == 1; i += 2; }
                    else if (cmd == 'a') { i += 2; }
                    else if (cmd == 'p') { records.Add("DRAWER OPEN pin " + (at(i + 2) % 2 == 1 ? "5" : "2") + " " + at(i + 3) * 2 + "ms"); i += 4; }
                    else i += 1;
                }
                else if (c == '\x1d')
                {
                    char cmd = (char)at(i + 1);
                    if (cmd == '!') { wide = (at(i + 2) & 0xF0) != 0; i += 2; }
                    else if (cmd == 'h' || cmd == 'w') { i += 2; }
                    else if (cmd == 'H') { hri = at(i + 2); i += 2; }
                    else if (cmd == 'k')
                    {
                        int m = at(i + 2), n = at(i + 3);
                        string data = d.Substring(Math.Min(i + 4, d.Length), Math.Max(0, Math.Min(n, d.Length - i - 4)));
                        if (m == 73 && data.StartsWith("{")) data = data.Substring(2);
                        records.Add("BARCODE " + (m == 73 ? "Code128" : m.ToString()) + " " + data + (hri == 0 ? " (no text)" : " (text below)"));
                        i += 3 + n;
                    }
                    else if (cmd == 'V') { records.Add("CUT"); i += at(i + 2) >= 65 ? 3 : 2; }
                    else i += 1;
                }
                else if (c == '\n')
                {
                    records.Add(((bold || wide) ? "TEXT(" + (bold ? "bold" : "") + (bold && wide ? "," : "") + (wide ? "wide" : "") + ") " : "TEXT ") + line);
                    line.Clear(); lineUsed = false;
                }
                else if (c != '\r') { line.Append(c); lineUsed = true; }
            }
            if (lineUsed) records.Add("TEXT " + line);
            _document.Clear();

            string path = Environment.GetEnvironmentVariable("POS_DEVICE_LOG");
            if (string.IsNullOrEmpty(path)) path = Path.Combine(Path.GetTempPath(), "pos_devices.log");
            File.AppendAllLines(path, records.ConvertAll(r => "Printer " + _name + ": " + r));
        }
    }
}
