// Stand-in for the outside docking library (namespace WeifenLuo.WinFormsUI.Docking), built on
// plain Windows Forms: tool windows dock in a left area DockLeftPortion wide, documents show as
// tabs and raise Activated when their tab is selected, and the layout is saved to and loaded
// from an XML file.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using System.Xml.Linq;

namespace WeifenLuo.WinFormsUI.Docking
{
    public class DockPanel : Panel
    {
        private readonly Panel leftArea = new Panel { Dock = DockStyle.Left, Visible = false };
        private readonly TabControl documents = new TabControl { Dock = DockStyle.Fill };
        private readonly List<DockContent> contents = new List<DockContent>();
        private DockContent activeDocument;
        private DockPanelSkin skin = new DockPanelSkin();
        private double dockLeftPortion = 0.25;
        private bool showing;

        public DockPanel()
        {
            Controls.Add(documents);
            Controls.Add(leftArea);
            documents.SelectedIndexChanged += (s, e) =>
            {
                if (!showing && documents.SelectedTab != null)
                    ActivateDocument((DockContent)documents.SelectedTab.Tag);
            };
        }

        public DockPanelSkin Skin
        {
            get { return skin; }
            set
            {
                skin = value ?? new DockPanelSkin();
                if (skin.DockPaneStripSkin.TextFont != null)
                    documents.Font = skin.DockPaneStripSkin.TextFont;
            }
        }

        // Below 1 a fraction of the panel's width, otherwise a width in pixels.
        public double DockLeftPortion
        {
            get { return dockLeftPortion; }
            set
            {
                if (value <= 0)
                    throw new ArgumentOutOfRangeException(nameof(value));
                dockLeftPortion = value;
                UpdateLeftWidth();
            }
        }

        protected override void OnSizeChanged(EventArgs e)
        {
            UpdateLeftWidth();
            base.OnSizeChanged(e);
        }

        // Closing the window asks its documents first, as it asks MDI children: one that cancels
        // leaves the window's FormClosing with Cancel set.
        protected override void OnParentChanged(EventArgs e)
        {
            Form form = Parent as Form;
            if (form != null)
            {
                form.Closing -= CloseDocuments;
                form.Closing += CloseDocuments;
            }
            base.OnParentChanged(e);
        }

        private void CloseDocuments(object sender, System.ComponentModel.CancelEventArgs e)
        {
            foreach (DockContent content in contents.Where(c => c.State == DockState.Document && !c.IsHidden).ToList())
                e.Cancel = content.RaiseFormClosing(e.Cancel);
        }

        private void UpdateLeftWidth()
        {
            leftArea.Width = (int)Math.Round(dockLeftPortion < 1 ? dockLeftPortion * Width : dockLeftPortion);
        }

        internal void ShowContent(DockContent content)
        {
            if (!contents.Contains(content))
                contents.Add(content);
            content.IsHidden = false;
            content.TopLevel = false;
            content.FormBorderStyle = FormBorderStyle.None;
            content.Dock = DockStyle.Fill;
            TabPage page = PageOf(content);
            showing = true;
            try
            {
                if (content.State == DockState.DockLeft)
                {
                    if (page != null)
                        RemovePage(page);
                    leftArea.Controls.Add(content);
                    leftArea.Visible = true;
                }
                else if (page == null)
                {
                    page = new TabPage(content.Text) { Tag = content };
                    content.TextChanged += (s, e) => page.Text = content.Text;
                    page.Controls.Add(content);
                    documents.TabPages.Add(page);
                }
                content.Visible = true;
            }
            finally
            {
                showing = false;
            }
            if (content.State == DockState.Document)
                ActivateDocument(content);
        }

        internal void HideContent(DockContent content)
        {
            content.IsHidden = true;
            content.Visible = false;
            TabPage page = PageOf(content);
            if (page != null)
                RemovePage(page);
            leftArea.Visible = leftArea.Controls.Cast<Control>().Any(c => c.Visible);
        }

        private void RemovePage(TabPage page)
        {
            if (page.Tag == activeDocument)
                activeDocument = null;
            page.Controls.Clear();
            documents.TabPages.Remove(page);
            if (activeDocument == null && documents.SelectedTab != null)
                ActivateDocument((DockContent)documents.SelectedTab.Tag);
        }

        private TabPage PageOf(DockContent content)
        {
            return documents.TabPages.Cast<TabPage>().FirstOrDefault(p => p.Tag == content);
        }

        // Selects the document's tab; the document raises Activated, the previous one Deactivate.
        internal void ActivateDocument(DockContent content)
        {
            if (content == activeDocument)
                return;
            DockContent previous = activeDocument;
            activeDocument = content;
            TabPage page = PageOf(content);
            if (page != null && documents.SelectedTab != page)
            {
                showing = true;
                documents.SelectedTab = page;
                showing = false;
            }
            if (previous != null)
                previous.RaiseDeactivate();
            content.RaiseActivated();
        }

        public void SaveAsXml(string fileName)
        {
            new XElement("DockPanel",
                new XAttribute("DockLeftPortion", dockLeftPortion.ToString(CultureInfo.InvariantCulture)),
                contents.Select(c => new XElement("Content",
                    new XAttribute("PersistString", c.PersistString),
                    new XAttribute("DockState", c.State),
                    new XAttribute("IsHidden", c.IsHidden)))).Save(fileName);
        }

        // Reads a file written by SaveAsXml and puts each content that the callback returns
        // back where it was. A missing or malformed file throws before anything changes.
        public void LoadFromXml(string fileName, DeserializeDockContent deserializeContent)
        {
            XElement root = XElement.Load(fileName);
            if (root.Name != "DockPanel")
                throw new ArgumentException("Not a dock panel layout file.", nameof(fileName));
            double portion = double.Parse((string)root.Attribute("DockLeftPortion"), CultureInfo.InvariantCulture);
            var saved = root.Elements("Content").Select(e => new
            {
                PersistString = (string)e.Attribute("PersistString"),
                State = (DockState)Enum.Parse(typeof(DockState), (string)e.Attribute("DockState")),
                IsHidden = (bool)e.Attribute("IsHidden")
            }).ToList();
            DockLeftPortion = portion;
            foreach (var item in saved)
            {
                DockContent content = deserializeContent(item.PersistString) as DockContent;
                if (content == null || item.State == DockState.Unknown)
                    continue;
                content.Show(this, item.State);
                if (item.IsHidden)
                    content.Hide();
            }
        }
    }
}
