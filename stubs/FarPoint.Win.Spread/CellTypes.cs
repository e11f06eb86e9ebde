// Stand-in for the outside FarPoint Spread library (namespace FarPoint.Win.Spread.CellType): the
// cell types a column is given, with only the members 004_DrmTekkin calls.
using System;
using System.Drawing;
using System.Globalization;
using System.Windows.Forms;

namespace FarPoint.Win.Spread.CellType
{
   public enum EditorValue { Text, ItemData }

   /// <summary>Common base of the cell types; tells the grid when a setting that changes the display is set.</summary>
   public class BaseCellType
   {
      internal event EventHandler Changed;

      internal void OnChanged()
      {
         if (Changed != null) Changed(this, EventArgs.Empty);
      }

      // The text a stored value shows in the cell.
      internal virtual string Format(object value)
      {
         return value == null ? "" : Convert.ToString(value);
      }

      // Whether two stored values show the same in the cell.
      internal virtual bool Same(object a, object b)
      {
         return Format(a) == Format(b);
      }

      // The value a user's entry stores; keep is set when the entry is refused.
      internal virtual object Parse(object entry, out bool keep)
      {
         keep = false;
         string s = Convert.ToString(entry);
         return string.IsNullOrEmpty(s) ? null : s;
      }
   }

   public class GeneralCellType : BaseCellType { }

   public class TextCellType : BaseCellType
   {
      public int MaxLength { get; set; }
   }

   public class NumberCellType : BaseCellType
   {
      int decimalPlaces;

      public NumberCellType()
      {
         MinimumValue = -99999999999999.0;
         MaximumValue = 99999999999999.0;
      }

      public int DecimalPlaces
      {
         get { return decimalPlaces; }
         set { decimalPlaces = value; OnChanged(); }
      }

      public double MaximumValue { get; set; }
      public double MinimumValue { get; set; }

      internal static bool TryNumber(object value, out double d)
      {
         d = 0;
         if (value == null) return false;
         if (value is bool) { d = (bool)value ? 1 : 0; return true; }
         if (value is IConvertible && !(value is string))
         {
            try { d = Convert.ToDouble(value, CultureInfo.InvariantCulture); return true; }
            catch (Exception) { return false; }
         }
         return double.TryParse(Convert.ToString(value).Trim(), NumberStyles.Float | NumberStyles.AllowThousands,
            CultureInfo.InvariantCulture, out d);
      }

      internal override string Format(object value)
      {
         double d;
         if (!TryNumber(value, out d)) return base.Format(value);
         return d.ToString("F" + Math.Max(0, decimalPlaces), CultureInfo.InvariantCulture);
      }

      internal override object Parse(object entry, out bool keep)
      {
         keep = false;
         string s = Convert.ToString(entry).Trim();
         if (s.Length == 0) return null;
         double d;
         keep = !TryNumber(s, out d) || d < MinimumValue || d > MaximumValue;
         return keep ? null : (object)Math.Round(d, Math.Max(0, Math.Min(15, decimalPlaces)));
      }
   }

   public class CheckBoxCellType : BaseCellType
   {
      internal static bool IsChecked(object value)
      {
         if (value == null) return false;
         if (value is bool) return (bool)value;
         double d;
         return NumberCellType.TryNumber(value, out d) ? d != 0 : string.Equals(Convert.ToString(value), "True", StringComparison.OrdinalIgnoreCase);
      }

      internal override bool Same(object a, object b)
      {
         return IsChecked(a) == IsChecked(b);
      }

      internal override object Parse(object entry, out bool keep)
      {
         keep = false;
         return IsChecked(entry) ? 1 : 0;
      }
   }

   public class ComboBoxCellType : BaseCellType
   {
      public string[] Items { get; set; }
      public string[] ItemData { get; set; }
      public EditorValue EditorValue { get; set; }
      /// <summary>
      /// This stub only stores the value and nothing reads it, while Spread uses it to place the
      /// combo's drop-down button in the cell.
      /// </summary>
      public ButtonAlign ButtonAlign { get; set; }

      // The value the list entry at index i stores.
      object ValueAt(int i)
      {
         if (EditorValue == EditorValue.ItemData && ItemData != null && i < ItemData.Length) return ItemData[i];
         return Items[i];
      }

      internal override string Format(object value)
      {
         if (value == null || Items == null) return base.Format(value);
         string s = Convert.ToString(value);
         for (int i = 0; i < Items.Length; i++)
            if (Convert.ToString(ValueAt(i)) == s) return Items[i];
         double d, e;
         for (int i = 0; i < Items.Length; i++)
            if (NumberCellType.TryNumber(value, out d) && NumberCellType.TryNumber(ValueAt(i), out e) && d == e) return Items[i];
         return s;
      }

      internal override object Parse(object entry, out bool keep)
      {
         keep = false;
         int i = Items == null ? -1 : Array.IndexOf(Items, Convert.ToString(entry));
         if (i < 0) return base.Parse(entry, out keep);
         return ValueAt(i);
      }
   }

   public class FilterBarCellType : BaseCellType
   {
      public string FormatString { get; set; }
   }

   /// <summary>Looks of a header; the grid draws its headers itself, so these are kept only.</summary>
   public class HeaderRenderer
   {
      public Color BackColor { get; set; }
      public Color ForeColor { get; set; }
      public Font Font { get; set; }
      public string Name { get; set; }
      public RightToLeft RightToLeft { get; set; }
      public double TextRotationAngle { get; set; }
   }

   public class ColumnHeaderRenderer : HeaderRenderer { }

   public class RowHeaderRenderer : HeaderRenderer { }
}
