// Stand-in for the outside docking library (namespace WeifenLuo.WinFormsUI.Docking):
// DockContent is a form that a DockPanel shows embedded, as the left tool window or as a
// document tab.
using System;
using System.Windows.Forms;

namespace WeifenLuo.WinFormsUI.Docking
{
    public enum DockState
    {
        Unknown,
        Document,
        DockLeft
    }

    [Flags]
    public enum DockAreas
    {
        DockLeft = 1,
        Document = 2
    }

    public interface IDockContent
    {
    }

    public delegate IDockContent DeserializeDockContent(string persistString);

    public class DockContent : Form, IDockContent
    {
        internal DockPanel Panel;
        internal DockState State = DockState.Unknown;

        public bool AllowEndUserDocking { get; set; } = true;
        public double AutoHidePortion { get; set; } = 0.25;
        public bool CloseButton { get; set; } = true;
        public bool CloseButtonVisible { get; set; } = true;
        public DockAreas DockAreas { get; set; } = DockAreas.DockLeft | DockAreas.Document;

        // Kept here only: the panel embeds the content itself, and Mono's MDI window manager
        // fails when a form leaves an MDI parent again.
        public new Form MdiParent { get; set; }

        // The name written to the layout file for this content; the default is the type name.
        protected virtual string GetPersistString()
        {
            return GetType().ToString();
        }

        internal string PersistString
        {
            get { return GetPersistString(); }
        }

        // Shows the content where it was last (or where its DockAreas allow) in the panel.
        public void Show(DockPanel dockPanel)
        {
            DockState state = State;
            if (state == DockState.Unknown || dockPanel != Panel)
                state = (DockAreas & DockAreas.Document) != 0 ? DockState.Document : DockState.DockLeft;
            Show(dockPanel, state);
        }

        public void Show(DockPanel dockPanel, DockState dockState)
        {
            if (dockPanel == null)
                throw new ArgumentNullException(nameof(dockPanel));
            if (dockState == DockState.Unknown)
                throw new ArgumentException("Invalid dock state.", nameof(dockState));
            Panel = dockPanel;
            State = dockState;
            dockPanel.ShowContent(this);
        }

        // Hides the content; Show(DockPanel) brings it back in the same place.
        public new void Hide()
        {
            if (Panel == null)
            {
                base.Hide();
                return;
            }
            Panel.HideContent(this);
        }

        // Activating a document selects its tab; the panel raises Activated.
        public new void Activate()
        {
            if (Panel != null && State == DockState.Document)
                Panel.ActivateDocument(this);
            else if (Panel == null)
                base.Activate();
        }

        internal bool IsHidden { get; set; }

        internal void RaiseActivated()
        {
            OnActivated(EventArgs.Empty);
        }

        internal bool RaiseFormClosing(bool cancel)
        {
            var e = new FormClosingEventArgs(CloseReason.MdiFormClosing, cancel);
            OnFormClosing(e);
            return e.Cancel;
        }

        internal void RaiseDeactivate()
        {
            OnDeactivate(EventArgs.Empty);
        }
    }
}
