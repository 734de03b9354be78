/*
 * Collects a decimal amount from on-screen keys or typed keys, working in two states. While _entry
 * is null, the preset _amount is shown, formatted unless SkipFormatting is set. The first edit
 * switches to _entry, the typed text kept with "." as the point, which Amount parses on each read.
 * Digit, DecimalPoint, Back and Clear each change _entry and end in UpdateDisplay, which redraws
 * the box and the point key's enabled state. OK runs Accept, which caps the value and writes it
 * back through Amount before closing; Cancel only closes, so Amount then still returns whatever
 * was typed.
 */
using System;
using System.Drawing;
using System.Globalization;
using System.Media;
using System.Windows.Forms;
using CalteTia.Business.Input.Objects;

namespace CalteTia.Business.Input.Forms
{
    /// <summary>
    /// Touch-screen number pad. Shows the preset Amount; the first digit replaces it, Back edits it.
    /// A MaxAmount above zero is a cap: digits that would pass it are refused, and OK never returns
    /// more than the cap. OK and Cancel close with DialogResult.OK / Cancel.
    /// </summary>
    public class NumberPad : Form
    {
        private readonly TextBox _display;
        private readonly Base _shadow;
        private readonly Button _pointButton;
        private readonly bool _allowDecimal;
        private decimal _amount;
        private decimal _maxAmount;
        private int _decimalPlaces;
        private bool _skipFormatting;
        // Typed digits in invariant form ("12.5"); null while the preset Amount is shown.
        private string _entry;

        /// <summary>
        /// Defaults are a zero preset, a negative cap meaning none, and no decimal places, which
        /// leaves the point key disabled.
        /// </summary>
        public NumberPad() : this(0m, -1m, 0) { }

        public NumberPad(decimal amount, decimal maxAmount, int decimalPlaces)
            : this(amount, maxAmount, decimalPlaces, null, false, true) { }

        /// <param name="caption">Placeholder shown while the pad holds no amount (null keeps "Enter Number").</param>
        /// <param name="skipFormatting">Show the amount as plain digits (ids, page and card numbers) instead of N format.</param>
        /// <param name="allowDecimal">Offer the decimal point (when DecimalPlaces is above zero).</param>
        public NumberPad(decimal amount, decimal maxAmount, int decimalPlaces, string caption, bool skipFormatting, bool allowDecimal)
        {
            _amount = amount;
            _maxAmount = maxAmount;
            _decimalPlaces = decimalPlaces;
            _skipFormatting = skipFormatting;
            _allowDecimal = allowDecimal;

            Text = "Enter Number";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            KeyPreview = true;
            Font = new Font(Font.FontFamily, 14f);

            const int pad = 8, key = 70, gap = 6, keyHeight = 60;
            _display = new TextBox
            {
                ReadOnly = true,
                BackColor = SystemColors.Window,
                TextAlign = HorizontalAlignment.Right,
                Font = new Font(Font.FontFamily, 20f),
                Location = new Point(pad, pad),
                Width = 4 * key + 3 * gap
            };
            Controls.Add(_display);
            Control display = _display;
            _shadow = new Base(true, ref display);
            if (caption != null) _shadow.ShadowText = caption;

            // The empty cell under the right half of "0" is skipped, since the 0 key is built
            // double width (146 pixels) and covers it.
            string[,] layout =
            {
                { "7", "8", "9", "Back" },
                { "4", "5", "6", "Clear" },
                { "1", "2", "3", "Cancel" },
                { "0", null, ".", "OK" }
            };
            int top = _display.Bottom + gap;
            for (int row = 0; row < 4; row++)
            {
                for (int col = 0; col < 4; col++)
                {
                    string label = layout[row, col];
                    if (label == null) continue;
                    Button b = new Button
                    {
                        Text = label,
                        TabStop = false,
                        Location = new Point(pad + col * (key + gap), top + row * (keyHeight + gap)),
                        Size = new Size(label == "0" ? 2 * key + gap : key, keyHeight)
                    };
                    if (label.Length > 1) b.Font = new Font(Font.FontFamily, 10f);
                    Controls.Add(b);
                    switch (label)
                    {
                        case "OK":
                            // OK runs Accept rather than carrying a DialogResult, so the cap is
                            // applied before the dialog closes; as AcceptButton it also answers
                            // the Enter key.
                            b.Click += delegate { Accept(); };
                            AcceptButton = b;
                            break;
                        case "Cancel":
                            b.DialogResult = DialogResult.Cancel;
                            CancelButton = b;
                            break;
                        case "Back": b.Click += delegate { Back(); }; break;
                        // Clear sets an empty entry rather than null, so the display goes blank
                        // instead of showing the preset, and Amount reads 0.
                        case "Clear": b.Click += delegate { _entry = ""; UpdateDisplay(); }; break;
                        case ".": _pointButton = b; b.Click += delegate { DecimalPoint(); }; break;
                        // label is declared inside the loop, so each digit key's handler captures
                        // its own caption.
                        default: b.Click += delegate { Digit(label); }; break;
                    }
                }
            }
            // The height covers four key rows of 60 with 6-pixel gaps below the display, plus the
            // bottom margin.
            ClientSize = new Size(pad * 2 + 4 * key + 3 * gap, top + 4 * (keyHeight + gap) - gap + pad);
            UpdateDisplay();
        }

        public decimal Amount
        {
            // While the preset is untouched, Amount is the preset as given, even if it is above
            // MaxAmount or has more decimals than DecimalPlaces.
            get { return _entry == null ? _amount : ParseEntry(_entry); }
            // Setting Amount discards any typed entry and shows the new value formatted.
            set { _amount = value; _entry = null; UpdateDisplay(); }
        }

        /// <summary>Highest amount accepted; zero or less means no cap.</summary>
        public decimal MaxAmount
        {
            get { return _maxAmount; }
            // A new cap applies to later digits and to Accept; it does not clamp the value already
            // shown.
            set { _maxAmount = value; }
        }

        public int DecimalPlaces
        {
            get { return _decimalPlaces; }
            set { _decimalPlaces = value; UpdateDisplay(); }
        }

        public bool SkipFormatting
        {
            get { return _skipFormatting; }
            set { _skipFormatting = value; UpdateDisplay(); }
        }

        /// <summary>The amount as a plain number with DecimalPlaces decimals (e.g. "12.50"), readable by Decimal.Parse.</summary>
        public string AmountFormatted
        {
            // "F" formats in the current culture, which Decimal.Parse also reads by default, and
            // adds no group separators; a negative DecimalPlaces counts as zero.
            get { return Amount.ToString("F" + Math.Max(_decimalPlaces, 0)); }
        }

        private void Digit(string digit)
        {
            // The first digit replaces the preset, and a lone "0" is replaced rather than
            // extended, so "0" then "5" gives "5", not "05".
            string candidate = (_entry == null || _entry == "0") ? digit : _entry + digit;
            int point = candidate.IndexOf('.');
            decimal value;
            // Three cases beep and keep the entry. One is too many decimals, such as DecimalPlaces
            // 2 and "1.25" plus "9". Another is text that will not parse. The last is a value over
            // a positive cap, such as MaxAmount 50 and "5" plus "1", which gives 51.
            if ((point >= 0 && candidate.Length - point - 1 > _decimalPlaces)
                || !decimal.TryParse(candidate, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, out value)
                || (_maxAmount > 0 && value > _maxAmount))
            {
                SystemSounds.Beep.Play();
                return;
            }
            _entry = candidate;
            UpdateDisplay();
        }

        private void DecimalPoint()
        {
            // With the point unavailable, the key does nothing, not even a redraw.
            if (!(_allowDecimal && _decimalPlaces > 0)) return;
            // A point on an empty or untouched pad starts "0."; a second point is ignored.
            if (_entry == null || _entry == "") _entry = "0";
            if (_entry.IndexOf('.') < 0) _entry += ".";
            UpdateDisplay();
        }

        private void Back()
        {
            // Back on the preset first turns it into invariant text, then removes its last
            // character. For example, 12.50m keeps its scale and gives "12.50", then "12.5". A
            // zero preset becomes empty.
            if (_entry == null) _entry = _amount == 0 ? "" : _amount.ToString(CultureInfo.InvariantCulture);
            if (_entry.Length > 0) _entry = _entry.Substring(0, _entry.Length - 1);
            UpdateDisplay();
        }

        private void Accept()
        {
            decimal value = Amount;
            // Only typed digits were checked against the cap, so a preset above it is clamped
            // here: with MaxAmount 100 and a preset of 150, Accept returns 100.
            if (_maxAmount > 0 && value > _maxAmount) value = _maxAmount;
            // Writing through the Amount setter resets _entry to null, so the dialog closes
            // showing the clamped value formatted.
            Amount = value;
            DialogResult = DialogResult.OK;
        }

        private static decimal ParseEntry(string entry)
        {
            decimal value;
            // Text that does not parse, such as the empty entry after Clear, counts as zero.
            return decimal.TryParse(entry, NumberStyles.AllowDecimalPoint, CultureInfo.InvariantCulture, out value) ? value : 0m;
        }

        private void UpdateDisplay()
        {
            // The point key's state is refreshed on every update because DecimalPlaces can change
            // after construction.
            if (_pointButton != null) _pointButton.Enabled = _allowDecimal && _decimalPlaces > 0;
            if (_entry == null || _entry == "")
            {
                if (_entry == "") _display.Text = "";
                else _display.Text = _skipFormatting ? _amount.ToString() : _amount.ToString("N" + Math.Max(_decimalPlaces, 0));
                _shadow.ResetShadowText();
            }
            else
            {
                // The entry keeps "." so parsing stays culture-independent; only the display swaps
                // in the current separator, so "12.5" shows as "12,5" where the comma is the
                // separator.
                _display.Text = _entry.Replace(".", CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator);
                _display.ForeColor = SystemColors.WindowText;
            }
            if (_display.CanFocus) _display.Focus();
            _display.SelectionStart = _display.TextLength;
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // A typed point counts whether it is "." or the current culture's decimal separator;
            // both go to DecimalPoint.
            if (char.IsDigit(e.KeyChar)) Digit(e.KeyChar.ToString());
            else if (e.KeyChar == '.' || e.KeyChar.ToString() == CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator) DecimalPoint();
            else if (e.KeyChar == '\b') Back();
            else { base.OnKeyPress(e); return; }
            // Handled keeps the key from also reaching the display box.
            e.Handled = true;
        }
    }
}
