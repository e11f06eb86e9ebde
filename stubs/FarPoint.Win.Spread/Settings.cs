// Stand-in for the outside FarPoint Spread library (namespace FarPoint.Win.Spread): event args,
// key map, enums and the looks-only settings the designers set, with only the members
// 004_DrmTekkin calls.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace FarPoint.Win.Spread
{
   public enum CellHorizontalAlignment { General, Left, Center, Right }
   public enum CellVerticalAlignment { General, Top, Center, Bottom }
   public enum ScrollBarPolicy { AsNeeded, Always, Never }
   public enum SplitBoxPolicy { Always, Never }
   /// <summary>
   /// This stub has only this one mode, and FpSpread.GetInputMap returns the same map whatever mode
   /// it is given, while Spread keeps a separate key map for each mode.
   /// </summary>
   public enum InputMapMode { WhenAncestorOfFocused }
   public enum OperationMode { Normal, ExtendedSelect }
   public enum SpreadActions { None }

   public class ChangeEventArgs : EventArgs
   {
      public ChangeEventArgs(int row, int column) { Row = row; Column = column; }
      public int Row { get; private set; }
      public int Column { get; private set; }
   }

   public class CellClickEventArgs : EventArgs { }

   public class EnterCellEventArgs : EventArgs { }

   public class SelectionChangedEventArgs : EventArgs { }

   public class Keystroke
   {
      public Keystroke(Keys key, Keys modifiers) { KeyData = key | modifiers; }
      internal Keys KeyData { get; private set; }
   }

   /// <summary>Keys the grid maps to its own actions; a key put to SpreadActions.None is left to the cell's editor.</summary>
   public class InputMap
   {
      readonly Dictionary<Keys, object> map = new Dictionary<Keys, object>();

      public void Put(Keystroke key, object action)
      {
         map[key.KeyData] = action;
      }

      internal bool IsNone(Keys keyData)
      {
         object action;
         return map.TryGetValue(keyData, out action) && action is SpreadActions && (SpreadActions)action == SpreadActions.None;
      }
   }

   // Looks only: kept, not drawn.

   public class DefaultScrollBarRenderer { }
   public class DefaultFocusIndicatorRenderer { }
   public class DefaultSelectionRenderer { }

   public class FpScrollBarButtonCollection
   {
      public FpScrollBarButtonCollection(string buttons) { Buttons = buttons; }
      internal string Buttons { get; private set; }
   }

   public class SpreadScrollBarSettings
   {
      public FpScrollBarButtonCollection Buttons { get; set; }
      public string Name { get; set; }
      public DefaultScrollBarRenderer Renderer { get; set; }
      public int TabIndex { get; set; }
   }

   public class SpreadStyleSettings
   {
      public Color NoteIndicatorColor { get; set; }
      public string Parent { get; set; }
   }

   public class NamedStyle
   {
      public NamedStyle(string name) { Name = name; }
      public string Name { get; private set; }
      public Color BackColor { get; set; }
      public Color ForeColor { get; set; }
      public Color NoteIndicatorColor { get; set; }
      public CellHorizontalAlignment HorizontalAlignment { get; set; }
      public CellVerticalAlignment VerticalAlignment { get; set; }
      public global::FarPoint.Win.Spread.CellType.BaseCellType CellType { get; set; }
      public object Renderer { get; set; }
   }

   public class SpreadNamedStyleList : List<NamedStyle> { }

   public class SpreadSkin
   {
      public string Name { get; set; }
      public NamedStyle ColumnFooterDefaultStyle { get; set; }
      public NamedStyle ColumnHeaderDefaultStyle { get; set; }
      public NamedStyle CornerDefaultStyle { get; set; }
      public NamedStyle DefaultStyle { get; set; }
      public NamedStyle FilterBarDefaultStyle { get; set; }
      public NamedStyle FilterBarHeaderDefaultStyle { get; set; }
      public NamedStyle RowHeaderDefaultStyle { get; set; }
      public DefaultFocusIndicatorRenderer FocusRenderer { get; set; }
      public DefaultScrollBarRenderer ScrollBarRenderer { get; set; }
      public DefaultSelectionRenderer SelectionRenderer { get; set; }
   }
}
