// Stand-in for the outside FarPoint Spread library (namespace FarPoint.Win.Spread): the grid
// control, a DataGridView that shows its SheetView, with only the members 004_DrmTekkin calls.
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using CT = FarPoint.Win.Spread.CellType;

namespace FarPoint.Win.Spread
{
   public class SpreadSheetList : List<SheetView>
   {
      readonly FpSpread owner;

      internal SpreadSheetList(FpSpread owner) { this.owner = owner; }

      public new void AddRange(IEnumerable<SheetView> sheets)
      {
         base.AddRange(sheets);
         owner.SheetChanged(true);
      }
   }

   // The text editor of text and number cells; it takes the keys the grid hands on.
   class SpreadTextEditor : DataGridViewTextBoxEditingControl
   {
      internal void ForwardKey(KeyEventArgs e) { OnKeyDown(e); }
   }

   class SpreadTextCell : DataGridViewTextBoxCell
   {
      public override Type EditType { get { return typeof(SpreadTextEditor); } }

      public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle style)
      {
         // Not the base: Mono's text cell swaps in an editor of its own.
         var text = DataGridView.EditingControl as SpreadTextEditor;
         var spread = DataGridView as FpSpread;
         if (text == null || spread == null) return;
         var type = spread.Sheet.GetCellType(rowIndex, ColumnIndex) as CT.TextCellType;
         text.EditingControlDataGridView = DataGridView;
         text.MaxLength = type != null && type.MaxLength > 0 ? type.MaxLength : 32767;
         text.Text = Convert.ToString(initialFormattedValue);
         text.ApplyCellStyleToEditingControl(style);
         text.PrepareEditingControlForEdit(spread.EditModeReplace);
      }
   }

   // A combo cell: edited with an FpCombo (Mono's own combo cell can't edit).
   class SpreadComboCell : DataGridViewTextBoxCell
   {
      public override Type EditType { get { return typeof(FpCombo); } }

      public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle style)
      {
         // Not the base: Mono's text cell takes its editor for a TextBox.
         var combo = DataGridView.EditingControl as FpCombo;
         var spread = DataGridView as FpSpread;
         if (combo == null || spread == null) return;
         var type = spread.Sheet.GetCellType(rowIndex, ColumnIndex) as CT.ComboBoxCellType;
         combo.Items.Clear();
         if (type != null && type.Items != null) combo.Items.AddRange(type.Items);
         combo.ApplyCellStyleToEditingControl(style);
         combo.EditingControlFormattedValue = initialFormattedValue;
      }
   }

   /// <summary>The grid: shows the cells of its first sheet and lets the user edit them.</summary>
   public class FpSpread : DataGridView, ISupportInitialize
   {
      readonly InputMap inputMap = new InputMap();
      readonly FpCheckBox checkEditor = new FpCheckBox();
      int quiet;                 // above 0 while being set up or rebuilt: no events
      bool initializing, editOn;
      Control editor;
      ScrollBarPolicy horizontalPolicy, verticalPolicy;

      public FpSpread()
      {
         VirtualMode = true;
         AllowUserToAddRows = false;
         AllowUserToDeleteRows = false;
         AllowUserToResizeRows = false;
         EditMode = DataGridViewEditMode.EditOnKeystrokeOrF2;
         ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
         ColumnHeadersDefaultCellStyle.WrapMode = DataGridViewTriState.True;
         ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter;
         RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing;
         RowHeadersWidth = 48;
         Sheets = new SpreadSheetList(this);
         NamedStyles = new SpreadNamedStyleList();
         HorizontalScrollBar = new SpreadScrollBarSettings();
         VerticalScrollBar = new SpreadScrollBarSettings();
      }

      public event EventHandler EditModeOn;
      public event EventHandler EditModeOff;
      public event EventHandler<ChangeEventArgs> Change;
      public event EventHandler<EnterCellEventArgs> EnterCell;
      public new event EventHandler<CellClickEventArgs> CellClick;
      public new event EventHandler<SelectionChangedEventArgs> SelectionChanged;

      public SpreadSheetList Sheets { get; private set; }
      public SpreadNamedStyleList NamedStyles { get; private set; }
      public new SpreadScrollBarSettings HorizontalScrollBar { get; private set; }
      public new SpreadScrollBarSettings VerticalScrollBar { get; private set; }
      public SpreadSkin Skin { get; set; }
      public DefaultFocusIndicatorRenderer FocusRenderer { get; set; }
      public bool AllowUserZoom { get; set; }
      public bool EditModeReplace { get; set; }
      public SplitBoxPolicy RowSplitBoxPolicy { get; set; }

      /// <summary>True: the cell's editor opens as soon as the cell becomes active.</summary>
      public bool EditModePermanent
      {
         get { return EditMode == DataGridViewEditMode.EditOnEnter; }
         set { EditMode = value ? DataGridViewEditMode.EditOnEnter : DataGridViewEditMode.EditOnKeystrokeOrF2; }
      }

      public ScrollBarPolicy HorizontalScrollBarPolicy
      {
         get { return horizontalPolicy; }
         set { horizontalPolicy = value; ApplyScrollBars(); }
      }

      public ScrollBarPolicy VerticalScrollBarPolicy
      {
         get { return verticalPolicy; }
         set { verticalPolicy = value; ApplyScrollBars(); }
      }

      void ApplyScrollBars()
      {
         bool h = horizontalPolicy != ScrollBarPolicy.Never, v = verticalPolicy != ScrollBarPolicy.Never;
         ScrollBars = h && v ? ScrollBars.Both : h ? ScrollBars.Horizontal : v ? ScrollBars.Vertical : ScrollBars.None;
      }

      /// <summary>The editor of the cell being edited (kept through EditModeOff, when the view has let it go).</summary>
      public new Control EditingControl { get { return editOn ? editor : null; } }

      public InputMap GetInputMap(InputMapMode mode) { return inputMap; }

      internal SheetView Sheet { get { return Sheets.Count > 0 ? Sheets[0] : null; } }

      // No events before the grid's window exists: the form is still being built (004's Tekkin sets
      // the active cell in its constructor, before the figure its EnterCell handler draws on).
      bool Quiet { get { return quiet > 0 || initializing || !IsHandleCreated || Sheet == null || Sheet.Initializing; } }

      public void BeginInit() { initializing = true; }

      public void EndInit()
      {
         initializing = false;
         SheetChanged(true);
      }

      // ---- from the sheet to the view

      internal void SheetChanged(bool structure)
      {
         var sheet = Sheet;
         if (initializing || sheet == null) return;
         sheet.Owner = this;
         if (sheet.Initializing) return;
         if (structure) Rebuild(); else Relabel();
      }

      internal void ValueChanged(int row, int column)
      {
         if (!initializing && row < RowCount && column < ColumnCount) InvalidateCell(column, row);
      }

      void Rebuild()
      {
         var sheet = Sheet;
         if (IsCurrentCellInEditMode) EndEdit();
         quiet++;
         try
         {
            CurrentCell = null;
            if (Columns.Count != sheet.ColumnCount || RowCount != sheet.RowCount || !SameKinds()) Rows.Clear();
            if (!SameKinds())
            {
               Columns.Clear();
               for (int c = 0; c < sheet.ColumnCount; c++) Columns.Add(NewColumn(sheet.Columns.Get(c).CellType));
            }
            if (sheet.ColumnCount == 0) return;
            RowCount = sheet.RowCount;
            for (int c = 0; c < sheet.ColumnCount; c++)
            {
               var column = sheet.Columns.Get(c);
               Columns[c].Width = Math.Max(5, (int)column.Width);
               Columns[c].DefaultCellStyle.Alignment = Alignment(column);
            }
            float header = sheet.ColumnHeader.Rows.Get(0).Height;
            ColumnHeadersHeight = header > 0 ? (int)header : 24;
            Relabel();
            if (RowCount > 0 && ColumnCount > 0) CurrentCell = this[sheet.ActiveColumnIndex, sheet.ActiveRowIndex];
         }
         finally { quiet--; }
         StartEditing();
      }

      // Mono's view moves to the first cell and opens and closes editors of its own accord when its
      // window is made: kept quiet, and the editor opens afterwards if the grid has the focus.
      protected override void OnHandleCreated(EventArgs e)
      {
         quiet++;
         try { base.OnHandleCreated(e); }
         finally { quiet--; }
         StartEditing();
      }

      protected override void OnBindingContextChanged(EventArgs e)
      {
         quiet++;
         try { base.OnBindingContextChanged(e); }
         finally { quiet--; }
         StartEditing();
      }

      void StartEditing()
      {
         if (!Quiet && ContainsFocus && EditModePermanent && CurrentCell != null && !IsCurrentCellInEditMode) BeginEdit(EditModeReplace);
      }

      bool SameKinds()
      {
         var sheet = Sheet;
         if (Columns.Count != sheet.ColumnCount) return false;
         for (int c = 0; c < Columns.Count; c++)
            if (Columns[c].CellTemplate.GetType() != NewColumn(sheet.Columns.Get(c).CellType).CellTemplate.GetType()) return false;
         return true;
      }

      static DataGridViewColumn NewColumn(CT.BaseCellType type)
      {
         DataGridViewColumn column;
         if (type is CT.CheckBoxCellType) column = new DataGridViewCheckBoxColumn();
         else if (type is CT.ComboBoxCellType) column = new DataGridViewColumn(new SpreadComboCell());
         else column = new DataGridViewColumn(new SpreadTextCell());
         column.SortMode = DataGridViewColumnSortMode.NotSortable;
         return column;
      }

      static DataGridViewContentAlignment Alignment(SpreadColumn column)
      {
         switch (column.HorizontalAlignment)
         {
            case CellHorizontalAlignment.Right: return DataGridViewContentAlignment.MiddleRight;
            case CellHorizontalAlignment.Center: return DataGridViewContentAlignment.MiddleCenter;
            case CellHorizontalAlignment.Left: return DataGridViewContentAlignment.MiddleLeft;
         }
         return column.CellType is CT.NumberCellType ? DataGridViewContentAlignment.MiddleRight : DataGridViewContentAlignment.MiddleLeft;
      }

      // Labels, locks, heights and selection mode: what changes without new rows or columns.
      void Relabel()
      {
         var sheet = Sheet;
         if (Columns.Count != sheet.ColumnCount || RowCount != sheet.RowCount) { Rebuild(); return; }
         quiet++;
         try
         {
            for (int c = 0; c < ColumnCount; c++) Columns[c].HeaderText = sheet.Columns.Get(c).Label ?? "";
            for (int r = 0; r < RowCount; r++)
            {
               var row = sheet.Rows.Get(r);
               Rows[r].HeaderCell.Value = sheet.GetRowLabel(r, 0);
               if (row.Height > 0) Rows[r].Height = (int)row.Height;
            }
            bool extended = sheet.OperationMode == OperationMode.ExtendedSelect;
            if (extended != MultiSelect)
            {
               MultiSelect = extended;
               SelectionMode = extended ? DataGridViewSelectionMode.RowHeaderSelect : DataGridViewSelectionMode.CellSelect;
            }
            Invalidate();
         }
         finally { quiet--; }
      }

      internal bool ShowActiveCell(int row, int column)
      {
         if (initializing || row >= RowCount || column >= ColumnCount) return false;
         CurrentCell = this[column, row];
         if (CurrentCell != null) Sheet.TakeActiveCell(CurrentCell.RowIndex, CurrentCell.ColumnIndex);
         return true;
      }

      internal void SelectedRowRange(ref int first, ref int last)
      {
         if (SelectedCells.Count == 0) return;
         first = int.MaxValue; last = -1;
         foreach (DataGridViewCell cell in SelectedCells)
         {
            first = Math.Min(first, cell.RowIndex);
            last = Math.Max(last, cell.RowIndex);
         }
      }

      // ---- values between the sheet and the view

      CT.BaseCellType TypeAt(int row, int column)
      {
         return Sheet.GetCellType(row, column) ?? new CT.GeneralCellType();
      }

      protected override void OnCellValueNeeded(DataGridViewCellValueEventArgs e)
      {
         base.OnCellValueNeeded(e);
         var sheet = Sheet;
         if (sheet == null) return;
         object value = sheet.GetValue(e.RowIndex, e.ColumnIndex);
         var type = TypeAt(e.RowIndex, e.ColumnIndex);
         if (type is CT.CheckBoxCellType) e.Value = CT.CheckBoxCellType.IsChecked(value);
         else e.Value = type.Format(value);
      }

      // Mono pushes on every end of edit, changed or not: only a real change is stored and reported.
      protected override void OnCellValuePushed(DataGridViewCellValueEventArgs e)
      {
         base.OnCellValuePushed(e);
         StoreEntry(e.RowIndex, e.ColumnIndex, e.Value);
      }

      // A checkbox toggle counts at once, not when the cell is left (Mono's cell only keeps it as its edited value).
      void CheckToggled()
      {
         var cell = CurrentCell as DataGridViewCheckBoxCell;
         if (cell != null && cell.IsInEditMode) StoreEntry(cell.RowIndex, cell.ColumnIndex, cell.EditingCellFormattedValue);
      }

      protected override void OnCellMouseUp(DataGridViewCellMouseEventArgs e)
      {
         base.OnCellMouseUp(e);
         CheckToggled();
      }

      protected override void OnKeyUp(KeyEventArgs e)
      {
         base.OnKeyUp(e);
         CheckToggled();
      }

      void StoreEntry(int row, int column, object entry)
      {
         var sheet = Sheet;
         if (sheet == null || sheet.IsLocked(row, column)) return;
         var type = TypeAt(row, column);
         bool keep;
         object value = type.Parse(entry, out keep);
         if (keep || type.Same(sheet.GetValue(row, column), value)) return;
         sheet.SetValue(row, column, value);
         if (!Quiet && Change != null) Change(this, new ChangeEventArgs(row, column));
      }

      protected override void OnCellFormatting(DataGridViewCellFormattingEventArgs e)
      {
         base.OnCellFormatting(e);
         var sheet = Sheet;
         if (sheet != null && e.RowIndex >= 0 && e.ColumnIndex >= 0 && sheet.IsLocked(e.RowIndex, e.ColumnIndex))
            e.CellStyle.BackColor = SystemColors.Control;
      }

      // ---- editing: EditModeOn and EditModeOff in pairs

      void EditStarted(Control control)
      {
         if (editOn) return;
         editor = control;
         if (Quiet) return;
         editOn = true;
         if (EditModeOn != null) EditModeOn(this, EventArgs.Empty);
      }

      protected override void OnCellBeginEdit(DataGridViewCellCancelEventArgs e)
      {
         base.OnCellBeginEdit(e);
         var sheet = Sheet;
         if (sheet == null || Quiet || sheet.IsLocked(e.RowIndex, e.ColumnIndex)) { e.Cancel = true; return; }
         // Mono shows no editor for a checkbox cell: a stand-in editor carries its keys.
         if (Columns[e.ColumnIndex] is DataGridViewCheckBoxColumn) EditStarted(checkEditor);
      }

      protected override void OnEditingControlShowing(DataGridViewEditingControlShowingEventArgs e)
      {
         base.OnEditingControlShowing(e);
         if (e.Control != null) EditStarted(e.Control);
      }

      protected override void OnCellEndEdit(DataGridViewCellEventArgs e)
      {
         if (editOn && EditModeOff != null) EditModeOff(this, EventArgs.Empty);
         editOn = false;
         editor = null;
         base.OnCellEndEdit(e);
      }

      // ---- moves, clicks and keys

      protected override void OnCellEnter(DataGridViewCellEventArgs e)
      {
         base.OnCellEnter(e);
         var sheet = Sheet;
         if (sheet == null) return;
         sheet.TakeActiveCell(e.RowIndex, e.ColumnIndex);
         if (!Quiet && EnterCell != null) EnterCell(this, new EnterCellEventArgs());
      }

      protected override void OnEnter(EventArgs e)
      {
         base.OnEnter(e);
         StartEditing();
      }

      protected override void OnCellClick(DataGridViewCellEventArgs e)
      {
         base.OnCellClick(e);
         if (!Quiet && e.RowIndex >= 0 && e.ColumnIndex >= 0 && CellClick != null) CellClick(this, new CellClickEventArgs());
      }

      protected override void OnSelectionChanged(EventArgs e)
      {
         base.OnSelectionChanged(e);
         if (!Quiet && SelectionChanged != null) SelectionChanged(this, new SelectionChangedEventArgs());
      }

      // Enter and Tab put to SpreadActions.None go to the editor's KeyDown, before the form's key preview.
      bool ForwardKey(Keys keyData)
      {
         Keys code = keyData & Keys.KeyCode;
         if ((code != Keys.Enter && code != Keys.Tab) || !inputMap.IsNone(keyData)) return false;
         var e = new KeyEventArgs(keyData);
         var control = EditingControl;
         if (control is SpreadTextEditor) ((SpreadTextEditor)control).ForwardKey(e);
         else if (control is FpCombo) ((FpCombo)control).ForwardKey(e);
         else if (control is FpCheckBox) ((FpCheckBox)control).ForwardKey(e);
         return true;
      }

      protected override bool ProcessDialogKey(Keys keyData)
      {
         return ForwardKey(keyData) || base.ProcessDialogKey(keyData);
      }

      // A key that reaches the grid itself while an editor is open (a combo keeps no focus) has
      // already been handed to that editor by Mono's view; the grid then leaves the keys the editor takes.
      protected override void OnKeyDown(KeyEventArgs e)
      {
         var open = base.EditingControl as IDataGridViewEditingControl;
         if (open == null && ForwardKey(e.KeyData)) { e.Handled = true; return; }
         Keys code = e.KeyCode;
         if (open != null && (code == Keys.Enter || code == Keys.Tab) && inputMap.IsNone(e.KeyData))
         {
            if (open is FpCombo) ((FpCombo)open).AfterKey(e);
            e.Handled = true;
            return;
         }
         if (open != null && open.EditingControlWantsInputKey(e.KeyData, false)) { e.Handled = true; return; }
         base.OnKeyDown(e);
      }
   }
}
