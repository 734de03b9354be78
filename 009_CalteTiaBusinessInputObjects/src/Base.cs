/*
 * Manages placeholder text for one control: the constructor keeps the control and a mode-based
 * prompt, and ResetShadowText writes that prompt back when the text is blank, or non-numeric or
 * zero in number mode.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using System.Drawing;

namespace CalteTia.Business.Input.Objects
{
    class Base
    {
        private Control _ctlDisplay;
        private string _shadowText;
        private bool _isNumber=false;

        public string ShadowText
        {
            get { return _shadowText; }
            set{_shadowText = value;}
        }
        /// <summary>
        /// Base contruactor
        /// </summary>
        public Base(bool isNumber, ref Control ctlDisplay)
        {
            _isNumber = isNumber;
            _ctlDisplay = ctlDisplay;
            _shadowText = isNumber ? "Enter Number" : "Enter Text";
        }

        public void ResetShadowText()
        {
            if (_isNumber)
            {
                // IsNumeric runs first so decimal.Parse only sees numeric text; a value like
                // "0.00" counts as zero and is replaced.
                if (!Information.IsNumeric(_ctlDisplay.Text) || decimal.Parse(_ctlDisplay.Text) == 0)
                {
                    _ctlDisplay.Text = _shadowText;
                }
                _ctlDisplay.ForeColor = Color.Gray;
            }
            else
            {
                if (_ctlDisplay.Text.Trim() == "")
                {
                    _ctlDisplay.Text = _shadowText;
                }
                // Checked apart from the blank test so text already equal to the prompt also stays
                // gray.
                if (_ctlDisplay.Text == _shadowText)
                {
                    _ctlDisplay.ForeColor = Color.Gray;
                }
                else
                {
                    _ctlDisplay.ForeColor = SystemColors.WindowText;
                }
            }
        }
    }
}
