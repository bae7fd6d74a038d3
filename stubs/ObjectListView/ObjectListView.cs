// Stand-in for ObjectListView (namespace BrightIdeasSoftware), which no registry here serves.
// Written from SolriNo's calls: a ListView that shows model objects through OLVColumns bound by
// AspectName (property, field or parameterless method, read by reflection, dotted paths allowed),
// with button cells, image getters, IRenderer cell renderers, in-place cell editing
// (CellEditStarting / CellEditFinishing), sorting on Sortable columns, FillsFreeSpace columns and
// a message shown while the list is empty.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using System.Windows.Forms.VisualStyles;

namespace BrightIdeasSoftware
{
    public delegate object ImageGetterDelegate(object rowObject);

    /// <summary>Draws rows or cells in place of the list's own drawing.</summary>
    public interface IRenderer
    {
        bool RenderItem(DrawListViewItemEventArgs e, Graphics g, Rectangle itemBounds, object rowObject);
        bool RenderSubItem(DrawListViewSubItemEventArgs e, Graphics g, Rectangle cellBounds, object rowObject);
        void HitTest(OlvListViewHitTestInfo hti, int x, int y);
        Rectangle GetEditRectangle(Graphics g, Rectangle cellBounds, OLVListItem item, int subItemIndex, Size preferredSize);
    }

    /// <summary>A row of the list, carrying the model object it shows.</summary>
    public class OLVListItem : ListViewItem
    {
        public OLVListItem(object rowObject)
        {
            RowObject = rowObject;
        }

        public object RowObject { get; private set; }
    }

    /// <summary>What lies under a point of the list.</summary>
    public class OlvListViewHitTestInfo
    {
        public OlvListViewHitTestInfo(OLVListItem item, int rowIndex, int columnIndex, OLVColumn column, Rectangle cellBounds)
        {
            Item = item;
            RowIndex = rowIndex;
            ColumnIndex = columnIndex;
            Column = column;
            CellBounds = cellBounds;
        }

        public OLVListItem Item { get; private set; }
        public int RowIndex { get; private set; }
        public int ColumnIndex { get; set; }
        public OLVColumn Column { get; set; }
        public Rectangle CellBounds { get; private set; }
        public object RowObject { get { return Item == null ? null : Item.RowObject; } }
    }

    public class CellEventArgs : EventArgs
    {
        internal CellEventArgs(OlvListViewHitTestInfo hti)
        {
            HitTest = hti;
        }

        public OlvListViewHitTestInfo HitTest { get; private set; }
        public object Model { get { return HitTest.RowObject; } }
        public OLVColumn Column { get { return HitTest.Column; } }
        public OLVListItem Item { get { return HitTest.Item; } }
        public int RowIndex { get { return HitTest.RowIndex; } }
        public int ColumnIndex { get { return HitTest.ColumnIndex; } }
    }

    public class CellClickEventArgs : CellEventArgs
    {
        internal CellClickEventArgs(OlvListViewHitTestInfo hti) : base(hti) { }
    }

    public class CellOverEventArgs : CellEventArgs
    {
        internal CellOverEventArgs(OlvListViewHitTestInfo hti) : base(hti) { }
    }

    public class CellEditEventArgs : EventArgs
    {
        public CellEditEventArgs(OLVColumn column, Control control, Rectangle cellBounds, OLVListItem item, int subItemIndex)
        {
            Column = column;
            Control = control;
            CellBounds = cellBounds;
            ListViewItem = item;
            SubItemIndex = subItemIndex;
            Value = column.GetValue(item.RowObject);
        }

        public OLVColumn Column { get; private set; }
        public Control Control { get; set; }
        public Rectangle CellBounds { get; private set; }
        public OLVListItem ListViewItem { get; private set; }
        public int SubItemIndex { get; private set; }
        public object RowObject { get { return ListViewItem.RowObject; } }
        public object Value { get; private set; }
        public object NewValue { get; set; }
        public bool Cancel { get; set; }
    }

    /// <summary>A column that shows one aspect of each row's model object.</summary>
    public class OLVColumn : ColumnHeader
    {
        public enum ButtonSizingMode { TextBounds, CellBounds }

        public OLVColumn()
        {
            IsEditable = true;
            Sortable = true;
            Groupable = true;
        }

        public string AspectName { get; set; }
        public bool IsEditable { get; set; }
        public bool IsButton { get; set; }
        public ButtonSizingMode ButtonSizing { get; set; }
        public bool Sortable { get; set; }
        /// <summary>
        /// Stored but read nowhere: this stub never puts rows into groups, whereas ObjectListView
        /// groups the rows by the sorted column when ShowGroups is on.
        /// </summary>
        public bool Groupable { get; set; }
        public bool FillsFreeSpace { get; set; }
        public IRenderer Renderer { get; set; }
        public ImageGetterDelegate ImageGetter { get; set; }

        public object GetValue(object rowObject)
        {
            if (string.IsNullOrEmpty(AspectName)) return null;
            object target = rowObject;
            foreach (string part in AspectName.Split('.'))
            {
                if (target == null) return null;
                // A part that matches no property, field or parameterless method gives null here,
                // so the cell is blank; ObjectListView by default shows an error text naming the
                // missing member in the cell instead.
                MemberInfo member = FindMember(target.GetType(), part);
                if (member is PropertyInfo) target = ((PropertyInfo)member).GetValue(target, null);
                else if (member is FieldInfo) target = ((FieldInfo)member).GetValue(target);
                else if (member is MethodInfo) target = ((MethodInfo)member).Invoke(target, null);
                else return null;
            }
            return target;
        }

        public string GetStringValue(object rowObject)
        {
            return Convert.ToString(GetValue(rowObject), CultureInfo.CurrentCulture) ?? "";
        }

        /// <summary>Writes value to the aspect (the last part of the path) of the row's model.</summary>
        public void PutValue(object rowObject, object value)
        {
            if (string.IsNullOrEmpty(AspectName)) return;
            string[] parts = AspectName.Split('.');
            object target = rowObject;
            for (int i = 0; i < parts.Length - 1 && target != null; i++)
            {
                target = new OLVColumn { AspectName = parts[i] }.GetValue(target);
            }
            if (target == null) return;
            MemberInfo member = FindMember(target.GetType(), parts[parts.Length - 1]);
            var property = member as PropertyInfo;
            var field = member as FieldInfo;
            if (property != null && property.CanWrite) property.SetValue(target, ConvertTo(value, property.PropertyType), null);
            else if (field != null) field.SetValue(target, ConvertTo(value, field.FieldType));
        }

        private static object ConvertTo(object value, Type type)
        {
            if (value == null || type.IsInstanceOfType(value)) return value;
            Type target = Nullable.GetUnderlyingType(type) ?? type;
            if (value is string && ((string)value).Length == 0 && target != typeof(string)) return type.IsValueType && target == type ? Activator.CreateInstance(type) : null;
            return Convert.ChangeType(value, target, CultureInfo.CurrentCulture);
        }

        private static MemberInfo FindMember(Type type, string name)
        {
            const BindingFlags flags = BindingFlags.Public | BindingFlags.Instance;
            foreach (BindingFlags extra in new[] { BindingFlags.Default, BindingFlags.IgnoreCase })
            {
                MemberInfo[] members = type.GetMember(name, MemberTypes.Property | MemberTypes.Field | MemberTypes.Method, flags | extra);
                MemberInfo found = members.FirstOrDefault(m => m is PropertyInfo && ((PropertyInfo)m).GetIndexParameters().Length == 0)
                    ?? members.FirstOrDefault(m => m is FieldInfo)
                    ?? members.FirstOrDefault(m => m is MethodInfo && ((MethodInfo)m).GetParameters().Length == 0);
                if (found != null) return found;
            }
            return null;
        }
    }

    /// <summary>A ListView whose rows are model objects given to SetObjects.</summary>
    public class ObjectListView : ListView, ISupportInitialize
    {
        public enum CellEditActivateMode { None, SingleClick, DoubleClick, F2Only }

        private readonly List<object> modelObjects = new List<object>();
        private Label emptyLabel;
        private string emptyListMsg;
        private int rowHeight = -1;
        private OlvListViewHitTestInfo mouseDownCell;
        private OlvListViewHitTestInfo lastOverCell;
        private CellEditEventArgs cellEdit;
        private bool selectionChangePending;
        private bool fitting;
        private OLVColumn sortColumn;
        private SortOrder sortOrder = SortOrder.None;

        public ObjectListView()
        {
            AllColumns = new List<OLVColumn>();
            OwnerDraw = true;
            View = View.Details;
            FullRowSelect = true;
            SelectedBackColor = Color.Empty;
            SelectedForeColor = Color.Empty;
            UnfocusedSelectedBackColor = Color.Empty;
            UnfocusedSelectedForeColor = Color.Empty;
        }

        public event EventHandler<CellClickEventArgs> ButtonClick;
        public event EventHandler<CellOverEventArgs> CellOver;
        public event EventHandler<CellEditEventArgs> CellEditStarting;
        public event EventHandler<CellEditEventArgs> CellEditFinishing;
        public event EventHandler SelectionChanged;

        public List<OLVColumn> AllColumns { get; private set; }
        public CellEditActivateMode CellEditActivation { get; set; }
        /// <summary>
        /// Stored but read nowhere: StartCellEdit always places the editor over the whole cell
        /// bounds, or over the renderer's edit rectangle when the column has a renderer.
        /// </summary>
        public bool CellEditUseWholeCell { get; set; }
        /// <summary>
        /// Stored but read nowhere: OnDrawColumnHeader always leaves the headers to the system's
        /// default drawing.
        /// </summary>
        public bool HeaderUsesThemes { get; set; }
        public Color SelectedBackColor { get; set; }
        public Color SelectedForeColor { get; set; }
        public Color UnfocusedSelectedBackColor { get; set; }
        public Color UnfocusedSelectedForeColor { get; set; }

        public string EmptyListMsg
        {
            get { return emptyListMsg; }
            set { emptyListMsg = value; UpdateEmptyMessage(); }
        }

        /// <summary>Row height in pixels, given to the list through a small image list's height.</summary>
        public int RowHeight
        {
            get { return rowHeight; }
            set { rowHeight = value; ApplyRowHeight(); }
        }

        public IEnumerable Objects
        {
            get { return modelObjects; }
            set { SetObjects(value); }
        }

        public object SelectedObject
        {
            get
            {
                int index = SelectedIndex;
                return index < 0 ? null : ((OLVListItem)Items[index]).RowObject;
            }
            set
            {
                SelectedIndex = Items.Cast<OLVListItem>().ToList().FindIndex(item => Equals(item.RowObject, value));
            }
        }

        public int SelectedIndex
        {
            get
            {
                for (int i = 0; i < Items.Count; i++)
                {
                    if (Items[i].Selected) return i;
                }
                return -1;
            }
            set
            {
                for (int i = 0; i < Items.Count; i++)
                {
                    Items[i].Selected = i == value;
                }
                if (value >= 0 && value < Items.Count) Items[value].Focused = true;
            }
        }

        public virtual void SetObjects(IEnumerable collection)
        {
            CancelCellEdit();
            modelObjects.Clear();
            if (collection != null) modelObjects.AddRange(collection.Cast<object>());
            BuildList();
        }

        private void BuildList()
        {
            IEnumerable<object> rows = modelObjects;
            if (sortColumn != null && sortOrder != SortOrder.None)
            {
                var comparer = Comparer<object>.Create(CompareAspects);
                rows = sortOrder == SortOrder.Ascending
                    ? rows.OrderBy(o => sortColumn.GetValue(o), comparer)
                    : rows.OrderByDescending(o => sortColumn.GetValue(o), comparer);
            }
            BeginUpdate();
            Items.Clear();
            foreach (object row in rows.ToList())
            {
                var item = new OLVListItem(row);
                FillItem(item);
                Items.Add(item);
            }
            EndUpdate();
            FitFreeSpaceColumns();
            UpdateEmptyMessage();
        }

        private static int CompareAspects(object a, object b)
        {
            if (a == null || b == null) return a == null ? (b == null ? 0 : -1) : 1;
            if (a is IComparable && a.GetType() == b.GetType()) return ((IComparable)a).CompareTo(b);
            return string.Compare(Convert.ToString(a, CultureInfo.CurrentCulture), Convert.ToString(b, CultureInfo.CurrentCulture), StringComparison.CurrentCulture);
        }

        private void FillItem(OLVListItem item)
        {
            item.SubItems.Clear();
            for (int i = 0; i < Columns.Count; i++)
            {
                var column = Columns[i] as OLVColumn;
                string text = column == null ? "" : column.GetStringValue(item.RowObject);
                if (i == 0) item.Text = text;
                else item.SubItems.Add(text);
            }
        }

        private void UpdateEmptyMessage()
        {
            bool show = !string.IsNullOrEmpty(emptyListMsg) && Items.Count == 0;
            if (emptyLabel == null)
            {
                if (!show) return;
                emptyLabel = new Label { AutoSize = true, ForeColor = SystemColors.GrayText, BackColor = Color.Transparent };
                Controls.Add(emptyLabel);
            }
            emptyLabel.Text = emptyListMsg ?? "";
            emptyLabel.Font = Font;
            emptyLabel.Location = new Point(6, (View == View.Details && HeaderStyle != ColumnHeaderStyle.None ? Font.Height + 10 : 0) + 6);
            emptyLabel.Visible = show;
            if (show) emptyLabel.BringToFront();
        }

        private void ApplyRowHeight()
        {
            if (rowHeight > 0 && (SmallImageList == null || SmallImageList.Tag == this))
                SmallImageList = new ImageList { ImageSize = new Size(1, Math.Min(rowHeight, 256)), Tag = this };
        }

        private void FitFreeSpaceColumns()
        {
            var fill = Columns.OfType<OLVColumn>().Where(c => c.FillsFreeSpace).ToList();
            if (fitting || fill.Count == 0 || ClientSize.Width <= 0) return;
            fitting = true;
            int fixedWidth = Columns.Cast<ColumnHeader>().Where(c => !fill.Contains(c)).Sum(c => c.Width);
            int each = Math.Max(20, (ClientSize.Width - fixedWidth - 4) / fill.Count);
            foreach (OLVColumn column in fill) column.Width = each;
            fitting = false;
        }

        /// <summary>Finds the row, column and cell bounds under a point of the client area.</summary>
        public OlvListViewHitTestInfo OlvHitTest(int x, int y)
        {
            for (int row = 0; row < Items.Count; row++)
            {
                Rectangle bounds = Items[row].GetBounds(ItemBoundsPortion.Entire);
                if (y < bounds.Top || y >= bounds.Bottom) continue;
                int left = bounds.Left;
                foreach (ColumnHeader header in Columns.Cast<ColumnHeader>().OrderBy(c => c.DisplayIndex))
                {
                    if (x >= left && x < left + header.Width)
                    {
                        var hti = new OlvListViewHitTestInfo((OLVListItem)Items[row], row, header.Index, header as OLVColumn,
                            new Rectangle(left, bounds.Top, header.Width, bounds.Height));
                        if (hti.Column != null && hti.Column.Renderer != null) hti.Column.Renderer.HitTest(hti, x, y);
                        return hti;
                    }
                    left += header.Width;
                }
            }
            return null;
        }

        protected override void OnDrawColumnHeader(DrawListViewColumnHeaderEventArgs e)
        {
            e.DrawDefault = true;
            base.OnDrawColumnHeader(e);
        }

        protected override void OnDrawItem(DrawListViewItemEventArgs e)
        {
            var item = e.Item as OLVListItem;
            if (View != View.Details)
                e.DrawDefault = true;
            else if (item != null && Columns.Count > 0 && Columns[0] is OLVColumn && ((OLVColumn)Columns[0]).Renderer != null)
                ((OLVColumn)Columns[0]).Renderer.RenderItem(e, e.Graphics, e.Bounds, item.RowObject);
            base.OnDrawItem(e);
        }

        protected override void OnDrawSubItem(DrawListViewSubItemEventArgs e)
        {
            base.OnDrawSubItem(e);
            var column = e.ColumnIndex < Columns.Count ? Columns[e.ColumnIndex] as OLVColumn : null;
            var item = e.Item as OLVListItem;
            bool selected = e.Item.Selected;
            Color back = selected ? Pick(Focused ? SelectedBackColor : UnfocusedSelectedBackColor, SystemColors.Highlight) : BackColor;
            Color fore = selected ? Pick(Focused ? SelectedForeColor : UnfocusedSelectedForeColor, SystemColors.HighlightText) : ForeColor;
            using (var brush = new SolidBrush(back)) e.Graphics.FillRectangle(brush, e.Bounds);
            if (column == null || item == null)
            {
                TextRenderer.DrawText(e.Graphics, e.SubItem.Text, Font, e.Bounds, fore, TextFormatFlags.VerticalCenter);
                return;
            }
            if (column.Renderer != null && column.Renderer.RenderSubItem(e, e.Graphics, e.Bounds, item.RowObject)) return;

            Rectangle textBounds = e.Bounds;
            if (column.IsButton)
            {
                if (string.IsNullOrEmpty(e.SubItem.Text)) return;
                Rectangle button = Rectangle.Inflate(e.Bounds, -2, -2);
                if (column.ButtonSizing == OLVColumn.ButtonSizingMode.TextBounds)
                {
                    Size text = TextRenderer.MeasureText(e.SubItem.Text, Font);
                    int width = Math.Min(button.Width, text.Width + 12);
                    button = new Rectangle(button.X + (button.Width - width) / 2, button.Y, width, button.Height);
                }
                ButtonRenderer.DrawButton(e.Graphics, button, e.SubItem.Text, Font, false, PushButtonState.Normal);
                return;
            }
            if (column.ImageGetter != null)
            {
                Image image = ResolveImage(column.ImageGetter(item.RowObject));
                if (image != null)
                {
                    int x = string.IsNullOrEmpty(e.SubItem.Text) && column.TextAlign == HorizontalAlignment.Center
                        ? e.Bounds.X + (e.Bounds.Width - image.Width) / 2 : e.Bounds.X + 2;
                    e.Graphics.DrawImage(image, x, e.Bounds.Y + (e.Bounds.Height - image.Height) / 2, image.Width, image.Height);
                    textBounds = new Rectangle(x + image.Width + 2, e.Bounds.Y, Math.Max(0, e.Bounds.Right - x - image.Width - 2), e.Bounds.Height);
                }
            }
            TextFormatFlags flags = TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix |
                (column.TextAlign == HorizontalAlignment.Center ? TextFormatFlags.HorizontalCenter :
                 column.TextAlign == HorizontalAlignment.Right ? TextFormatFlags.Right : TextFormatFlags.Left);
            TextRenderer.DrawText(e.Graphics, e.SubItem.Text, Font, textBounds, fore, flags);
        }

        private static Color Pick(Color chosen, Color fallback)
        {
            return chosen.IsEmpty ? fallback : chosen;
        }

        private Image ResolveImage(object key)
        {
            if (key is Image) return (Image)key;
            ImageList images = SmallImageList;
            if (images == null || key == null) return null;
            if (key is string) return images.Images.ContainsKey((string)key) ? images.Images[(string)key] : null;
            if (key is int) return (int)key >= 0 && (int)key < images.Images.Count ? images.Images[(int)key] : null;
            return null;
        }

        protected override void OnHandleCreated(EventArgs e)
        {
            base.OnHandleCreated(e);
            ApplyRowHeight();
            FitFreeSpaceColumns();
        }

        protected override void OnResize(EventArgs e)
        {
            base.OnResize(e);
            FitFreeSpaceColumns();
        }

        protected override void OnColumnClick(ColumnClickEventArgs e)
        {
            base.OnColumnClick(e);
            var column = Columns[e.Column] as OLVColumn;
            if (column == null || !column.Sortable) return;
            // Sorting only reorders the rows in BuildList, with no sort arrow in the header and no
            // groups, both of which ObjectListView can show.
            sortOrder = column == sortColumn && sortOrder == SortOrder.Ascending ? SortOrder.Descending : SortOrder.Ascending;
            sortColumn = column;
            CancelCellEdit();
            BuildList();
        }

        protected override void OnSelectedIndexChanged(EventArgs e)
        {
            base.OnSelectedIndexChanged(e);
            // Selecting a row clears the old one first; listeners hear once, after both.
            if (!IsHandleCreated)
            {
                if (SelectionChanged != null) SelectionChanged(this, EventArgs.Empty);
                return;
            }
            if (selectionChangePending) return;
            selectionChangePending = true;
            BeginInvoke((MethodInvoker)delegate
            {
                selectionChangePending = false;
                if (SelectionChanged != null) SelectionChanged(this, EventArgs.Empty);
            });
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            OlvListViewHitTestInfo hti = OlvHitTest(e.X, e.Y);
            bool same = hti != null && lastOverCell != null && hti.RowIndex == lastOverCell.RowIndex && hti.ColumnIndex == lastOverCell.ColumnIndex;
            lastOverCell = hti;
            if (hti != null && !same && CellOver != null) CellOver(this, new CellOverEventArgs(hti));
        }

        protected override void OnMouseDown(MouseEventArgs e)
        {
            if (cellEdit != null) FinishCellEdit();
            base.OnMouseDown(e);
            mouseDownCell = e.Button == MouseButtons.Left ? OlvHitTest(e.X, e.Y) : null;
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            base.OnMouseUp(e);
            OlvListViewHitTestInfo down = mouseDownCell;
            mouseDownCell = null;
            if (e.Button != MouseButtons.Left || down == null || down.Column == null) return;
            OlvListViewHitTestInfo hti = OlvHitTest(e.X, e.Y);
            if (hti == null || hti.RowIndex != down.RowIndex || hti.ColumnIndex != down.ColumnIndex) return;
            if (hti.Column.IsButton)
            {
                if (!string.IsNullOrEmpty(hti.Column.GetStringValue(hti.RowObject)) && ButtonClick != null)
                    ButtonClick(this, new CellClickEventArgs(hti));
            }
            else if (CellEditActivation == CellEditActivateMode.SingleClick)
            {
                StartCellEdit(hti);
            }
        }

        protected override void OnMouseDoubleClick(MouseEventArgs e)
        {
            base.OnMouseDoubleClick(e);
            if (CellEditActivation != CellEditActivateMode.DoubleClick || e.Button != MouseButtons.Left) return;
            OlvListViewHitTestInfo hti = OlvHitTest(e.X, e.Y);
            if (hti != null && hti.Column != null && !hti.Column.IsButton) StartCellEdit(hti);
        }

        protected override void OnKeyDown(KeyEventArgs e)
        {
            base.OnKeyDown(e);
            if (e.KeyCode != Keys.F2 || CellEditActivation == CellEditActivateMode.None || SelectedIndex < 0) return;
            Rectangle bounds = Items[SelectedIndex].GetBounds(ItemBoundsPortion.Entire);
            OlvListViewHitTestInfo hti = OlvHitTest(bounds.Left + 1, bounds.Top + 1);
            if (hti != null && hti.Column != null) StartCellEdit(hti);
        }

        /// <summary>Puts an editor over the cell; CellEditStarting may replace it or cancel.</summary>
        private void StartCellEdit(OlvListViewHitTestInfo hti)
        {
            if (!hti.Column.IsEditable) return;
            FinishCellEdit();
            Rectangle bounds = hti.CellBounds;
            string text = hti.Column.GetStringValue(hti.RowObject);
            if (hti.Column.Renderer != null)
            {
                using (Graphics g = CreateGraphics())
                {
                    bounds = hti.Column.Renderer.GetEditRectangle(g, bounds, hti.Item, hti.ColumnIndex, TextRenderer.MeasureText(text, Font));
                }
            }
            // Every cell is edited in a plain TextBox here, and the edited text is converted back
            // later by PutValue; ObjectListView chooses the editor control from the type of the
            // cell's value, for example a check box for a bool or a date picker for a DateTime.
            var editor = new TextBox { Text = text, Font = Font, BorderStyle = BorderStyle.FixedSingle };
            var args = new CellEditEventArgs(hti.Column, editor, bounds, hti.Item, hti.ColumnIndex);
            if (CellEditStarting != null) CellEditStarting(this, args);
            if (args.Control != editor) editor.Dispose();
            if (args.Cancel || args.Control == null)
            {
                if (args.Control != null && args.Control != editor) args.Control.Dispose();
                return;
            }
            Control control = args.Control;
            control.Bounds = args.CellBounds;
            control.KeyDown += Editor_KeyDown;
            control.Leave += Editor_Leave;
            Controls.Add(control);
            control.BringToFront();
            cellEdit = args;
            control.Focus();
        }

        private void Editor_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.Enter && !(sender is ComboBox && ((ComboBox)sender).DroppedDown)) FinishCellEdit();
            else if (e.KeyCode == Keys.Escape) CancelCellEdit();
        }

        private void Editor_Leave(object sender, EventArgs e)
        {
            FinishCellEdit();
        }

        /// <summary>Ends the edit: CellEditFinishing sees the new value, which is then written to the model.</summary>
        public virtual void FinishCellEdit()
        {
            CellEditEventArgs args = cellEdit;
            if (args == null) return;
            cellEdit = null;
            Control control = args.Control;
            args.NewValue = EditorValue(control);
            if (CellEditFinishing != null) CellEditFinishing(this, args);
            if (!args.Cancel)
            {
                args.Column.PutValue(args.RowObject, args.NewValue);
                FillItem(args.ListViewItem);
                Invalidate();
            }
            CloseEditor(args.Control ?? control);
        }

        private void CancelCellEdit()
        {
            CellEditEventArgs args = cellEdit;
            if (args == null) return;
            cellEdit = null;
            CloseEditor(args.Control);
        }

        private void CloseEditor(Control control)
        {
            if (control == null || control.IsDisposed) return;
            control.KeyDown -= Editor_KeyDown;
            control.Leave -= Editor_Leave;
            Controls.Remove(control);
            control.Dispose();
            Focus();
        }

        private static object EditorValue(Control control)
        {
            if (control == null || control.IsDisposed) return null;
            var combo = control as ComboBox;
            if (combo != null) return combo.SelectedValue ?? combo.SelectedItem ?? combo.Text;
            return control.Text;
        }

        void ISupportInitialize.BeginInit()
        {
        }

        void ISupportInitialize.EndInit()
        {
            ApplyRowHeight();
            UpdateEmptyMessage();
        }
    }
}
