// Stand-in for ComponentOne C1SplitContainer, C1BarCode and C1SpellChecker for WinForms: panel layout, a drawn bar code, and a spell checker that keeps its settings.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;

namespace C1.Win.C1SplitContainer
{
    public enum PanelDockStyle { Top, Bottom, Left, Right }

    /// <summary>A panel docked to one side of what its container has left; the last visible panel takes the rest.</summary>
    public class C1SplitterPanel : Panel
    {
        public new PanelDockStyle Dock { get; set; }
        public bool Collapsible { get; set; }
        public bool Resizable { get; set; } = true;
        /// <summary>When on, SizeRatio (percent of the container) sets the panel's size at each layout.</summary>
        public bool KeepRelativeSize { get; set; } = true;
        public double SizeRatio { get; set; }
        /// <summary>Width and Height as set, kept apart from the bounds the layout gives, so a panel that once filled the rest keeps its own size.</summary>
        internal int m_intW = -1, m_intH = -1;
        public new int Width { get => base.Width; set { base.Width = m_intW = value; Parent?.PerformLayout(); } }
        public new int Height { get => base.Height; set { base.Height = m_intH = value; Parent?.PerformLayout(); } }
        protected override void OnVisibleChanged(EventArgs e) { base.OnVisibleChanged(e); Parent?.PerformLayout(); }
    }

    public class C1SplitContainer : Control, ISupportInitialize
    {
        const int SPLITTER = 4;
        public C1SplitContainer() { Panels = new PanelCollection(this); }
        public Color CollapsingCueColor { get; set; }
        public PanelCollection Panels { get; }

        public class PanelCollection : List<C1SplitterPanel>
        {
            readonly C1SplitContainer m_owner;
            internal PanelCollection(C1SplitContainer owner) { m_owner = owner; }
            public new void Add(C1SplitterPanel panel) { base.Add(panel); m_owner.Controls.Add(panel); m_owner.PerformLayout(); }
        }

        protected override void OnLayout(LayoutEventArgs e)
        {
            base.OnLayout(e);
            Rectangle rc = ClientRectangle;
            var lstVisible = Panels.FindAll(p => p.Visible || !IsHandleCreated);
            for (int i = 0; i < lstVisible.Count; i++)
            {
                C1SplitterPanel p = lstVisible[i];
                if (i == lstVisible.Count - 1) { p.Bounds = rc; break; }
                bool blnHorz = p.Dock == PanelDockStyle.Left || p.Dock == PanelDockStyle.Right;
                int intSize = blnHorz ? (p.m_intW < 0 ? p.Width : p.m_intW) : (p.m_intH < 0 ? p.Height : p.m_intH);
                if (p.KeepRelativeSize && p.SizeRatio > 0) intSize = (int)((blnHorz ? Width : Height) * p.SizeRatio / 100);
                switch (p.Dock)
                {
                    case PanelDockStyle.Left: p.Bounds = new Rectangle(rc.X, rc.Y, intSize, rc.Height); rc = Rectangle.FromLTRB(rc.X + intSize + SPLITTER, rc.Y, rc.Right, rc.Bottom); break;
                    case PanelDockStyle.Right: p.Bounds = new Rectangle(rc.Right - intSize, rc.Y, intSize, rc.Height); rc = Rectangle.FromLTRB(rc.X, rc.Y, rc.Right - intSize - SPLITTER, rc.Bottom); break;
                    case PanelDockStyle.Top: p.Bounds = new Rectangle(rc.X, rc.Y, rc.Width, intSize); rc = Rectangle.FromLTRB(rc.X, rc.Y + intSize + SPLITTER, rc.Right, rc.Bottom); break;
                    default: p.Bounds = new Rectangle(rc.X, rc.Bottom - intSize, rc.Width, intSize); rc = Rectangle.FromLTRB(rc.X, rc.Y, rc.Right, rc.Bottom - intSize - SPLITTER); break;
                }
            }
        }
        public void BeginInit() { }
        public void EndInit() { PerformLayout(); }
    }
}

namespace C1.Win.C1BarCode
{
    /// <summary>Draws Text as bars (each character's bits as narrow or wide bars) with the text below when ShowText is on.</summary>
    public class C1BarCode : Control
    {
        public bool ShowText { get; set; }
        public PictureBoxSizeMode SizeMode { get; set; }
        protected override void OnTextChanged(EventArgs e) { base.OnTextChanged(e); Invalidate(); }
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            int intTextH = ShowText ? Font.Height : 0, x = 2;
            foreach (char ch in Text ?? "")
                for (int bit = 0; bit < 7; bit++)
                {
                    int w = ((ch >> bit) & 1) == 1 ? 3 : 1;
                    if (bit % 2 == 0) e.Graphics.FillRectangle(Brushes.Black, x, 0, w, Height - intTextH);
                    x += w + 1;
                }
            if (ShowText) TextRenderer.DrawText(e.Graphics, Text, Font, new Rectangle(0, Height - intTextH, Width, intTextH), ForeColor, TextFormatFlags.HorizontalCenter);
        }
    }
}

namespace C1.Win.C1SpellChecker
{
    public class SpellDictionary { public string FileName { get; set; } }

    /// <summary>Keeps its dictionaries and the controls it was asked to check; it marks no words.</summary>
    public class C1SpellChecker : Component, ISupportInitialize
    {
        readonly Dictionary<Control, bool> m_dicActive = new Dictionary<Control, bool>();
        public C1SpellChecker(IContainer container) { container?.Add(this); }
        public SpellDictionary MainDictionary { get; } = new SpellDictionary();
        public SpellDictionary UserDictionary { get; } = new SpellDictionary();
        public void SetActiveSpellChecking(Control control, bool value) => m_dicActive[control] = value;
        public void SetSpellChecking(Control control, bool value) => m_dicActive[control] = value;
        public void BeginInit() { }
        public void EndInit() { }
    }
}
