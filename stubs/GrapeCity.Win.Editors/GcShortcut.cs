// Stand-in for the outside input controls library (namespace GrapeCity.Win.Editors):
// GcShortcut runs an action on a control when one of the keys given for it is pressed there.
using System.ComponentModel;
using System.Windows.Forms;

namespace GrapeCity.Win.Editors
{
    public class GcShortcut : Component
    {
        public GcShortcut(IContainer container)
        {
            container?.Add(this);
        }

        public void SetShortcuts(Control target, ShortcutCollection shortcuts)
        {
            target.KeyDown += (s, e) =>
            {
                for (int i = 0; i < shortcuts.Keys.Length; i++)
                {
                    var number = shortcuts.Targets[i] as GcNumber;
                    if (shortcuts.Keys[i] == e.KeyData && number != null && number.ApplyShortcut(shortcuts.Actions[i]))
                        e.SuppressKeyPress = e.Handled = true;
                }
            };
        }
    }

    public class ShortcutCollection
    {
        public ShortcutCollection(Keys[] keys, object[] targets, string[] actions)
        {
            Keys = keys;
            Targets = targets;
            Actions = actions;
        }

        internal Keys[] Keys { get; }
        internal object[] Targets { get; }
        internal string[] Actions { get; }
    }
}
