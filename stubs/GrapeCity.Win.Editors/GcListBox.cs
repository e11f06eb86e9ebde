// Stand-in for the outside input controls library (namespace GrapeCity.Win.Editors):
// GcListBox, a multi-column list with an optional check box per row, shown through a
// DataGridView. One row per ListItem, one column per ListColumn.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;

namespace GrapeCity.Win.Editors
{
    public class GcListBox : Control, ISupportInitialize
    {
        private readonly DataGridView grid = new DataGridView
        {
            Dock = DockStyle.Fill,
            ReadOnly = true,
            AllowUserToAddRows = false,
            AllowUserToDeleteRows = false,
            AllowUserToResizeRows = false,
            RowHeadersVisible = false,
            MultiSelect = false,
            SelectionMode = DataGridViewSelectionMode.FullRowSelect,
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing,
            BackgroundColor = SystemColors.Window
        };
        private bool showCheckBox;
        private bool initializing;
        private bool picking;
        private int selectedIndex = -1;
        private SelectionMode selectionMode = SelectionMode.One;
        private static readonly Image NoImage = new Bitmap(1, 1);

        public GcListBox()
        {
            Columns = new ListColumnCollection(this);
            Items = new ListItemCollection(this);
            Controls.Add(grid);
            grid.CellMouseClick += (s, e) =>
            {
                if (e.Button == MouseButtons.Left && e.RowIndex >= 0 && showCheckBox && (CheckOnClick || e.ColumnIndex == 0))
                    Items[e.RowIndex].Checked = !Items[e.RowIndex].Checked;
            };
            grid.KeyDown += (s, e) =>
            {
                if (e.KeyCode == Keys.Space && showCheckBox && grid.CurrentRow != null)
                    Items[grid.CurrentRow.Index].Checked = !Items[grid.CurrentRow.Index].Checked;
            };
            // Only the user selects a row: the grid's own pick of the first row when it is
            // filled or shown is undone, so the list starts with no selection. A click selects
            // its row even when the focus stays elsewhere (Mono leaves it on the editor of a
            // grid clicked before).
            grid.CellMouseDown += (s, e) => picking = e.Button == MouseButtons.Left && e.RowIndex >= 0;
            grid.MouseUp += (s, e) => picking = false;
            grid.SelectionChanged += (s, e) =>
            {
                if (!grid.Focused && !picking && grid.SelectedRows.Count > 0)
                    grid.ClearSelection();
                int index = grid.SelectedRows.Count == 0 || selectionMode == SelectionMode.None ? -1 : grid.SelectedRows[0].Index;
                if (index != selectedIndex && !initializing)
                {
                    selectedIndex = index;
                    SelectedIndexChanged?.Invoke(this, EventArgs.Empty);
                }
            };
            grid.DoubleClick += (s, e) => OnDoubleClick(e);
            // Mono draws its error image for an empty image cell; an item without image shows none.
            grid.CellFormatting += (s, e) =>
            {
                if (e.Value == null && grid.Columns[e.ColumnIndex] is DataGridViewImageColumn)
                {
                    e.Value = NoImage;
                    e.FormattingApplied = true;
                }
            };
        }

        public event EventHandler SelectedIndexChanged;

        public ListColumnCollection Columns { get; }
        public ListItemCollection Items { get; }
        public Collection<ItemTemplate> ItemTemplates { get; } = new Collection<ItemTemplate>();
        public ListHeaderPane ListHeaderPane { get; } = new ListHeaderPane();
        public GridLines GridLines { get; } = new GridLines();
        /// <summary>
        /// ScrollBarMode, ShowItemImage, ListColumn.AutoWidth and the alignment of an item's own
        /// sub-items are stored and never read in this stub, so they change nothing on screen,
        /// unlike the real list box, which lays itself out by them.
        /// </summary>
        public ScrollBarMode ScrollBarMode { get; set; }
        public bool ShowItemImage { get; set; }
        public bool CheckOnClick { get; set; }

        public bool ShowCheckBox
        {
            get { return showCheckBox; }
            set { showCheckBox = value; Rebuild(); }
        }

        public ScrollBars ScrollBars
        {
            get { return grid.ScrollBars; }
            set { grid.ScrollBars = value; }
        }

        public BorderStyle BorderStyle
        {
            get { return grid.BorderStyle; }
            set { grid.BorderStyle = value; }
        }

        // None shows no selection.
        public SelectionMode SelectionMode
        {
            get { return selectionMode; }
            set
            {
                selectionMode = value;
                grid.DefaultCellStyle.SelectionBackColor = value == SelectionMode.None ? grid.DefaultCellStyle.BackColor : SystemColors.Highlight;
                grid.DefaultCellStyle.SelectionForeColor = value == SelectionMode.None ? grid.DefaultCellStyle.ForeColor : SystemColors.HighlightText;
            }
        }

        public int SelectedIndex
        {
            // Only the user's click sets the selection in this stub, because the property has no
            // setter; the real list box also lets code select a row through SelectedIndex.
            get { return selectedIndex; }
        }

        // The indices of the checked rows, in ascending order.
        public ReadOnlyCollection<int> CheckedIndices
        {
            get { return Items.Select((item, i) => item.Checked ? i : -1).Where(i => i >= 0).ToList().AsReadOnly(); }
        }

        public void BeginInit()
        {
            initializing = true;
        }

        public void EndInit()
        {
            initializing = false;
            Rebuild();
        }

        // Builds the grid's columns and rows from Columns and Items.
        internal void Rebuild()
        {
            if (initializing)
                return;
            grid.Rows.Clear();
            grid.Columns.Clear();
            if (showCheckBox)
                grid.Columns.Add(new DataGridViewCheckBoxColumn { Width = 24, HeaderText = "" });
            // A column's settings reach the grid only on a rebuild, so a change made to a
            // ListColumn after it has been added does not show until the next rebuild, whereas the
            // real list box shows the change.
            foreach (ListColumn column in Columns)
            {
                DataGridViewColumn view = column.DataDisplayType == DataDisplayType.Image
                    ? new DataGridViewImageColumn { ImageLayout = DataGridViewImageCellLayout.Zoom }
                    : (DataGridViewColumn)new DataGridViewTextBoxColumn();
                view.HeaderText = column.Header.Text;
                view.Width = column.Width;
                view.SortMode = DataGridViewColumnSortMode.NotSortable;
                view.HeaderCell.Style.Alignment = (DataGridViewContentAlignment)column.Header.ContentAlignment;
                view.DefaultCellStyle.Alignment = (DataGridViewContentAlignment)column.DefaultSubItem.ContentAlignment;
                view.DefaultCellStyle.NullValue = null;
                grid.Columns.Add(view);
            }
            grid.ColumnHeadersHeight = Math.Max(ListHeaderPane.Height, 4);
            ItemTemplate template = ItemTemplates.FirstOrDefault();
            if (template != null && !template.AutoItemHeight)
                grid.RowTemplate.Height = template.Height;
            Line line = GridLines.HorizontalLines;
            grid.CellBorderStyle = line != null && line.Style != LineStyle.None ? DataGridViewCellBorderStyle.SingleHorizontal : DataGridViewCellBorderStyle.None;
            if (line != null)
                grid.GridColor = line.Color;
            for (int i = 0; i < Items.Count; i++)
                AddRow(Items[i]);
        }

        internal void AddRow(ListItem item)
        {
            if (initializing || grid.Columns.Count == 0)
                return;
            var values = new List<object>();
            if (showCheckBox)
                values.Add(item.Checked);
            for (int c = 0; c < Columns.Count; c++)
                values.Add(c < item.SubItems.Count ? item.SubItems[c].Value : null);
            grid.Rows.Add(values.ToArray());
        }

        internal void ShowChecked(ListItem item)
        {
            int row = Items.IndexOf(item);
            if (showCheckBox && row >= 0 && row < grid.Rows.Count)
                grid.Rows[row].Cells[0].Value = item.Checked;
        }
    }

    public class ListColumnCollection : Collection<ListColumn>
    {
        private readonly GcListBox owner;

        internal ListColumnCollection(GcListBox owner)
        {
            this.owner = owner;
        }

        public void AddRange(ListColumn[] columns)
        {
            foreach (ListColumn column in columns)
                Items.Add(column);
            owner.Rebuild();
        }
    }

    public class ListItemCollection : Collection<ListItem>
    {
        private readonly GcListBox owner;

        internal ListItemCollection(GcListBox owner)
        {
            this.owner = owner;
        }

        protected override void InsertItem(int index, ListItem item)
        {
            base.InsertItem(index, item);
            item.Owner = owner;
            if (index == Count - 1)
                owner.AddRow(item);
            else
                owner.Rebuild();
        }

        /// <summary>
        /// Only inserting and clearing reach the grid here; removing or replacing an item changes
        /// Items but leaves the grid's rows as they were, unlike the real list box, which updates
        /// its display.
        /// </summary>
        protected override void ClearItems()
        {
            base.ClearItems();
            owner.Rebuild();
        }
    }

    public class ListColumn
    {
        public ListColumnHeader Header { get; } = new ListColumnHeader();
        public SubItem DefaultSubItem { get; } = new SubItem(null);
        public int Width { get; set; } = 100;
        public bool AutoWidth { get; set; } = true;
        public DataDisplayType DataDisplayType { get; set; }
    }

    public class ListColumnHeader
    {
        public string Text { get; set; } = "";
        public ContentAlignment ContentAlignment { get; set; } = ContentAlignment.MiddleLeft;
    }

    public class ListItem
    {
        private bool isChecked;

        // Each element is a SubItem or a plain value.
        public ListItem(object[] subItems)
        {
            SubItems = (subItems ?? new object[0]).Select(v => v as SubItem ?? new SubItem(v)).ToList();
        }

        internal List<SubItem> SubItems { get; }
        internal GcListBox Owner { get; set; }

        public bool Checked
        {
            get { return isChecked; }
            set
            {
                isChecked = value;
                Owner?.ShowChecked(this);
            }
        }
    }

    public class SubItem
    {
        public SubItem(object value)
        {
            Value = value;
        }

        internal object Value { get; }
        public ContentAlignment ContentAlignment { get; set; } = ContentAlignment.MiddleLeft;
    }

    public class ItemTemplate
    {
        public bool AutoItemHeight { get; set; } = true;
        public int Height { get; set; }
    }

    public class ListHeaderPane
    {
        public int Height { get; set; } = 20;
    }

    public class GridLines
    {
        public Line HorizontalLines { get; set; }
    }

    public class Line
    {
        public Line(LineStyle style, Color color)
        {
            Style = style;
            Color = color;
        }

        internal LineStyle Style { get; }
        internal Color Color { get; }
    }

    public enum LineStyle
    {
        None
    }

    public enum ScrollBarMode
    {
        Normal
    }

    public enum DataDisplayType
    {
        Text,
        Image
    }
}
