// Stand-in for the outside input controls library (namespace GrapeCity.Win.Editors):
// GcNumber, a numeric text box whose Value (Nothing when empty) and Text stay in step, kept
// within MinValue..MaxValue and shown with the digits its Fields ask for.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace GrapeCity.Win.Editors
{
    public class GcNumber : TextBox, ISupportInitialize
    {
        private decimal? value;
        private bool initializing;
        private ContentAlignment contentAlignment = ContentAlignment.MiddleLeft;

        public GcNumber(IContainer container)
        {
            container?.Add(this);
        }

        public event EventHandler ValueChanged;

        public NumberFields Fields { get; } = new NumberFields();
        public NumberDropDown DropDown { get; } = new NumberDropDown();
        public decimal MinValue { get; set; } = decimal.MinValue;
        public decimal MaxValue { get; set; } = decimal.MaxValue;

        public ContentAlignment ContentAlignment
        {
            get { return contentAlignment; }
            set
            {
                contentAlignment = value;
                const ContentAlignment right = ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight;
                const ContentAlignment center = ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter;
                TextAlign = (value & right) != 0 ? HorizontalAlignment.Right
                    : (value & center) != 0 ? HorizontalAlignment.Center : HorizontalAlignment.Left;
            }
        }

        public decimal? Value
        {
            get { return value; }
            set { SetValue(value); }
        }

        // Setting the text sets the value it reads as; text that is not a number empties the box.
        public override string Text
        {
            get { return base.Text; }
            set { SetValue(Parse(value)); }
        }

        public void BeginInit()
        {
            initializing = true;
        }

        public void EndInit()
        {
            initializing = false;
            ShowValue();
        }

        private void SetValue(decimal? newValue)
        {
            if (newValue.HasValue)
                newValue = Math.Min(MaxValue, Math.Max(MinValue, Math.Round(newValue.Value, Fields.DecimalPart.MaxDigits)));
            bool changed = newValue != value;
            value = newValue;
            ShowValue();
            if (changed && !initializing)
                ValueChanged?.Invoke(this, EventArgs.Empty);
        }

        private void ShowValue()
        {
            base.Text = value.HasValue ? Format(value.Value) : "";
        }

        private string Format(decimal number)
        {
            var format = (NumberFormatInfo)CultureInfo.InvariantCulture.NumberFormat.Clone();
            int[] groups = Fields.IntegerPart.GroupSizes;
            bool grouped = groups != null && groups.Length > 0 && groups[0] > 0;
            if (grouped)
                format.NumberGroupSizes = groups;
            string pattern = (grouped ? "#," : "") + new string('0', Math.Max(1, Fields.IntegerPart.MinDigits));
            if (Fields.DecimalPart.MaxDigits > 0)
                pattern += "." + new string('0', Fields.DecimalPart.MinDigits)
                    + new string('#', Math.Max(0, Fields.DecimalPart.MaxDigits - Fields.DecimalPart.MinDigits));
            return number.ToString(pattern, format);
        }

        private static decimal? Parse(string text)
        {
            decimal number;
            if (text != null && decimal.TryParse(text.Trim().Replace(",", ""), NumberStyles.Number, CultureInfo.InvariantCulture, out number))
                return number;
            return null;
        }

        // Lets through what a number is typed with.
        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            // Typing is not held to IntegerPart.MaxDigits in this stub, so any number of integer
            // digits can be entered.
            if (!char.IsControl(e.KeyChar) && !char.IsDigit(e.KeyChar)
                && !(e.KeyChar == '.' && Fields.DecimalPart.MaxDigits > 0)
                && !(e.KeyChar == '-' && MinValue < 0))
                e.Handled = true;
            base.OnKeyPress(e);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter)
                SetValue(Parse(base.Text));
            base.OnKeyDown(e);
        }

        // What the user typed becomes the value when the box is left.
        protected override void OnValidating(CancelEventArgs e)
        {
            SetValue(Parse(base.Text));
            base.OnValidating(e);
        }

        // The shortcut actions this box knows; returns False for any other.
        internal bool ApplyShortcut(string action)
        {
            if (action == "SetZero")
            {
                if (MinValue <= 0 && MaxValue >= 0)
                    SetValue(0);
                return true;
            }
            if (action == "SwitchSign")
            {
                if (value.HasValue && -value.Value >= MinValue && -value.Value <= MaxValue)
                    SetValue(-value.Value);
                return true;
            }
            return false;
        }
    }

    public class NumberFields
    {
        public NumberPartField IntegerPart { get; } = new NumberPartField { MinDigits = 1, MaxDigits = 9 };
        public NumberPartField DecimalPart { get; } = new NumberPartField();
        public NumberSignField SignPrefix { get; } = new NumberSignField();
    }

    public class NumberPartField
    {
        public int MaxDigits { get; set; }
        public int MinDigits { get; set; }
        public int[] GroupSizes { get; set; }
    }

    public class NumberSignField
    {
        /// <summary>
        /// The pattern is stored only, and negatives here always show with a plain leading minus,
        /// whereas the real control formats them by this pattern.
        /// </summary>
        public string NegativePattern { get; set; } = "-";
    }

    public class NumberDropDown
    {
        public bool AllowDrop { get; set; }
    }
}
