// Stand-in for the OPOS 1.8 cash drawer control (COM interop OposCashDrawer_1_8_Lib; a device, not to be had here).
// Only the members 008's OPOS_CashDrawer calls. Any non-blank logical device name opens; calls on a device that is
// not opened, claimed and enabled set ResultCode and do nothing. Each OpenDrawer is appended to the file named by
// the environment variable POS_DEVICE_LOG (default: pos_devices.log in the temp folder) as
// "OPOS drawer <name>: DRAWER OPEN". The drawer reports no status (CapStatus False), so nobody waits for it to close.
using System;
using System.IO;

namespace OposCashDrawer_1_8_Lib
{
    public interface OPOSCashDrawer
    {
        int Open(string DeviceName);
        int Close();
        int ClaimDevice(int Timeout);
        int ReleaseDevice();
        bool DeviceEnabled { get; set; }
        int ResultCode { get; }
        bool CapStatus { get; }
        int OpenDrawer();
        int WaitForDrawerClose(int BeepTimeout, int BeepFrequency, int BeepDuration, int BeepDelay);
    }

    public class OPOSCashDrawerClass : OPOSCashDrawer
    {
        const int OPOS_SUCCESS = 0, OPOS_E_CLOSED = 101, OPOS_E_NOTCLAIMED = 103, OPOS_E_DISABLED = 105, OPOS_E_NOEXIST = 109;
        string _name;
        bool _open, _claimed, _enabled;
        int _result;

        public int ResultCode { get { return _result; } }
        public bool CapStatus { get { return false; } }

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

        public int OpenDrawer()
        {
            if (!_open) return _result = OPOS_E_CLOSED;
            if (!_claimed) return _result = OPOS_E_NOTCLAIMED;
            if (!_enabled) return _result = OPOS_E_DISABLED;
            string path = Environment.GetEnvironmentVariable("POS_DEVICE_LOG");
            if (string.IsNullOrEmpty(path)) path = Path.Combine(Path.GetTempPath(), "pos_devices.log");
            File.AppendAllText(path, "OPOS drawer " + _name + ": DRAWER OPEN" + Environment.NewLine);
            return _result = OPOS_SUCCESS;
        }

        public int WaitForDrawerClose(int BeepTimeout, int BeepFrequency, int BeepDuration, int BeepDelay)
        {
            return _result = OPOS_SUCCESS;
        }
    }
}
