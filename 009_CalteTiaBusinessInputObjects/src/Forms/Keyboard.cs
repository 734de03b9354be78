/*
 * Edits one string through on-screen keys or the physical keyboard and shows it in a read-only
 * multi-line box. Every edit path ends in SetValue, which stores _value and redraws through
 * UpdateDisplay: the character keys, Space, Enter, Back and Clear, typed keys, and the TextValue
 * setter. TypeText adds the MaxLength check before that. The box may show only a mask, so callers
 * read TextValue after ShowDialog returns OK. Caps works by rewriting the letter keys' captions,
 * which TypeText then inserts as they stand.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Media;
using System.Windows.Forms;
using CalteTia.Business.Input.Objects;

namespace CalteTia.Business.Input.Forms
{
    /// <summary>
    /// Touch-screen keyboard for one text value. Keys (on screen or typed) edit TextValue up to
    /// MaxLength; ShadowText shows while it is empty; PasswordChar masks the display.
    /// OK and Cancel close with DialogResult.OK / Cancel.
    /// </summary>
    public class Keyboard : Form
    {
        private static readonly string[] Rows = { "1234567890-", "qwertyuiop/", "asdfghjkl'#", "zxcvbnm,.@&" };

        private readonly TextBox _display;
        private readonly Base _shadow;
        private readonly List<Button> _letterKeys = new List<Button>();
        private readonly Button _capsButton;
        private readonly Button _newLineButton;
        private string _value = "";
        private int _maxLength;
        private string _passwordChar;
        private bool _capsLockOn;

        public Keyboard()
        {
            Text = "Enter Text";
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            // KeyPreview lets the form's OnKeyPress see typed keys first, even though focus sits
            // on the read-only display box.
            KeyPreview = true;
            Font = new Font(Font.FontFamily, 14f);

            const int pad = 8, key = 56, gap = 4, keyHeight = 50;
            // The width comes from the first row: 11 keys of 56 plus 10 gaps of 4 is 656 pixels,
            // and the display and the bottom row are laid out to the same width.
            int width = Rows[0].Length * (key + gap) - gap;
            _display = new TextBox
            {
                ReadOnly = true,
                Multiline = true,
                ScrollBars = ScrollBars.Vertical,
                BackColor = SystemColors.Window,
                Location = new Point(pad, pad),
                Size = new Size(width, 70)
            };
            Controls.Add(_display);
            // A ref argument must match the parameter's type exactly, so the TextBox is passed
            // through a Control-typed local.
            Control display = _display;
            _shadow = new Base(false, ref display);

            int top = _display.Bottom + gap * 2;
            for (int row = 0; row < Rows.Length; row++)
            {
                for (int col = 0; col < Rows[row].Length; col++)
                {
                    char c = Rows[row][col];
                    Button b = AddKey(c.ToString(), pad + col * (key + gap), top, key, keyHeight);
                    // The handler reads b.Text at click time, so a letter key types whatever case
                    // its caption shows after Caps was toggled.
                    b.Click += delegate { TypeText(b.Text); };
                    if (char.IsLetter(c)) _letterKeys.Add(b);
                }
                top += keyHeight + gap;
            }

            // The bottom row fills the same 656 pixels: Caps 116, Space 236, Back 116, Clear 116
            // and Enter 56, with four 4-pixel gaps.
            int x = pad;
            _capsButton = AddKey("Caps", x, top, key * 2 + gap, keyHeight);
            _capsButton.Click += delegate { CapsLockOn = !CapsLockOn; };
            x = _capsButton.Right + gap;
            Button space = AddKey("Space", x, top, key * 4 + gap * 3, keyHeight);
            space.Click += delegate { TypeText(" "); };
            x = space.Right + gap;
            Button back = AddKey("Back", x, top, key * 2 + gap, keyHeight);
            back.Click += delegate { Back(); };
            x = back.Right + gap;
            Button clear = AddKey("Clear", x, top, key * 2 + gap, keyHeight);
            clear.Click += delegate { SetValue(""); };
            x = clear.Right + gap;
            _newLineButton = AddKey("Enter", x, top, key, keyHeight);
            _newLineButton.Visible = false;
            // The line break is two characters, so it counts as two against MaxLength, and Back
            // removes it as a pair.
            _newLineButton.Click += delegate { TypeText("\r\n"); };
            top += keyHeight + gap * 2;

            // Cancel's right edge meets the display's at 664; OK spans 428 to 544, ending 4 pixels
            // left of Cancel.
            Button cancel = AddKey("Cancel", pad + width - key * 2 - gap, top, key * 2 + gap, keyHeight);
            cancel.DialogResult = DialogResult.Cancel;
            CancelButton = cancel;
            Button ok = AddKey("OK", cancel.Left - gap - key * 2 - gap, top, key * 2 + gap, keyHeight);
            ok.DialogResult = DialogResult.OK;
            AcceptButton = ok;

            ClientSize = new Size(width + pad * 2, ok.Bottom + pad);
            UpdateDisplay();
        }

        public string TextValue
        {
            get { return _value; }
            // Null becomes an empty string, so _value is never null for the Length reads in
            // TypeText, Back and UpdateDisplay. The setter goes straight to SetValue, so it is not
            // held to MaxLength.
            set { SetValue(value ?? ""); }
        }

        /// <summary>Longest TextValue the keys may produce; zero or less means no limit.</summary>
        public int MaxLength
        {
            get { return _maxLength; }
            // Changing the limit does not shorten a value already held; it only affects keys typed
            // afterwards.
            set { _maxLength = value; }
        }

        public string ShadowText
        {
            get { return _shadow.ShadowText; }
            set { _shadow.ShadowText = value; UpdateDisplay(); }
        }

        /// <summary>Enter key for line breaks (multi-line notes).</summary>
        public bool AllowNewLine
        {
            get { return _newLineButton.Visible; }
            // A typed Enter is a control character that OnKeyPress passes on, so only this
            // on-screen key adds a line break.
            set { _newLineButton.Visible = value; }
        }

        /// <summary>Character that masks the display; empty or "\0" shows the text.</summary>
        public string PasswordChar
        {
            get { return _passwordChar; }
            set { _passwordChar = value; UpdateDisplay(); }
        }

        public bool CapsLockOn
        {
            get { return _capsLockOn; }
            set
            {
                _capsLockOn = value;
                foreach (Button b in _letterKeys)
                    b.Text = value ? b.Text.ToUpperInvariant() : b.Text.ToLowerInvariant();
                _capsButton.BackColor = value ? SystemColors.Highlight : SystemColors.Control;
                // Under visual styles a button ignores BackColor unless UseVisualStyleBackColor is
                // false, so that flag is cleared while Caps is on and restored after.
                _capsButton.UseVisualStyleBackColor = !value;
            }
        }

        private Button AddKey(string text, int x, int y, int w, int h)
        {
            // TabStop false keeps the keys out of the tab order, so focus stays on the display.
            Button b = new Button { Text = text, TabStop = false, Location = new Point(x, y), Size = new Size(w, h) };
            // Multi-letter captions such as Space and Clear get a 10-point font to fit; single
            // characters keep the form's 14 points.
            if (text.Length > 1) b.Font = new Font(Font.FontFamily, 10f);
            Controls.Add(b);
            return b;
        }

        private void TypeText(string text)
        {
            // The whole insertion is refused, not cut: with MaxLength 5 and "abcd" held, a line
            // break would make 6, so it beeps and nothing is added.
            if (_maxLength > 0 && _value.Length + text.Length > _maxLength)
            {
                SystemSounds.Beep.Play();
                return;
            }
            SetValue(_value + text);
        }

        private void Back()
        {
            // A trailing CR LF pair is removed as one unit, so no lone carriage return is left
            // behind.
            if (_value.Length > 0) SetValue(_value.Substring(0, _value.Length - (_value.EndsWith("\r\n") ? 2 : 1)));
        }

        private void SetValue(string value)
        {
            _value = value;
            UpdateDisplay();
        }

        private void UpdateDisplay()
        {
            // Only the first character of PasswordChar is used, and a leading NUL turns masking
            // off.
            bool masked = !string.IsNullOrEmpty(_passwordChar) && _passwordChar[0] != '\0';
            // The mask has one character per character of _value, so a line break shows as two
            // mask characters.
            _display.Text = masked ? new string(_passwordChar[0], _value.Length) : _value;
            _shadow.ResetShadowText();
            // Focus is skipped while the form cannot take it, such as before it is shown. Putting
            // the caret at the end and scrolling to it keeps the last line in view.
            if (_display.CanFocus) _display.Focus();
            _display.SelectionStart = _display.TextLength;
            _display.ScrollToCaret();
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // Backspace goes to Back; other control characters, such as Enter and Escape, fall
            // through to the base handler unhandled.
            if (e.KeyChar == '\b')
            {
                Back();
            }
            else if (!char.IsControl(e.KeyChar))
            {
                TypeText(e.KeyChar.ToString());
            }
            else
            {
                base.OnKeyPress(e);
                return;
            }
            // Marking the key handled stops it from also reaching the display box.
            e.Handled = true;
        }
    }
}
