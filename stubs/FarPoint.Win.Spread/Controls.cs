// Stand-in for the outside FarPoint Spread library (namespace FarPoint.Win): the cell editors
// FpCombo and FpCheckBox, with only the members 004_DrmTekkin calls.
using System;
using System.Windows.Forms;

namespace FarPoint.Win
{
   public enum ButtonAlign { Right }

   public class DropDownEventArgs : EventArgs
   {
      public bool Cancel { get; set; }
   }

   /// <summary>The editor of a combo cell: a drop-down list that the grid hosts while the cell is edited.</summary>
   public class FpCombo : ComboBox, IDataGridViewEditingControl
   {
      bool raising, loading;

      public FpCombo()
      {
         DropDownStyle = ComboBoxStyle.DropDownList;
      }

      /// <summary>Raised before the list opens; Cancel keeps it closed.</summary>
      public new event EventHandler<DropDownEventArgs> DropDown;

      bool RaiseDropDown()
      {
         var e = new DropDownEventArgs();
         if (DropDown != null) DropDown(this, e);
         return e.Cancel;
      }

      protected override void OnDropDown(EventArgs e)
      {
         base.OnDropDown(e);
         if (!raising && RaiseDropDown()) BeginInvoke((MethodInvoker)delegate { DroppedDown = false; });
      }

      // Enter or Tab handed on by the grid: the key goes to KeyDown, and Enter then asks to open the list.
      internal void ForwardKey(KeyEventArgs e)
      {
         OnKeyDown(e);
         AfterKey(e);
      }

      internal void AfterKey(KeyEventArgs e)
      {
         if (e.KeyCode != Keys.Enter || DroppedDown) return;
         raising = true;
         try
         {
            if (!RaiseDropDown() && !IsDisposed && Parent != null) DroppedDown = true;
         }
         finally { raising = false; }
      }

      public DataGridView EditingControlDataGridView { get; set; }
      public int EditingControlRowIndex { get; set; }
      public bool EditingControlValueChanged { get; set; }
      public Cursor EditingPanelCursor { get { return Cursors.Default; } }
      public bool RepositionEditingControlOnValueChange { get { return false; } }

      public object EditingControlFormattedValue
      {
         get { return Text; }
         set
         {
            loading = true;
            SelectedIndex = Items.IndexOf(Convert.ToString(value));
            loading = false;
         }
      }

      public object GetEditingControlFormattedValue(DataGridViewDataErrorContexts context) { return Text; }

      public void ApplyCellStyleToEditingControl(DataGridViewCellStyle style)
      {
         Font = style.Font;
      }

      public bool EditingControlWantsInputKey(Keys keyData, bool dataGridViewWantsInputKey)
      {
         switch (keyData & Keys.KeyCode)
         {
            case Keys.Up: case Keys.Down: case Keys.PageUp: case Keys.PageDown: case Keys.F4:
               return true;
         }
         return !dataGridViewWantsInputKey;
      }

      public void PrepareEditingControlForEdit(bool selectAll) { }

      protected override void OnSelectedIndexChanged(EventArgs e)
      {
         base.OnSelectedIndexChanged(e);
         if (EditingControlDataGridView != null && !loading)
         {
            EditingControlValueChanged = true;
            EditingControlDataGridView.NotifyCurrentCellDirty(true);
         }
      }
   }

   /// <summary>What the grid hands out as the editor of a checkbox cell; it carries the cell's keys.</summary>
   public class FpCheckBox : CheckBox
   {
      internal void ForwardKey(KeyEventArgs e)
      {
         OnKeyDown(e);
      }
   }
}
