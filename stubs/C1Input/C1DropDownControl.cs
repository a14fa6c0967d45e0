// Stand-in for ComponentOne C1.Win.C1Input (C1DropDownControl and its drop-down form, event
// arguments and enums), which can't be had here: a TextBox holding a typed Value (DBNull when
// empty), formatted by FormatType, with a drop-down button that opens a DropDownForm below it and
// a ValidationError event for text that does not convert to DataType. Only what LSCalendar calls.
using System;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Media;
using System.Windows.Forms;

namespace C1.Win.C1Input
{
    [Flags]
    public enum DropDownControlButtonFlags { None = 0, DropDown = 1, UpDown = 2, Modal = 4 }

    public enum FormatTypeEnum { DefaultFormat, GeneralDate, LongDate, ShortDate, LongTime, ShortTime }

    public enum ErrorActionEnum { Default, None, ResetValue }

    public class ErrorInfo
    {
        public bool BeepOnError { get; set; } = true;
        public bool ShowErrorMessage { get; set; } = true;
        public ErrorActionEnum ErrorAction { get; set; } = ErrorActionEnum.Default;
        public bool CanLoseFocus { get; set; }
        public string ErrorMessage { get; set; } = "";
        public string ErrorMessageCaption { get; set; } = "";
    }

    public class ValidationErrorEventArgs : EventArgs
    {
        public ValidationErrorEventArgs(string text, object value, ErrorInfo errorInfo)
        {
            Text = text;
            Value = value;
            ErrorInfo = errorInfo;
        }

        public string Text { get; private set; }
        public object Value { get; private set; }
        public ErrorInfo ErrorInfo { get; private set; }
    }

    public class DropDownClosedEventArgs : EventArgs
    {
        public DropDownClosedEventArgs(bool selected) { Selected = selected; }
        /// <summary>True when the drop-down form posted a value before closing.</summary>
        public bool Selected { get; private set; }
    }

    public delegate void DropDownClosedEventHandler(object sender, DropDownClosedEventArgs e);
    public delegate void ValidationErrorEventHandler(object sender, ValidationErrorEventArgs e);

    /// <summary>
    /// Base of the forms a C1DropDownControl drops down. A derived form sets OwnerControl.Value
    /// and calls CloseDropDown(True) to post it; leaving the form closes it without posting.
    /// </summary>
    public class DropDownForm : Form
    {
        public DropDownForm()
        {
            FormBorderStyle = FormBorderStyle.None;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.Manual;
            KeyPreview = true;
        }

        [Browsable(false)]
        public C1DropDownControl OwnerControl { get; internal set; }

        public event EventHandler PostChanges;

        public void CloseDropDown(bool doPost)
        {
            if (!Visible) return;
            if (doPost) PostChanges?.Invoke(this, EventArgs.Empty);
            Hide();
            OwnerControl?.OnDropDownFormClosed(doPost);
        }

        protected override void OnDeactivate(EventArgs e)
        {
            base.OnDeactivate(e);
            CloseDropDown(false);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.Escape) CloseDropDown(false);
        }
    }

    public class C1DropDownControl : TextBox, ISupportInitialize
    {
        private readonly Button dropButton;
        private DropDownForm dropDownForm;
        private object value = DBNull.Value;
        private bool settingText;
        private string nullText = "";
        private FormatTypeEnum formatType = FormatTypeEnum.DefaultFormat;
        private DropDownControlButtonFlags visibleButtons = DropDownControlButtonFlags.DropDown;

        public event DropDownClosedEventHandler DropDownClosed;
        public event EventHandler DropDownOpened;
        public event ValidationErrorEventHandler ValidationError;

        public C1DropDownControl()
        {
            dropButton = new Button { Text = "\u25BC", Dock = DockStyle.Right, Width = 18, Cursor = Cursors.Default, TabStop = false, FlatStyle = FlatStyle.Flat };
            dropButton.Font = new Font(FontFamily.GenericSansSerif, 6f);
            dropButton.Click += (s, e) => OpenDropDown();
            Controls.Add(dropButton);
        }

        // The one host (LSCalendar's DateDropDown, 200x20) never sizes this control and anchors it on
        // all sides, so it must start at the host's size to fill it; TextBox's 100 left the anchor
        // a 100-pixel right margin and no width in hosts under 100 pixels.
        protected override Size DefaultSize { get { return new Size(200, 20); } }

        public void BeginInit() { }
        public void EndInit() { ShowValue(); }

        [DefaultValue(false)]
        public bool EmptyAsNull { get; set; }

        [DefaultValue("")]
        public string NullText
        {
            get { return nullText; }
            set { nullText = value ?? ""; ShowValue(); }
        }

        [DefaultValue(null)]
        public Type DataType { get; set; }

        [DefaultValue(FormatTypeEnum.DefaultFormat)]
        public FormatTypeEnum FormatType
        {
            get { return formatType; }
            set { formatType = value; ShowValue(); }
        }

        /// <summary>When False, dates are typed as free text rather than field by field.</summary>
        [DefaultValue(true)]
        public bool DateTimeInput { get; set; } = true;

        [DefaultValue(DropDownControlButtonFlags.DropDown)]
        public DropDownControlButtonFlags VisibleButtons
        {
            get { return visibleButtons; }
            set { visibleButtons = value; dropButton.Visible = (value & DropDownControlButtonFlags.DropDown) != 0; }
        }

        /// <summary>Full type name of the form built when opening with no DropDownForm set.</summary>
        [DefaultValue(null)]
        public string DropDownFormClassName { get; set; }

        /// <summary>The form dropped down; a form replaced here is disposed.</summary>
        [Browsable(false)]
        public DropDownForm DropDownForm
        {
            get { return dropDownForm; }
            set
            {
                if (dropDownForm != null && dropDownForm != value) dropDownForm.Dispose();
                dropDownForm = value;
            }
        }

        [Browsable(false)]
        public bool DroppedDown { get { return DropDownForm != null && DropDownForm.Visible; } }

        /// <summary>The typed value: a DataType value, or DBNull when there is none.</summary>
        [Browsable(false)]
        public object Value
        {
            get { return value; }
            set { this.value = value ?? DBNull.Value; ShowValue(); }
        }

        public void OpenDropDown()
        {
            if (DroppedDown) return;
            DropDownOpened?.Invoke(this, EventArgs.Empty);
            if (DropDownForm == null && !string.IsNullOrEmpty(DropDownFormClassName))
            {
                Type t = AppDomain.CurrentDomain.GetAssemblies()
                    .Select(a => a.GetType(DropDownFormClassName, false)).FirstOrDefault(x => x != null);
                if (t == null) throw new TypeLoadException("Drop-down form class not found: " + DropDownFormClassName);
                DropDownForm = (DropDownForm)Activator.CreateInstance(t);
            }
            if (DropDownForm == null) return;
            DropDownForm.OwnerControl = this;
            Point below = PointToScreen(new Point(0, Height));
            DropDownForm.Location = below;
            DropDownForm.Show(FindForm());
            DropDownForm.Activate();
        }

        internal void OnDropDownFormClosed(bool selected)
        {
            Focus();
            DropDownClosed?.Invoke(this, new DropDownClosedEventArgs(selected));
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode == Keys.F4 || (e.Alt && e.KeyCode == Keys.Down))
            {
                OpenDropDown();
                e.Handled = true;
            }
        }

        // Typed text that converts becomes the Value at once; text that does not is left for
        // Validating to report.
        protected override void OnTextChanged(EventArgs e)
        {
            if (!settingText)
            {
                object parsed;
                if (Text.Length == 0)
                {
                    if (EmptyAsNull) value = DBNull.Value;
                }
                else if (TryParse(Text, out parsed))
                {
                    value = parsed;
                }
            }
            base.OnTextChanged(e);
        }

        protected override void OnValidating(CancelEventArgs e)
        {
            base.OnValidating(e);
            object parsed;
            if (Text.Length > 0 && Text == nullText && value == DBNull.Value) return;
            if (Text.Length == 0 && EmptyAsNull) { value = DBNull.Value; return; }
            if (Text.Length > 0 && TryParse(Text, out parsed)) { value = parsed; ShowValue(); return; }

            var info = new ErrorInfo { ErrorMessage = "Invalid input: " + Text, ErrorMessageCaption = "Error" };
            ValidationError?.Invoke(this, new ValidationErrorEventArgs(Text, value, info));
            if (info.BeepOnError) SystemSounds.Beep.Play();
            if (info.ShowErrorMessage) MessageBox.Show(info.ErrorMessage, info.ErrorMessageCaption);
            if (info.ErrorAction != ErrorActionEnum.None) ShowValue();
            if (!info.CanLoseFocus) e.Cancel = true;
        }

        private bool TryParse(string text, out object parsed)
        {
            parsed = null;
            Type type = DataType ?? typeof(string);
            if (type == typeof(DateTime))
            {
                DateTime d;
                if (!DateTime.TryParse(text, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, out d)) return false;
                parsed = d;
                return true;
            }
            try { parsed = Convert.ChangeType(text, type, CultureInfo.CurrentCulture); return true; }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { return false; }
        }

        private void ShowValue()
        {
            string text;
            if (value == null || value == DBNull.Value) text = nullText;
            else if (value is DateTime d)
            {
                switch (formatType)
                {
                    case FormatTypeEnum.ShortDate: text = d.ToString("d"); break;
                    case FormatTypeEnum.LongDate: text = d.ToString("D"); break;
                    case FormatTypeEnum.ShortTime: text = d.ToString("t"); break;
                    case FormatTypeEnum.LongTime: text = d.ToString("T"); break;
                    default: text = d.ToString("g"); break;
                }
            }
            else text = Convert.ToString(value, CultureInfo.CurrentCulture);
            settingText = true;
            try { Text = text; } finally { settingText = false; }
        }
    }
}
