// Stand-in for ComponentOne Ribbon for WinForms (C1.Win.C1Ribbon): ribbon tabs, groups and items as plain WinForms buttons, menus, combos and pickers.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1Ribbon
{
    public enum VisualStyle { Custom, System, Office2007Blue, Office2007Silver, Office2007Black, Office2010Blue, Office2010Silver, Office2010Black }
    public enum TextImageRelation { Overlay, ImageBeforeText, ImageAboveText }
    public enum ComboBoxAutoCompleteMode { None, Suggest, Append, SuggestAppend }

    public class C1RibbonForm : Form
    {
        public VisualStyle VisualStyleHolder { get; set; }
    }

    #region Items
    /// <summary>
    /// An item keeps its own state (text, pressed, value...) and raises its events when that state
    /// changes, whether from code or from the control it shows on the ribbon.
    /// </summary>
    public abstract class RibbonItem : Component
    {
        string m_strText;
        bool m_blnEnabled = true, m_blnVisible = true;
        internal Control m_ctl;
        internal RibbonItemCollection m_owner;
        public string Name { get; set; }
        public virtual string Text { get => m_strText; set { m_strText = value; Sync(); } }
        public bool Enabled { get => m_blnEnabled; set { m_blnEnabled = value; Sync(); } }
        public bool Visible { get => m_blnVisible; set { m_blnVisible = value; Sync(); } }
        public string ToolTip { get; set; }
        public object Tag { get; set; }
        public Image SmallImage { get; set; }
        public Image LargeImage { get; set; }
        public TextImageRelation TextImageRelation { get; set; }
        internal Control GetControl() { if (m_ctl == null) { m_ctl = CreateControl(); Sync(); } return m_ctl; }
        internal abstract Control CreateControl();
        /// <summary>Copies the state to the control, if one was made.</summary>
        internal virtual void Sync() { if (m_ctl == null) return; m_ctl.Enabled = m_blnEnabled; m_ctl.Visible = m_blnVisible; if (!(m_ctl is ComboBox) && !(m_ctl is TextBoxBase)) m_ctl.Text = m_strText; }
        /// <summary>What a click on the item, on the ribbon or in a menu, does.</summary>
        internal virtual void OnItemClick() { }
        internal static Control Labelled(string strLabel, int intLabelWidth, Control ctl, int intWidth)
        {
            var pnl = new FlowLayoutPanel { AutoSize = true, WrapContents = false, Margin = new Padding(1) };
            if (!string.IsNullOrEmpty(strLabel)) pnl.Controls.Add(new Label { Text = strLabel, AutoSize = intLabelWidth <= 0, Width = intLabelWidth, TextAlign = ContentAlignment.MiddleLeft });
            if (intWidth > 0) ctl.Width = intWidth;
            pnl.Controls.Add(ctl);
            return pnl;
        }
    }

    public class RibbonItemCollection : IEnumerable
    {
        readonly List<RibbonItem> m_lst = new List<RibbonItem>();
        internal event EventHandler Changed;
        public int Count => m_lst.Count;
        public RibbonItem this[int index] => m_lst[index];
        public void Add(RibbonItem item) { item.m_owner = this; m_lst.Add(item); Changed?.Invoke(this, EventArgs.Empty); }
        /// <summary>A plain text entry, as combo boxes are filled.</summary>
        public RibbonButton Add(string text) { var btn = new RibbonButton { Text = text }; Add(btn); return btn; }
        public void Clear() { m_lst.Clear(); Changed?.Invoke(this, EventArgs.Empty); }
        public IEnumerator GetEnumerator() => m_lst.GetEnumerator();
        internal List<RibbonItem> List => m_lst;
    }

    public class RibbonButton : RibbonItem
    {
        public event EventHandler Click;
        internal override void OnItemClick() { if (Enabled) Click?.Invoke(this, EventArgs.Empty); }
        /// <summary>
        /// The item's own TextImageRelation is ignored here and in RibbonMenu: the image always
        /// sits above the text. In the library, the item's TextImageRelation decides where the
        /// image goes.
        /// </summary>
        internal override Control CreateControl() { var b = new Button { AutoSize = true, Image = SmallImage ?? LargeImage, TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText }; b.Click += (s, e) => OnItemClick(); return b; }
    }

    /// <summary>Pressed toggles; buttons that share a ToggleGroupName in one collection act as one choice.</summary>
    public class RibbonToggleButton : RibbonItem
    {
        bool m_blnPressed;
        public event EventHandler PressedChanged;
        public string ToggleGroupName { get; set; }
        public bool Pressed
        {
            get => m_blnPressed;
            set
            {
                if (m_blnPressed == value) return;
                m_blnPressed = value;
                Sync();
                if (value && !string.IsNullOrEmpty(ToggleGroupName) && m_owner != null)
                    foreach (RibbonItem it in m_owner.List.ToArray())
                        if (it != this && it is RibbonToggleButton tb && tb.ToggleGroupName == ToggleGroupName) tb.Pressed = false;
                PressedChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        internal override void OnItemClick() { if (Enabled) Pressed = string.IsNullOrEmpty(ToggleGroupName) ? !Pressed : true; }
        internal override Control CreateControl() { var c = new CheckBox { Appearance = Appearance.Button, AutoSize = true, AutoCheck = false }; c.Click += (s, e) => OnItemClick(); return c; }
        internal override void Sync() { base.Sync(); if (m_ctl is CheckBox c) c.Checked = m_blnPressed; }
    }

    public class RibbonCheckBox : RibbonItem
    {
        bool m_blnChecked;
        public event EventHandler CheckedChanged;
        public bool Checked { get => m_blnChecked; set { if (m_blnChecked == value) return; m_blnChecked = value; Sync(); CheckedChanged?.Invoke(this, EventArgs.Empty); } }
        internal override void OnItemClick() { if (Enabled) Checked = !Checked; }
        internal override Control CreateControl() { var c = new CheckBox { AutoSize = true, AutoCheck = false }; c.Click += (s, e) => OnItemClick(); return c; }
        internal override void Sync() { base.Sync(); if (m_ctl is CheckBox c) c.Checked = m_blnChecked; }
    }

    /// <summary>A button that drops down its Items as a menu.</summary>
    public class RibbonMenu : RibbonItem
    {
        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
        internal override Control CreateControl()
        {
            var b = new Button { AutoSize = true, Image = LargeImage ?? SmallImage, TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText };
            b.Click += (s, e) =>
            {
                var menu = new ContextMenuStrip();
                foreach (RibbonItem it in Items)
                {
                    if (it is RibbonSeparator) { menu.Items.Add(new ToolStripSeparator()); continue; }
                    var mi = new ToolStripMenuItem(it.Text, it.SmallImage) { Enabled = it.Enabled, Visible = it.Visible, Checked = it is RibbonToggleButton tb && tb.Pressed };
                    mi.Click += (s2, e2) => it.OnItemClick();
                    menu.Items.Add(mi);
                }
                menu.Show(b, new Point(0, b.Height));
            };
            return b;
        }
    }

    public class RibbonComboBox : RibbonItem
    {
        int m_intSelected = -1;
        string m_strText = "";
        public RibbonComboBox() { Items.Changed += (s, e) => { if (Items.Count == 0) m_intSelected = -1; Sync(); }; }
        public event EventHandler SelectedIndexChanged;
        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
        public string Label { get; set; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get; set; }
        public ComboBoxAutoCompleteMode AutoCompleteMode { get; set; }
        public int SelectedIndex
        {
            get => m_intSelected;
            set
            {
                if (value == m_intSelected) return;
                m_intSelected = value;
                if (value >= 0) m_strText = Items[value].Text;
                Sync();
                SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
            }
        }
        /// <summary>The shown text; setting the text of an item selects that item.</summary>
        public override string Text
        {
            get => m_strText;
            set
            {
                m_strText = value ?? "";
                int i = Items.List.FindIndex(it => it.Text == m_strText);
                if (i >= 0) SelectedIndex = i;
                Sync();
            }
        }
        internal override Control CreateControl()
        {
            var cbo = new ComboBox();
            cbo.SelectionChangeCommitted += (s, e) => SelectedIndex = cbo.SelectedIndex;
            cbo.TextUpdate += (s, e) => m_strText = cbo.Text;
            return Labelled(Label, LabelWidth, cbo, TextAreaWidth);
        }
        internal override void Sync()
        {
            base.Sync();
            ComboBox cbo = m_ctl?.Controls[m_ctl.Controls.Count - 1] as ComboBox;
            if (cbo == null) return;
            cbo.Items.Clear();
            foreach (RibbonItem it in Items) cbo.Items.Add(it.Text ?? "");
            if (m_intSelected >= 0 && m_intSelected < cbo.Items.Count) cbo.SelectedIndex = m_intSelected; else cbo.Text = m_strText;
        }
    }

    public class RibbonDatePicker : RibbonItem
    {
        DateTime m_dteValue = DateTime.Today;
        public event EventHandler ValueChanged;
        public string Label { get; set; }
        public int LabelWidth { get; set; }
        public int TextAreaWidth { get; set; }
        public DateTime Value { get => m_dteValue; set { if (m_dteValue == value) return; m_dteValue = value; Sync(); ValueChanged?.Invoke(this, EventArgs.Empty); } }
        internal override Control CreateControl()
        {
            var dtp = new DateTimePicker { Format = DateTimePickerFormat.Short, Value = m_dteValue };
            dtp.ValueChanged += (s, e) => Value = dtp.Value;
            return Labelled(Label, LabelWidth, dtp, TextAreaWidth);
        }
        internal override void Sync() { base.Sync(); if (m_ctl?.Controls[m_ctl.Controls.Count - 1] is DateTimePicker dtp && dtp.Value != m_dteValue) dtp.Value = m_dteValue; }
    }

    public class RibbonNumericBox : RibbonItem
    {
        decimal m_decValue;
        public string Label { get; set; }
        public int TextAreaWidth { get; set; }
        public decimal Minimum { get; set; }
        public decimal Value { get => m_decValue; set { m_decValue = value; Sync(); } }
        internal override Control CreateControl()
        {
            // In this stub the upper bound is fixed at 100000, and a Value set after the box is
            // made does not reach the shown box. The library's RibbonNumericBox has its own
            // Maximum and shows its current Value.
            var num = new NumericUpDown { Minimum = Minimum, Maximum = 100000, Value = Math.Max(Minimum, m_decValue) };
            num.ValueChanged += (s, e) => m_decValue = num.Value;
            return Labelled(Label, 0, num, TextAreaWidth);
        }
    }

    public class RibbonTextBox : RibbonItem
    {
        public int MaxLength { get; set; }
        public int TextAreaWidth { get; set; }
        internal override Control CreateControl()
        {
            var txt = new TextBox { MaxLength = MaxLength > 0 ? MaxLength : 32767 };
            txt.TextChanged += (s, e) => base.Text = txt.Text;
            return Labelled(null, 0, txt, TextAreaWidth);
        }
        internal override void Sync() { base.Sync(); if (m_ctl?.Controls[0] is TextBox txt && txt.Text != (Text ?? "")) txt.Text = Text ?? ""; }
    }

    public class RibbonLabel : RibbonItem { internal override Control CreateControl() => new Label { AutoSize = true, TextAlign = ContentAlignment.MiddleLeft }; }
    public class RibbonSeparator : RibbonItem { internal override Control CreateControl() => new Label { Width = 2, Height = 60, BorderStyle = BorderStyle.Fixed3D }; }
    public class RibbonApplicationMenu : RibbonItem { internal override Control CreateControl() => new Label(); }
    public class RibbonConfigToolBar : RibbonItem { internal override Control CreateControl() => new Label(); }
    public class RibbonQat : RibbonItem { internal override Control CreateControl() => new Label(); }
    #endregion

    #region Tabs and groups
    public class RibbonGroup : Component
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public RibbonItemCollection Items { get; } = new RibbonItemCollection();
    }

    public class RibbonTab : Component
    {
        public string Name { get; set; }
        public string Text { get; set; }
        public List<RibbonGroup> Groups { get; } = new List<RibbonGroup>();
    }

    /// <summary>A tab strip with one page per RibbonTab; each group is a box holding its items' controls.</summary>
    public class C1Ribbon : Control, ISupportInitialize
    {
        readonly TabControl m_tabs = new TabControl { Dock = DockStyle.Fill };
        public C1Ribbon() { Controls.Add(m_tabs); Dock = DockStyle.Top; Height = 150; }
        public List<RibbonTab> Tabs { get; } = new List<RibbonTab>();
        /// <summary>
        /// The application menu, configuration toolbar and quick access toolbar are only held by
        /// this stub and are never drawn. The library shows them on the ribbon.
        /// </summary>
        public RibbonApplicationMenu ApplicationMenuHolder { get; set; }
        public RibbonConfigToolBar ConfigToolBarHolder { get; set; }
        public RibbonQat QatHolder { get; set; }
        /// <summary>
        /// BeginInit does nothing, and EndInit builds every page once from Tabs as they stand then.
        /// Tabs, groups or items added later do not show in this stub, unlike the library, where
        /// ribbon contents can change at run time.
        /// </summary>
        public void BeginInit() { }
        public void EndInit()
        {
            m_tabs.TabPages.Clear();
            foreach (RibbonTab tab in Tabs)
            {
                var page = new TabPage(tab.Text);
                var flow = new FlowLayoutPanel { Dock = DockStyle.Fill, WrapContents = false, AutoScroll = true };
                foreach (RibbonGroup grp in tab.Groups)
                {
                    var box = new GroupBox { Text = grp.Text, AutoSize = true };
                    var inner = new FlowLayoutPanel { Dock = DockStyle.Fill, AutoSize = true, FlowDirection = FlowDirection.LeftToRight, WrapContents = true, MaximumSize = new Size(0, 100) };
                    foreach (RibbonItem it in grp.Items) inner.Controls.Add(it.GetControl());
                    box.Controls.Add(inner);
                    flow.Controls.Add(box);
                }
                page.Controls.Add(flow);
                m_tabs.TabPages.Add(page);
            }
        }
    }
    #endregion
}
