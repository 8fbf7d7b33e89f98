// Stand-in for DevExpress WPF (compile only): the text, spin, password and check editors and the flyout of 007's windows.
using System;
using System.Globalization;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace DevExpress.Xpf.Editors
{
    #region Events
    /// <summary>Carries the value before and after an edit; the windows re-validate on every change.</summary>
    public class EditValueChangedEventArgs : EventArgs
    {
        public EditValueChangedEventArgs(object objOldValue, object objNewValue)
        {
            OldValue = objOldValue;
            NewValue = objNewValue;
        }

        public object OldValue { get; private set; }
        public object NewValue { get; private set; }
    }

    public delegate void EditValueChangedEventHandler(object sender, EditValueChangedEventArgs e);
    #endregion

    #region TextEdit
    /// <summary>A text box that reports each change as EditValueChanged, which the windows handle.</summary>
    public class TextEdit : TextBox
    {
        private string strLastText = "";

        public event EditValueChangedEventHandler EditValueChanged;

        /// <summary>Raises EditValueChanged with the text before and after, as the windows expect.</summary>
        protected override void OnTextChanged(TextChangedEventArgs e)
        {
            base.OnTextChanged(e);
            string strOld = strLastText;
            strLastText = Text;
            EditValueChanged?.Invoke(this, new EditValueChangedEventArgs(strOld, strLastText));
        }
    }
    #endregion

    #region SpinEdit
    /// <summary>
    /// A number editor: Value is the text read as a decimal and held between MinValue and MaxValue,
    /// because the policy window casts it straight to int.
    /// </summary>
    public class SpinEdit : TextEdit
    {
        public bool IsFloatValue { get; set; } = true;
        public decimal MinValue { get; set; } = decimal.MinValue;
        public decimal MaxValue { get; set; } = decimal.MaxValue;

        public decimal Value
        {
            get
            {
                decimal decValue;
                if (!decimal.TryParse(Text, NumberStyles.Number, CultureInfo.CurrentCulture, out decValue)) decValue = 0;
                return Math.Min(MaxValue, Math.Max(MinValue, IsFloatValue ? decValue : decimal.Truncate(decValue)));
            }
            set
            {
                decimal decValue = Math.Min(MaxValue, Math.Max(MinValue, value));
                Text = (IsFloatValue ? decValue : decimal.Truncate(decValue)).ToString(CultureInfo.CurrentCulture);
            }
        }
    }
    #endregion

    #region PasswordBoxEdit
    /// <summary>
    /// A password editor whose Text is the password: WPF's PasswordBox is sealed, so it is held inside
    /// and its changes are passed on as EditValueChanged.
    /// </summary>
    public class PasswordBoxEdit : ContentControl
    {
        private readonly PasswordBox pwdBox = new PasswordBox();
        private string strLastText = "";

        public event EditValueChangedEventHandler EditValueChanged;

        public PasswordBoxEdit()
        {
            Content = pwdBox;
            pwdBox.PasswordChanged += (sender, e) =>
            {
                string strOld = strLastText;
                strLastText = pwdBox.Password;
                EditValueChanged?.Invoke(this, new EditValueChangedEventArgs(strOld, strLastText));
            };
        }

        public string Text
        {
            get { return pwdBox.Password; }
            set { pwdBox.Password = value; }
        }

        public int MaxLength
        {
            get { return pwdBox.MaxLength; }
            set { pwdBox.MaxLength = value; }
        }
    }
    #endregion

    #region CheckEdit
    /// <summary>A check box; the policy window reads and sets IsChecked only.</summary>
    public class CheckEdit : CheckBox { }
    #endregion
}

namespace DevExpress.Xpf.Editors.Flyout
{
    /// <summary>
    /// The pop-up that shows the password rules beside the information button: a WPF popup that opens
    /// at PlacementTarget when IsOpen is set and closes on the next click elsewhere.
    /// </summary>
    public class FlyoutControl : Popup
    {
        public FlyoutControl()
        {
            StaysOpen = false;
        }
    }
}

namespace DevExpress.Xpf.Editors.Flyout.Native
{
    /// <summary>Holds the namespace that ForgotPassword.xaml.cs imports; nothing in it is called.</summary>
    internal static class NamespaceMarker { }
}
