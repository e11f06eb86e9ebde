// Stand-in for the outside FarPoint Spread library (namespaces FarPoint.Win.Spread and
// FarPoint.Win.Spread.Model): the sheet, its own store of cells, rows, columns, labels and
// selection, with only the members 004_DrmTekkin calls.
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using FarPoint.Win.Spread.Model;
using CT = FarPoint.Win.Spread.CellType;

namespace FarPoint.Win.Spread.Model
{
   public enum ReferenceStyle { A1, R1C1 }

   public class DefaultSheetDataModel
   {
      readonly SheetView sheet;

      internal DefaultSheetDataModel(SheetView sheet) { this.sheet = sheet; }

      public void ClearData(int row, int column, int rowCount, int columnCount)
      {
         for (int r = row; r < row + rowCount; r++)
            for (int c = column; c < column + columnCount; c++) sheet.SetValue(r, c, null);
      }
   }
}

namespace FarPoint.Win.Spread
{
   public class SpreadRow
   {
      readonly SheetView sheet;
      string label;
      float height;
      internal readonly Dictionary<int, object> Values = new Dictionary<int, object>();
      internal readonly Dictionary<int, bool> LockedCells = new Dictionary<int, bool>();

      public SpreadRow() { Resizable = true; }
      internal SpreadRow(SheetView sheet) : this() { this.sheet = sheet; }

      public string Label
      {
         get { return label; }
         set { label = value; if (sheet != null) sheet.Changed(false); }
      }

      public float Height
      {
         get { return height; }
         set { height = value; if (sheet != null) sheet.Changed(false); }
      }

      public bool Resizable { get; set; }
   }

   public class SpreadColumn
   {
      readonly SheetView sheet;
      CT.BaseCellType cellType;
      bool locked;
      string label;
      float width = 60;
      CellHorizontalAlignment horizontal;

      public SpreadColumn() { Resizable = true; }
      internal SpreadColumn(SheetView sheet) : this() { this.sheet = sheet; }

      void Changed(bool structure) { if (sheet != null) sheet.Changed(structure); }
      void CellTypeChanged(object sender, EventArgs e) { Changed(false); }

      public CT.BaseCellType CellType
      {
         get { return cellType; }
         set
         {
            if (cellType != null) cellType.Changed -= CellTypeChanged;
            cellType = value;
            if (cellType != null && sheet != null) cellType.Changed += CellTypeChanged;
            Changed(true);
         }
      }

      public bool Locked { get { return locked; } set { locked = value; Changed(false); } }
      public string Label { get { return label; } set { label = value; Changed(false); } }
      public float Width { get { return width; } set { width = value; Changed(true); } }
      public CellHorizontalAlignment HorizontalAlignment { get { return horizontal; } set { horizontal = value; Changed(true); } }
      public CellVerticalAlignment VerticalAlignment { get; set; }
      public object Tag { get; set; }
      public bool Resizable { get; set; }
   }

   public class SpreadRowList
   {
      readonly SheetView sheet;

      internal SpreadRowList(SheetView sheet) { this.sheet = sheet; Default = new SpreadRow(); }

      public SpreadRow this[int index] { get { return Get(index); } }

      // A row past the sheet is a loose one, so settings made on it go nowhere.
      public SpreadRow Get(int index)
      {
         return index >= 0 && index < sheet.RowCount ? sheet.RowList[index] : new SpreadRow();
      }

      public SpreadRow Default { get; private set; }

      public void Clear() { sheet.RowCount = 0; }
   }

   public class SpreadColumnList
   {
      readonly SheetView sheet;

      internal SpreadColumnList(SheetView sheet) { this.sheet = sheet; Default = new SpreadColumn(); }

      public SpreadColumn this[int index] { get { return Get(index); } }

      public SpreadColumn Get(int index)
      {
         return index >= 0 && index < sheet.ColumnCount ? sheet.ColumnList[index] : new SpreadColumn();
      }

      public SpreadColumn Default { get; private set; }
   }

   /// <summary>One cell of the sheet, or of its column header, read and written through the sheet.</summary>
   public class SpreadCell
   {
      readonly SheetView sheet;
      readonly int row, column;
      readonly bool header;

      internal SpreadCell(SheetView sheet, int row, int column, bool header)
      {
         this.sheet = sheet; this.row = row; this.column = column; this.header = header;
      }

      public object Value
      {
         // A header cell gives its column's label whatever header row it is on, and a value set on
         // any header row but the first is dropped; Spread keeps a separate value for each header
         // cell.
         get { return header ? (object)sheet.Columns.Get(column).Label : sheet.GetValue(row, column); }
         set
         {
            if (!header) sheet.SetValue(row, column, value);
            else if (row == 0) sheet.Columns.Get(column).Label = Convert.ToString(value);
         }
      }

      public string Text { get { return header ? Convert.ToString(Value) : sheet.GetText(row, column); } }

      public bool Locked
      {
         get { return sheet.IsLocked(row, column); }
         set { sheet.SetLocked(row, column, value); }
      }

      public CT.BaseCellType CellType { get { return sheet.GetCellType(row, column); } }
      /// <summary>
      /// Cells.Get builds a new cell object on every lookup, so an alignment set here is gone by
      /// the next lookup, unlike Spread, where a cell keeps the alignment it was given.
      /// </summary>
      public CellVerticalAlignment VerticalAlignment { get; set; }
   }

   public class SpreadCellList
   {
      readonly SheetView sheet;
      readonly bool header;

      internal SpreadCellList(SheetView sheet, bool header) { this.sheet = sheet; this.header = header; }

      public SpreadCell this[int row, int column] { get { return Get(row, column); } }
      public SpreadCell Get(int row, int column) { return new SpreadCell(sheet, row, column, header); }
   }

   public class SpreadHeaderLines<T> where T : new()
   {
      readonly Dictionary<int, T> lines = new Dictionary<int, T>();

      public SpreadHeaderLines() { Default = new T(); }

      public T Default { get; private set; }

      public T Get(int index)
      {
         T line;
         if (!lines.TryGetValue(index, out line)) lines[index] = line = new T();
         return line;
      }
   }

   /// <summary>A header or footer area of the sheet: its label cells and settings.</summary>
   public class SpreadHeader
   {
      internal SpreadHeader(SheetView sheet)
      {
         // Every header area made here, the row header, the column footer and the filter bar
         // included, gets cells that read and write the column labels, unlike Spread, where each
         // header area keeps cells of its own.
         Cells = new SpreadCellList(sheet, true);
         Rows = new SpreadHeaderLines<SpreadRow>();
         Columns = new SpreadHeaderLines<SpreadColumn>();
         DefaultStyle = new SpreadStyleSettings();
      }

      public SpreadCellList Cells { get; private set; }
      public SpreadHeaderLines<SpreadRow> Rows { get; private set; }
      public SpreadHeaderLines<SpreadColumn> Columns { get; private set; }
      public SpreadStyleSettings DefaultStyle { get; private set; }
   }

   public class SpreadSelection
   {
      readonly SheetView sheet;

      internal SpreadSelection(SheetView sheet) { this.sheet = sheet; }

      int Bound(bool last)
      {
         int first = sheet.ActiveRowIndex, end = first;
         if (sheet.Owner != null) sheet.Owner.SelectedRowRange(ref first, ref end);
         return last ? end : first;
      }

      public int AnchorRow { get { return Bound(false); } }
      public int LeadRow { get { return Bound(true); } }
   }

   public class SpreadModels
   {
      internal SpreadModels(SheetView sheet)
      {
         Selection = new SpreadSelection(sheet);
         Data = new DefaultSheetDataModel(sheet);
      }

      public SpreadSelection Selection { get; private set; }
      public object Data { get; private set; }
   }

   /// <summary>A sheet of cells: it holds the values, labels, locks and active cell; the grid it is added to shows it.</summary>
   public class SheetView : ISupportInitialize
   {
      internal readonly List<SpreadRow> RowList = new List<SpreadRow>();
      internal readonly List<SpreadColumn> ColumnList = new List<SpreadColumn>();
      internal FpSpread Owner;
      internal bool Initializing;
      int activeRow, activeColumn;
      OperationMode operationMode;

      public SheetView()
      {
         Rows = new SpreadRowList(this);
         Columns = new SpreadColumnList(this);
         Cells = new SpreadCellList(this, false);
         ColumnHeader = new SpreadHeader(this);
         RowHeader = new SpreadHeader(this);
         ColumnFooter = new SpreadHeader(this);
         FilterBar = new SpreadHeader(this);
         SheetCornerStyle = new SpreadStyleSettings();
         ColumnFooterSheetCornerStyle = new SpreadStyleSettings();
         FilterBarHeaderStyle = new SpreadStyleSettings();
         Models = new SpreadModels(this);
      }

      internal void Changed(bool structure)
      {
         if (Owner != null && !Initializing) Owner.SheetChanged(structure);
      }

      public void BeginInit() { Initializing = true; }

      public void EndInit()
      {
         Initializing = false;
         Changed(true);
      }

      /// <summary>
      /// Only rows, columns and the active cell are cleared here; the sheet name, reference style,
      /// operation mode and header settings stay as they were, whereas Spread's Reset returns the
      /// whole sheet to its default settings.
      /// </summary>
      public void Reset()
      {
         RowList.Clear();
         ColumnList.Clear();
         activeRow = activeColumn = 0;
         Changed(true);
      }

      public string SheetName { get; set; }
      public ReferenceStyle ReferenceStyle { get; set; }
      public bool ShowRowSelector { get; set; }
      public SpreadRowList Rows { get; private set; }
      public SpreadColumnList Columns { get; private set; }
      public SpreadCellList Cells { get; private set; }
      public SpreadHeader ColumnHeader { get; private set; }
      public SpreadHeader RowHeader { get; private set; }
      public SpreadHeader ColumnFooter { get; private set; }
      public SpreadHeader FilterBar { get; private set; }
      public SpreadStyleSettings SheetCornerStyle { get; private set; }
      public SpreadStyleSettings ColumnFooterSheetCornerStyle { get; private set; }
      public SpreadStyleSettings FilterBarHeaderStyle { get; private set; }
      public SpreadModels Models { get; private set; }

      public int RowCount
      {
         get { return RowList.Count; }
         set
         {
            value = Math.Max(0, value);
            if (value < RowList.Count) RowList.RemoveRange(value, RowList.Count - value);
            while (RowList.Count < value) RowList.Add(new SpreadRow(this));
            ClampActive();
            Changed(true);
         }
      }

      public int ColumnCount
      {
         get { return ColumnList.Count; }
         set
         {
            value = Math.Max(0, value);
            if (value < ColumnList.Count) ColumnList.RemoveRange(value, ColumnList.Count - value);
            while (ColumnList.Count < value) ColumnList.Add(new SpreadColumn(this));
            ClampActive();
            Changed(true);
         }
      }

      void ClampActive()
      {
         activeRow = Math.Max(0, Math.Min(activeRow, RowCount - 1));
         activeColumn = Math.Max(0, Math.Min(activeColumn, ColumnCount - 1));
      }

      bool InSheet(int row, int column)
      {
         return row >= 0 && row < RowCount && column >= 0 && column < ColumnCount;
      }

      public object GetValue(int row, int column)
      {
         object value;
         return InSheet(row, column) && RowList[row].Values.TryGetValue(column, out value) ? value : null;
      }

      /// <summary>Stores the value as given; the last argument is accepted and not used.</summary>
      public void SetValue(int row, int column, object value, object unused = null)
      {
         if (!InSheet(row, column)) return;
         RowList[row].Values[column] = value;
         if (Owner != null && !Initializing) Owner.ValueChanged(row, column);
      }

      internal string GetText(int row, int column)
      {
         var type = GetCellType(row, column) ?? new CT.GeneralCellType();
         return type.Format(GetValue(row, column));
      }

      internal bool IsLocked(int row, int column)
      {
         if (!InSheet(row, column)) return false;
         bool locked;
         return RowList[row].LockedCells.TryGetValue(column, out locked) ? locked : ColumnList[column].Locked;
      }

      internal void SetLocked(int row, int column, bool locked)
      {
         if (!InSheet(row, column)) return;
         RowList[row].LockedCells[column] = locked;
         Changed(false);
      }

      public CT.BaseCellType GetCellType(int row, int column)
      {
         return InSheet(row, column) ? ColumnList[column].CellType : null;
      }

      public void SetColumnLabel(int row, int column, string label)
      {
         // Only the first header row takes a label, and for any other row this stub does nothing,
         // while Spread sets the label on the header row it is given.
         if (row == 0) Columns.Get(column).Label = label;
      }

      public string GetRowLabel(int row, int column)
      {
         if (row < 0 || row >= RowCount) return null;
         return RowList[row].Label ?? (row + 1).ToString();
      }

      public void AddRows(int row, int count)
      {
         EndEdit();
         row = Math.Max(0, Math.Min(row, RowCount));
         for (int i = 0; i < count; i++) RowList.Insert(row, new SpreadRow(this));
         Changed(true);
      }

      public void RemoveRows(int row, int count)
      {
         if (row < 0 || row >= RowCount || count <= 0) return;
         EndEdit();
         RowList.RemoveRange(row, Math.Min(count, RowCount - row));
         ClampActive();
         Changed(true);
      }

      // A cell being edited keeps its text for the row it belongs to, not the row moved into its place.
      void EndEdit() { if (Owner != null && Owner.IsCurrentCellInEditMode) Owner.EndEdit(); }

      /// <summary>Sorts whole rows by the values in one column, as the comparer orders them.</summary>
      public void SortRows(int column, bool ascending, bool unused, IComparer comparer)
      {
         if (column < 0 || column >= ColumnCount) return;
         Comparison<SpreadRow> byValue = (a, b) =>
         {
            object x, y;
            a.Values.TryGetValue(column, out x);
            b.Values.TryGetValue(column, out y);
            int order = comparer != null ? comparer.Compare(x, y) : Comparer.Default.Compare(x, y);
            return ascending ? order : -order;
         };
         EndEdit();
         var sorted = RowList.OrderBy(r => r, Comparer<SpreadRow>.Create(byValue)).ToList();
         RowList.Clear();
         RowList.AddRange(sorted);
         Changed(true);
      }

      public int ActiveRowIndex
      {
         get { return activeRow; }
         set { SetActiveCell(value, activeColumn); }
      }

      public int ActiveColumnIndex
      {
         get { return activeColumn; }
         set { SetActiveCell(activeRow, value); }
      }

      /// <summary>Moves the active cell; a cell past the sheet is not taken.</summary>
      public void SetActiveCell(int row, int column)
      {
         if (!InSheet(row, column)) return;
         // The grid reports the new cell once it is there, so until then the old one stays active.
         if (Owner == null || Initializing || !Owner.ShowActiveCell(row, column)) TakeActiveCell(row, column);
      }

      // The cell the grid has moved to.
      internal void TakeActiveCell(int row, int column)
      {
         activeRow = row;
         activeColumn = column;
      }

      public OperationMode OperationMode
      {
         get { return operationMode; }
         set { operationMode = value; Changed(false); }
      }
   }
}
