// Stand-in for ComponentOne C1SplitContainer, C1BarCode and C1SpellChecker for WinForms: panel layout, a drawn bar code, and a spell checker (WeCantSpell.Hunspell on Debian's Hunspell dictionaries) that marks misspelt words and offers suggestions.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using WeCantSpell.Hunspell;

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

    /// <summary>
    /// Checks the words of the text boxes it is given as their text changes, with WeCantSpell.Hunspell and Debian's
    /// Hunspell dictionary of the language that MainDictionary's ComponentOne file names (Spell_en-GB.dct: en_GB), since
    /// ComponentOne's .dct files do not come with the program; words listed in the UserDictionary file count as right.
    /// Mono's text box raises no Paint to draw on, so ComponentOne's red wavy underline is a strip laid on the box under
    /// the word. A right-click on a marked word makes the dictionary's suggestions the box's menu; one replaces the word.
    /// </summary>
    public class C1SpellChecker : Component, ISupportInitialize
    {
        /// <summary>Debian's dictionaries, read once for all the forms.</summary>
        static readonly Dictionary<string, WordList> s_dicLists = new Dictionary<string, WordList>();
        WordList m_words;
        HashSet<string> m_setUser;
        string m_strLoaded;
        public C1SpellChecker(IContainer container) { container?.Add(this); }
        public SpellDictionary MainDictionary { get; } = new SpellDictionary();
        public SpellDictionary UserDictionary { get; } = new SpellDictionary();
        public void SetSpellChecking(Control control, bool value) => SetActiveSpellChecking(control, value);
        public void SetActiveSpellChecking(Control control, bool value)
        {
            if (!(control is TextBoxBase txt)) return;
            txt.TextChanged -= OnTextChanged; txt.MouseDown -= OnMouseDown;
            if (value) { txt.TextChanged += OnTextChanged; txt.MouseDown += OnMouseDown; }
            else if (txt.ContextMenu != null) txt.ContextMenu = null;
            Mark(txt, value);
        }
        public void BeginInit() { }
        public void EndInit() { }

        void OnTextChanged(object sender, EventArgs e) => Mark((TextBoxBase)sender, true);

        /// <summary>Takes away the box's marks and, while it is checked, marks each word the dictionaries lack.</summary>
        void Mark(TextBoxBase txt, bool blnOn)
        {
            foreach (Squiggle sq in txt.Controls.OfType<Squiggle>().ToList()) sq.Dispose();
            if (!blnOn || !LoadDictionaries()) return;
            foreach (Match m in Regex.Matches(txt.Text, @"\p{L}+('\p{L}+)*"))
            {
                if (m_setUser.Contains(m.Value) || m_words.Check(m.Value)) continue;
                Point pt = txt.GetPositionFromCharIndex(m.Index);
                int intW = TextRenderer.MeasureText(m.Value, txt.Font, Size.Empty, TextFormatFlags.NoPadding).Width;
                txt.Controls.Add(new Squiggle { Start = m.Index, Word = m.Value, Bounds = new Rectangle(pt.X, pt.Y + txt.Font.Height - 2, intW, 3) });
            }
        }

        /// <summary>Reads the dictionaries the file names point at when they change; false when Debian has none of that language.</summary>
        bool LoadDictionaries()
        {
            string strMain = (MainDictionary.FileName ?? "").Replace('\\', '/'), strUser = (UserDictionary.FileName ?? "").Replace('\\', '/');
            if (m_strLoaded == strMain + "|" + strUser) return m_words != null;
            m_strLoaded = strMain + "|" + strUser;
            string strLang = Path.GetFileNameWithoutExtension(strMain).Replace("Spell_", "").Replace('-', '_'), strDic = "/usr/share/hunspell/" + strLang;
            if (!s_dicLists.TryGetValue(strLang, out m_words) && File.Exists(strDic + ".dic"))
                s_dicLists[strLang] = m_words = WordList.CreateFromFiles(strDic + ".dic", strDic + ".aff");
            m_setUser = new HashSet<string>(File.Exists(strUser) ? File.ReadAllLines(strUser) : new string[0], StringComparer.OrdinalIgnoreCase);
            return m_words != null;
        }

        /// <summary>
        /// A right-click on a marked word makes the dictionary's suggestions the box's context menu (Mono shows its text box's
        /// own menu before a ContextMenuStrip), until a right-click elsewhere takes it away.
        /// </summary>
        void OnMouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button != MouseButtons.Right) return;
            var txt = (TextBoxBase)sender;
            int intChar = txt.GetCharIndexFromPosition(e.Location);
            Squiggle sq = txt.Controls.OfType<Squiggle>().FirstOrDefault(s => intChar >= s.Start && intChar < s.Start + s.Word.Length);
            if (sq != null)
                txt.ContextMenu = new ContextMenu(m_words.Suggest(sq.Word).Select(str => new MenuItem(str, (s, a) => { txt.Select(sq.Start, sq.Word.Length); txt.SelectedText = str; })).ToArray());
            else if (txt.ContextMenu != null) txt.ContextMenu = null;
        }

        /// <summary>The red wavy underline of one misspelt word, laid on its box.</summary>
        class Squiggle : Control
        {
            public int Start;
            public string Word;
            protected override void OnPaint(PaintEventArgs e)
            {
                for (int x = 0; x < Width; x += 4) e.Graphics.DrawLines(Pens.Red, new[] { new Point(x, 2), new Point(x + 2, 0), new Point(x + 4, 2) });
            }
        }
    }
}
