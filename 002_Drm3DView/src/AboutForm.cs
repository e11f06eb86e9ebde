/*
 * Builds a fixed-size About dialog entirely in code: a bold title read from the string resources,
 * a version line taken from the running assembly's file version, and an OK button that closes the
 * dialog with DialogResult.OK.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using System.Windows.Forms;

namespace Drm3DView
{
    /// <summary>
    /// バージョン情報
    /// </summary>
    public class AboutForm : Form
    {
        public AboutForm()
        {
            Label lblTitle = new Label();
            Label lblVersion = new Label();
            Button btnOK = new Button();

            lblTitle.AutoSize = true;
            lblTitle.Location = new System.Drawing.Point(20, 20);
            lblTitle.Font = new System.Drawing.Font(Font.FontFamily, 14.25f, System.Drawing.FontStyle.Bold);
            lblTitle.Text = Properties.Resources.Drm3DViewTitle;

            FileVersionInfo fvi = FileVersionInfo.GetVersionInfo(Assembly.GetExecutingAssembly().Location);
            lblVersion.AutoSize = true;
            lblVersion.Location = new System.Drawing.Point(22, 60);
            lblVersion.Text = "Version " + fvi.ProductMajorPart + "." + fvi.ProductMinorPart.ToString("D2") + "." + fvi.ProductPrivatePart.ToString("D2");

            btnOK.Location = new System.Drawing.Point(200, 90);
            btnOK.Size = new System.Drawing.Size(84, 23);
            btnOK.Text = "OK";
            btnOK.DialogResult = DialogResult.OK;

            ClientSize = new System.Drawing.Size(300, 125);
            Controls.Add(lblTitle);
            Controls.Add(lblVersion);
            Controls.Add(btnOK);
            // Together with the button's DialogResult, this lets Enter close the dialog, and
            // ShowDialog then returns OK.
            AcceptButton = btnOK;
            FormBorderStyle = FormBorderStyle.FixedSingle;
            MaximizeBox = false;
            MinimizeBox = false;
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            Text = "バージョン情報";
        }
    }
}
