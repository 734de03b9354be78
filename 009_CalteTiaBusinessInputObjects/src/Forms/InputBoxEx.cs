/*
 * Builds a fixed-size prompt dialog entirely in code: a label, a single-line text box and
 * Keyboard, OK and Cancel buttons, all placed from a few layout constants. The Keyboard button
 * opens the Keyboard form modally, seeded with this dialog's title, current text and length limit.
 * It copies the result back only when that form closes with OK. Value reads the text box live, so
 * callers read it after ShowDialog returns.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace CalteTia.Business.Input.Forms
{
    /// <summary>
    /// One-line text prompt with a button for the on-screen keyboard. OK and Cancel close with
    /// DialogResult.OK / Cancel; Value holds the text entered.
    /// </summary>
    public class InputBoxEx : Form
    {
        private readonly TextBox _textBox;

        public InputBoxEx(string title, string prompt, int maxLength)
        {
            Text = title;
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterScreen;
            Font = new Font(Font.FontFamily, 12f);

            const int pad = 12, width = 400, buttonHeight = 50;
            Label label = new Label { Text = prompt, AutoSize = false, Location = new Point(pad, pad), Size = new Size(width, 26) };
            _textBox = new TextBox { MaxLength = maxLength, Location = new Point(pad, label.Bottom + 4), Width = width };
            Button keyboard = new Button { Text = "Keyboard...", Location = new Point(pad, _textBox.Bottom + pad), Size = new Size(120, buttonHeight) };
            keyboard.Click += Keyboard_Click;
            Button cancel = new Button { Text = "Cancel", DialogResult = DialogResult.Cancel, Size = new Size(100, buttonHeight) };
            // Cancel's right edge lines up with the text box: 12 + 400 - 100 puts it at x 312, and
            // OK sits 6 pixels to its left at 206.
            cancel.Location = new Point(pad + width - cancel.Width, keyboard.Top);
            Button ok = new Button { Text = "OK", DialogResult = DialogResult.OK, Size = new Size(100, buttonHeight) };
            ok.Location = new Point(cancel.Left - pad / 2 - ok.Width, keyboard.Top);
            Controls.AddRange(new Control[] { label, _textBox, keyboard, ok, cancel });
            AcceptButton = ok;
            CancelButton = cancel;
            // The client area is the 400-pixel content width plus a 12-pixel margin on each side,
            // 424 in all, and ends 12 pixels below the buttons.
            ClientSize = new Size(width + pad * 2, ok.Bottom + pad);
            ActiveControl = _textBox;
        }

        public string Value
        {
            get { return _textBox.Text; }
        }

        private void Keyboard_Click(object sender, EventArgs e)
        {
            using (Keyboard kb = new Keyboard())
            {
                kb.Text = Text;
                kb.TextValue = _textBox.Text;
                kb.MaxLength = _textBox.MaxLength;
                // Assigning Text is not cut to MaxLength, which limits only typing, so here the
                // limit holds only through Keyboard's own check on each key.
                if (kb.ShowDialog(this) == DialogResult.OK) _textBox.Text = kb.TextValue;
            }
            // Focus goes back to the text box so typing can continue in it after the keyboard
            // closes.
            _textBox.Focus();
        }
    }
}
