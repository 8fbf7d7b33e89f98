// Stand-in for ComponentOne FlexGrid for WinForms (C1.Win.C1FlexGrid.C1FlexGrid): painting, mouse, keyboard and cell editing.
using System;
using System.Drawing;
using System.Text;
using System.Windows.Forms;

namespace C1.Win.C1FlexGrid
{
    public partial class C1FlexGrid
    {
        #region Layout
        Rectangle DataArea => new Rectangle(0, 0, ClientSize.Width - (m_vsb.Visible ? m_vsb.Width : 0), ClientSize.Height - (m_hsb.Visible ? m_hsb.Height : 0));
        int RowHeight(int r) => !m_rows[r].Visible ? 0 : m_rows[r].Height < 0 ? m_rows.DefaultSize : m_rows[r].Height;
        int ColWidth(int c)
        {
            if (!m_cols[c].Visible) return 0;
            int w = m_cols[c].WidthDisplay;
            if (ExtendLastCol && c == LastVisibleCol()) w = Math.Max(w, DataArea.Right - ColLeft(c));
            return w;
        }
        int LastVisibleCol() { for (int c = m_cols.Count - 1; c >= 0; c--) if (m_cols[c].Visible) return c; return -1; }
        int TopRow => Math.Max(m_intTopRow, m_rows.Fixed);
        int LeftCol => Math.Max(m_intLeftCol, m_cols.Fixed);

        /// <summary>Top of a row in client pixels, or -1 when scrolled out above.</summary>
        int RowTop(int row)
        {
            int y = 0;
            for (int r = 0; r < Math.Min(row, m_rows.Fixed); r++) y += RowHeight(r);
            if (row < m_rows.Fixed) return y;
            if (row < TopRow) return -1;
            for (int r = TopRow; r < row; r++) y += RowHeight(r);
            return y;
        }
        int ColLeft(int col)
        {
            int x = 0;
            for (int c = 0; c < Math.Min(col, m_cols.Fixed); c++) x += m_cols[c].Visible ? m_cols[c].WidthDisplay : 0;
            if (col < m_cols.Fixed) return x;
            if (col < LeftCol) return -1;
            for (int c = LeftCol; c < col; c++) x += m_cols[c].Visible ? m_cols[c].WidthDisplay : 0;
            return x;
        }
        Rectangle CellRect(int row, int col) => new Rectangle(ColLeft(col), RowTop(row), ColWidth(col), RowHeight(row));

        void HitTest(Point pt, out int row, out int col)
        {
            row = col = -1;
            for (int r = 0; r < m_rows.Count; r++) { int y = RowTop(r); if (y >= 0 && pt.Y >= y && pt.Y < y + RowHeight(r)) { row = r; break; } if (y > pt.Y) break; }
            for (int c = 0; c < m_cols.Count; c++) { int x = ColLeft(c); if (x >= 0 && pt.X >= x && pt.X < x + ColWidth(c)) { col = c; break; } }
        }

        void UpdateScrollBars()
        {
            int intRowsHeight = 0, intColsWidth = 0;
            for (int r = 0; r < m_rows.Count; r++) intRowsHeight += RowHeight(r);
            for (int c = 0; c < m_cols.Count; c++) intColsWidth += m_cols[c].Visible ? m_cols[c].WidthDisplay : 0;
            m_vsb.Visible = intRowsHeight > ClientSize.Height && m_rows.Count > m_rows.Fixed;
            m_hsb.Visible = intColsWidth > ClientSize.Width && m_cols.Count > m_cols.Fixed;
            if (m_vsb.Visible) { m_vsb.Minimum = m_rows.Fixed; m_vsb.Maximum = m_rows.Count - 1; m_vsb.LargeChange = 1; m_vsb.Value = Math.Min(Math.Max(TopRow, m_vsb.Minimum), m_vsb.Maximum); }
            else m_intTopRow = m_rows.Fixed;
            if (m_hsb.Visible) { m_hsb.Minimum = m_cols.Fixed; m_hsb.Maximum = m_cols.Count - 1; m_hsb.LargeChange = 1; m_hsb.Value = Math.Min(Math.Max(LeftCol, m_hsb.Minimum), m_hsb.Maximum); }
            else m_intLeftCol = m_cols.Fixed;
        }

        protected override void OnResize(EventArgs e) { base.OnResize(e); if (m_blnRedraw) UpdateScrollBars(); }
        #endregion

        #region Painting
        Font FontOf(int r, int c) => m_rows[r].Style?.Font ?? m_cols[c].Style?.Font ?? Styles.Normal.Font ?? Font;

        protected override void OnPaint(PaintEventArgs e)
        {
            if (!m_blnRedraw) return;
            Graphics g = e.Graphics;
            Rectangle rcArea = DataArea;
            g.Clear(SystemColors.AppWorkspace);
            g.SetClip(rcArea);
            CellRange sel = Selection;
            bool blnShowSel = HighLight == HighLightEnum.Always || (HighLight != HighLightEnum.Never && Focused);
            for (int r = 0; r < m_rows.Count; r++)
            {
                int y = RowTop(r), h = RowHeight(r);
                if (y < 0 || h == 0) continue;
                if (y > rcArea.Bottom) break;
                for (int c = 0; c < m_cols.Count; c++)
                {
                    int x = ColLeft(c), w = ColWidth(c);
                    if (x < 0 || w == 0 || x > rcArea.Right) continue;
                    DrawCell(g, r, c, new Rectangle(x, y, w, h), blnShowSel && IsCell(r, c) && sel.Contains(r, c));
                }
            }
            g.ResetClip();
            PositionCellButton();
        }

        void DrawCell(Graphics g, int r, int c, Rectangle rc, bool blnSelected)
        {
            // Fixed cells are always painted in the system control colour, and Styles["Fixed"] is
            // never read here. The real grid draws header cells with its Fixed style.
            bool blnFixed = r < m_rows.Fixed || c < m_cols.Fixed;
            CellStyle style = m_rows[r].Style ?? m_cols[c].Style;
            Color clrBack = blnFixed ? SystemColors.Control : blnSelected ? SystemColors.Highlight
                : style != null && !style.BackColor.IsEmpty ? style.BackColor : !Styles.Normal.BackColor.IsEmpty ? Styles.Normal.BackColor : BackColor;
            Color clrFore = blnSelected && !blnFixed ? SystemColors.HighlightText : style != null && !style.ForeColor.IsEmpty ? style.ForeColor : ForeColor;
            using (var br = new SolidBrush(clrBack)) g.FillRectangle(br, rc);
            g.DrawRectangle(SystemPens.ControlDark, rc.X, rc.Y, rc.Width - 1, rc.Height - 1);
            object value = GetData(r, c);
            if (!blnFixed && (value is bool || m_cols[c].DataType == typeof(bool)))
            {
                int s = Math.Min(13, rc.Height - 2);
                ControlPaint.DrawCheckBox(g, rc.X + (rc.Width - s) / 2, rc.Y + (rc.Height - s) / 2, s, s, value is bool b && b ? ButtonState.Checked : ButtonState.Normal);
                return;
            }
            TextAlignEnum align = blnFixed && r < m_rows.Fixed ? m_cols[c].TextAlignFixed : m_cols[c].TextAlign;
            string strAlign = align.ToString();
            TextFormatFlags flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.WordBreak;
            if (strAlign.StartsWith("Right") || (strAlign.StartsWith("General") && IsNumber(value))) flags |= TextFormatFlags.Right;
            else if (strAlign.StartsWith("Center")) flags |= TextFormatFlags.HorizontalCenter;
            TextRenderer.DrawText(g, GetDataDisplay(r, c), FontOf(r, c), Rectangle.Inflate(rc, -2, 0), clrFore, flags);
        }

        static bool IsNumber(object v) => v is decimal || v is double || v is float || v is int || v is long || v is short;

        /// <summary>The "..." button sits in the cursor cell when its column's ComboList asks for one.</summary>
        void PositionCellButton()
        {
            bool blnShow = IsCell(m_intRow, m_intCol) && (m_cols[m_intCol].ComboList ?? "").EndsWith("...");
            if (blnShow)
            {
                Rectangle rc = CellRect(m_intRow, m_intCol);
                blnShow = rc.X >= 0 && rc.Y >= 0;
                if (blnShow) m_btnCell.Bounds = new Rectangle(rc.Right - 18, rc.Y, 18, rc.Height);
            }
            if (m_btnCell.Visible != blnShow) m_btnCell.Visible = blnShow;
        }
        #endregion

        #region Mouse
        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            Focus();
            HitTest(e.Location, out int r, out int c);
            if (r < 0 || c < 0) return;
            if (r >= m_rows.Fixed && c < m_cols.Fixed) { Select(r, m_cols.Fixed, r, m_cols.Count - 1, true); return; }
            // In this stub a click on a column header does nothing, and dragging a border does not
            // resize. The real grid sorts by that column when AllowSorting permits and resizes
            // columns when AllowResizing permits.
            if (!IsCell(r, c)) return;
            bool blnWasCursor = r == m_intRow && c == m_intCol && m_intRowSel == r && m_intColSel == c;
            if ((ModifierKeys & Keys.Shift) != 0) Select(m_intRow, m_intCol, r, c, true);
            else Select(r, c, true);
            if (e.Button != MouseButtons.Left) return;
            if (GetData(r, c) is bool || m_cols[c].DataType == typeof(bool)) StartEditing(r, c, null);
            else if (blnWasCursor) StartEditing(r, c, null);
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if (e.Button != MouseButtons.Left || m_blnEditing) return;
            HitTest(e.Location, out int r, out int c);
            if (IsCell(r, c) && (r != m_intRowSel || c != m_intColSel)) Select(m_intRow, m_intCol, r, c, false);
        }

        protected override void OnDoubleClick(EventArgs e)
        {
            base.OnDoubleClick(e);
            if (!m_blnEditing) StartEditing(m_intRow, m_intCol, null);
        }

        protected override void OnMouseWheel(MouseEventArgs e)
        {
            base.OnMouseWheel(e);
            if (!m_vsb.Visible) return;
            m_intTopRow = Math.Min(Math.Max(TopRow - Math.Sign(e.Delta) * 3, m_rows.Fixed), m_rows.Count - 1);
            FinishEditing();
            UpdateScrollBars();
            Invalidate();
        }

        protected override void OnGotFocus(EventArgs e) { base.OnGotFocus(e); Invalidate(); }
        protected override void OnLostFocus(EventArgs e) { base.OnLostFocus(e); Invalidate(); }
        #endregion

        #region Keyboard
        protected override bool IsInputKey(Keys keyData)
        {
            switch (keyData & Keys.KeyCode)
            {
                case Keys.Up: case Keys.Down: case Keys.Left: case Keys.Right: case Keys.Enter: case Keys.Tab: case Keys.Escape: return true;
            }
            return base.IsInputKey(keyData);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.Handled) return;
            e.Handled = true;
            switch (e.KeyCode)
            {
                case Keys.Up: MoveTo(m_intRow - 1, m_intCol); break;
                case Keys.Down: MoveTo(m_intRow + 1, m_intCol); break;
                case Keys.Left: MoveTo(m_intRow, PrevVisibleCol(m_intCol)); break;
                case Keys.Right: MoveTo(m_intRow, NextVisibleCol(m_intCol)); break;
                case Keys.Enter: DoKeyAction(KeyActionEnter, false); break;
                case Keys.Tab: DoKeyAction(KeyActionTab, true); break;
                case Keys.F2: StartEditing(m_intRow, m_intCol, null); break;
                case Keys.Delete: DeleteSelectedRows(); break;
                case Keys.C when e.Control && AutoClipboard: CopySelection(); break;
                case Keys.V when e.Control && AutoClipboard: PasteText(); break;
                default: e.Handled = false; break;
            }
        }

        protected override void OnKeyPress(KeyPressEventArgs e)
        {
            base.OnKeyPress(e);
            if (!e.Handled && !char.IsControl(e.KeyChar)) { e.Handled = true; StartEditing(m_intRow, m_intCol, e.KeyChar.ToString()); }
        }

        int NextVisibleCol(int c) { for (int i = c + 1; i < m_cols.Count; i++) if (m_cols[i].Visible) return i; return -1; }
        int PrevVisibleCol(int c) { for (int i = c - 1; i >= m_cols.Fixed; i--) if (m_cols[i].Visible) return i; return -1; }
        void MoveTo(int r, int c) { if (IsCell(r, c)) Select(r, c, true); }

        /// <summary>Enter and Tab: MoveDown, MoveAcross (wraps to the next row), MoveAcrossOut (leaves the grid after the last cell); None on Tab leaves the grid.</summary>
        void DoKeyAction(KeyActionEnum action, bool blnTab)
        {
            switch (action)
            {
                case KeyActionEnum.MoveDown: MoveTo(m_intRow + 1, m_intCol); break;
                case KeyActionEnum.MoveAcross:
                case KeyActionEnum.MoveAcrossOut:
                    int c = NextVisibleCol(m_intCol);
                    if (c >= 0) MoveTo(m_intRow, c);
                    else if (m_intRow + 1 < m_rows.Count) MoveTo(m_intRow + 1, NextVisibleCol(m_cols.Fixed - 1));
                    else if (action == KeyActionEnum.MoveAcrossOut) Parent?.SelectNextControl(this, true, true, true, true);
                    break;
                default: if (blnTab) Parent?.SelectNextControl(this, true, true, true, true); break;
            }
        }

        void DeleteSelectedRows()
        {
            CellRange sel = Selection;
            if (!AllowDelete || sel.c1 > m_cols.Fixed || sel.c2 < m_cols.Count - 1 || sel.r1 < m_rows.Fixed) return;
            for (int r = sel.r2; r >= sel.r1; r--)
            {
                // Only AfterDeleteRow is raised in this stub. The real grid raises BeforeDeleteRow
                // first, and a handler can cancel the deletion there.
                m_rows.Remove(r);
                AfterDeleteRow?.Invoke(this, new RowColEventArgs(r, -1));
            }
        }

        void CopySelection()
        {
            CellRange sel = Selection;
            var sb = new StringBuilder();
            for (int r = sel.r1; r <= sel.r2; r++)
            {
                for (int c = sel.c1; c <= sel.c2; c++) sb.Append(GetDataDisplay(r, c)).Append(c < sel.c2 ? "\t" : "");
                sb.Append("\r\n");
            }
            Clipboard.SetText(sb.ToString());
        }

        void PasteText()
        {
            string[] astrLines = Clipboard.GetText().Replace("\r\n", "\n").TrimEnd('\n').Split('\n');
            for (int i = 0; i < astrLines.Length; i++)
            {
                string[] astrCells = astrLines[i].Split('\t');
                for (int j = 0; j < astrCells.Length; j++)
                    if (IsCell(m_intRow + i, m_intCol + j)) try { SetData(m_intRow + i, m_intCol + j, astrCells[j]); } catch (FormatException) { }
            }
        }
        #endregion

        #region Editing
        /// <summary>
        /// Raises BeforeEdit (a handler may cancel), then toggles a Boolean cell, or puts a TextBox or
        /// ComboBox over the cell and raises StartEdit. A ComboList of "..." allows the button only.
        /// </summary>
        public bool StartEditing(int row, int col, string strTyped)
        {
            if (m_blnEditing) FinishEditing();
            if (!IsCell(row, col) || !AllowEditing || !m_cols[col].AllowEditing || !m_rows[row].AllowEditing) return false;
            var args = new RowColEventArgs(row, col);
            BeforeEdit?.Invoke(this, args);
            if (args.Cancel) return false;
            string strList = m_cols[col].ComboList ?? "";
            if (strList == "...") return false;
            if (GetData(row, col) is bool || m_cols[col].DataType == typeof(bool))
            {
                SetData(row, col, !(GetData(row, col) is bool b && b));
                AfterEdit?.Invoke(this, new RowColEventArgs(row, col));
                return true;
            }
            Control ctl;
            if (strList.Length > 0 && !strList.EndsWith("..."))
            {
                var cbo = new ComboBox { DropDownStyle = strList.StartsWith("|") ? ComboBoxStyle.DropDown : ComboBoxStyle.DropDownList };
                cbo.Items.AddRange(strList.TrimStart('|').Split('|'));
                cbo.Text = GetDataDisplay(row, col);
                if (cbo.DropDownStyle == ComboBoxStyle.DropDownList) cbo.SelectedItem = GetDataDisplay(row, col);
                ctl = cbo;
            }
            else
            {
                var txt = new TextBox { BorderStyle = System.Windows.Forms.BorderStyle.None, Text = strTyped ?? GetDataDisplay(row, col) };
                txt.SelectionStart = txt.Text.Length;
                ctl = txt;
            }
            Rectangle rc = CellRect(row, col);
            if (strList.EndsWith("...")) rc.Width -= 18;
            ctl.Bounds = rc;
            ctl.Font = FontOf(row, col);
            ctl.PreviewKeyDown += (s, e) => { if (e.KeyCode == Keys.Tab || e.KeyCode == Keys.Enter || e.KeyCode == Keys.Escape) e.IsInputKey = true; };
            ctl.KeyDown += Editor_KeyDown;
            ctl.Leave += (s, e) => FinishEditing();
            m_intEditRow = row; m_intEditCol = col; m_blnEditing = true;
            Editor = ctl;
            Controls.Add(ctl);
            ctl.Focus();
            // Only StartEdit is raised in this stub. The real grid also raises SetupEditor, so
            // handlers can adjust the editor control.
            StartEdit?.Invoke(this, new RowColEventArgs(row, col));
            return true;
        }

        void Editor_KeyDown(object sender, KeyEventArgs e)
        {
            var args = new KeyEditEventArgs(e.KeyData);
            KeyDownEdit?.Invoke(this, args);
            if (args.Handled) { e.Handled = true; return; }
            switch (e.KeyCode)
            {
                case Keys.Escape: CloseEditor(false); e.Handled = true; break;
                case Keys.Enter: FinishEditing(); DoKeyAction(KeyActionEnter, false); e.Handled = e.SuppressKeyPress = true; break;
                case Keys.Tab: FinishEditing(); DoKeyAction(KeyActionTab, true); e.Handled = e.SuppressKeyPress = true; break;
                case Keys.Up: case Keys.Down:
                    if (sender is ComboBox) return;
                    FinishEditing(); MoveTo(m_intRow + (e.KeyCode == Keys.Up ? -1 : 1), m_intCol); e.Handled = true; break;
            }
        }

        /// <summary>Commits the editor's text to the cell (a value the column's type cannot take is dropped) and raises AfterEdit.</summary>
        public bool FinishEditing() => CloseEditor(true);
        /// <summary>With cancel True the editor closes and the cell keeps its value.</summary>
        public bool FinishEditing(bool cancel) => CloseEditor(!cancel);

        bool CloseEditor(bool blnCommit)
        {
            if (!m_blnEditing) return true;
            m_blnEditing = false;
            Control ctl = Editor;
            Editor = null;
            bool blnHadFocus = ctl.ContainsFocus;
            string strText = ctl.Text;
            Controls.Remove(ctl);
            ctl.Dispose();
            if (blnHadFocus) Focus();
            // No ValidateEdit event is raised before committing, so handlers cannot reject the
            // text. The real grid raises ValidateEdit, and a handler can cancel the edit there.
            if (blnCommit && m_intEditRow < m_rows.Count && m_intEditCol < m_cols.Count)
            {
                if (strText != GetDataDisplay(m_intEditRow, m_intEditCol))
                    try { SetData(m_intEditRow, m_intEditCol, strText.Length == 0 ? null : strText); }
                    catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException) { }
                AfterEdit?.Invoke(this, new RowColEventArgs(m_intEditRow, m_intEditCol));
            }
            Invalidate();
            return true;
        }

        void HideEditorOnScroll() { if (m_blnEditing) FinishEditing(); }
        #endregion
    }
}
