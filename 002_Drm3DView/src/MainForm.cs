using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using DrmInterface;

namespace Drm3DView
{
    public partial class MainForm : Form
    {
        private FileInc3D m_fileInc3D;
        private GlScene m_glScene;
        /// <summary>
        /// True once a drag move has been passed to the scene since the last button press. It is
        /// read on right release.
        /// </summary>
        private bool m_bMouseCapture;

        public MainForm(ref FileInc3D data)
        {
            InitializeComponent();

            m_fileInc3D = data;
            m_glScene = new GlScene();

            m_bMouseCapture = false;

            //マウスホイールはGLControlのイベントにないので
            glControl.MouseWheel += glControl_MouseWheel;

            Text = Properties.Resources.Drm3DViewTitle;
        }

        //ロード時
        private void MainForm_Load(object sender, EventArgs e)
        {
            //単独で起動された場合は終了
            bool bValidEnv = false;
            string strEnvKey = Properties.Settings.Default.DraftManLinkedKey;
            // Scan every environment variable for the configured key name. Only the first match is
            // compared, and the loop then stops.
            foreach (System.Collections.DictionaryEntry env in Environment.GetEnvironmentVariables())
            {
                if (env.Key.ToString() == strEnvKey)
                {
                    // The window stays open only when the variable's value equals the key returned
                    // by g_inputDll.
                    if (MainClass.g_inputDll.GetLinkedKey().CompareTo(env.Value) == 0)
                        bValidEnv = true;

                    break;
                }
            }

            if (bValidEnv == false)
            {
                MessageBox.Show("単独で起動できません。", Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
                // The close is posted to run after Load: under Mono, Close inside Load disposes
                // the maximized form before it is shown, and Show then throws
                // ObjectDisposedException. The closing handler below is not attached, so a
                // refused start saves no settings.
                BeginInvoke(new MethodInvoker(Close));
                return;
            }

            //説明文変更
            lblStatus.Text = Properties.Resources.StatusTextOperationExplainNormal;

            //クローズ時のイベント
            FormClosing += MainForm_Closing;

            //glControlの“load”イベントに入る
        }

        /// <summary>
        /// ウィンドウ終了直前
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MainForm_Closing(object sender, EventArgs e)
        {
            //OpenGL関連の終了処理
            if (m_glScene != null)
            {
                //シーン設定情報を起動時に読んだファイルへ保存
                m_glScene.SaveSceneInfo(Properties.Settings.Default.GlSceneInfoFileName);
                m_glScene.TerminateScene();
            }
        }

        /// <summary>
        /// OpenGL描画Load
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_Load(object sender, EventArgs e)
        {
            m_glScene.InitializeScene(glControl, ref m_fileInc3D, glControl.ClientSize.Width, glControl.ClientSize.Height);
        }

        /// <summary>
        /// OpenGL描画リサイズ
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_Resize(object sender, EventArgs e)
        {
            //シーン内の大きさ修正と再描画
            if (m_glScene != null)
                m_glScene.UpdateViewDimension(glControl.ClientSize.Width, glControl.ClientSize.Height);
            // Repaint even when there is no scene, so the control always gets a Paint after a
            // resize.
            glControl.Invalidate();
        }

        /// <summary>
        /// OpenGL描画ペイント
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_Paint(object sender, PaintEventArgs e)
        {
            //再描画（必要なとき呼ばれる）
            m_glScene.DrawScene();
            // Show the frame that DrawScene just rendered into the back buffer. Without this call
            // the drawing is not shown.
            glControl.SwapBuffers();
        }

        /// <summary>
        /// マウスボタンプレス
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_MouseDown(object sender, MouseEventArgs e)
        {
            // Clear the drag flag on every press. A right release only counts as the end of a drag
            // when a drag move has reached the scene since this press.
            m_bMouseCapture = false; //キャプチャを再開（前回のキャプチャから戻ってきて下げる前にイベントある場合のため）

            // Buttons other than left and right are ignored on press.
            switch (e.Button)
            {
                case MouseButtons.Left:
                    m_glScene.OnScrMouseLButtonDown(new Point(e.X, e.Y), ModifierKeys);
                    break;
                case MouseButtons.Right:
                    m_glScene.OnScrMouseRButtonDown(new Point(e.X, e.Y), ModifierKeys);
                    break;
            }
        }

        /// <summary>
        /// マウスボタンリリース
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_MouseUp(object sender, MouseEventArgs e)
        {
            switch (e.Button)
            {
                case MouseButtons.Left:
                    m_glScene.OnScrMouseLButtonRelease(new Point(e.X, e.Y), ModifierKeys);
                    break;
                case MouseButtons.Right:
                    // Only Shift+right moves set the flag, so a right drag without Shift still
                    // opens the context menu when the button is released.
                    if (m_bMouseCapture) //ドラッグ直後
                        m_glScene.OnScrMouseRButtonRelease(new Point(e.X, e.Y), ModifierKeys);
                    else //クリック時はコンテキストメニュー
                        menuContextView.Show(glControl, e.Location);
                    break;
            }

            // Clear the flag after any release so the next right click is not taken for the end of
            // a drag.
            m_bMouseCapture = false;
        }

        /// <summary>
        /// マウスムーブ
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_MouseMove(object sender, MouseEventArgs e)
        {
            //左ドラッグ
            if ((e.Button & MouseButtons.Left) == MouseButtons.Left)
            {
                // Any move with the left button held counts as a drag, so a right release during
                // it goes to the scene instead of opening the menu.
                m_bMouseCapture = true; //キャプチャして保持しておく
                m_glScene.OnScrMouseMove(new Point(e.X, e.Y), e.Button, ModifierKeys);
            }

            //Shift+右ドラッグは回転とみなす
            if ((e.Button & MouseButtons.Right) == MouseButtons.Right && (Control.ModifierKeys & Keys.Shift) == Keys.Shift)
            {
                m_bMouseCapture = true; //キャプチャして保持しておく
                m_glScene.OnScrMouseMove(new Point(e.X, e.Y), e.Button, ModifierKeys);
            }
        }

        /// <summary>
        /// マウスホイール回転
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_MouseWheel(object sender, MouseEventArgs e)
        {
            // The raw wheel delta is passed to the scene. Windows Forms reports 120 per notch, so
            // two notches give 240.
            m_glScene.OnScrMouseWheel(e.Delta, ModifierKeys);
        }

        /// <summary>
        /// バージョン情報
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemAbout_Click(object sender, EventArgs e)
        {
            using (AboutForm frmAbout = new AboutForm())
            {
                frmAbout.ShowDialog();
            }
        }

        /// <summary>
        /// 終了
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemExit_Click(object sender, EventArgs e)
        {
            Close();
        }

        /// <summary>
        /// 設定
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemSettings_Click(object sender, EventArgs e)
        {
            using (SettingForm frmSetting = new SettingForm())
            {
                // The dialog works directly on the shared scene while it is shown modally.
                frmSetting.SetGlScene(m_glScene);
                frmSetting.ShowDialog();
            }
        }

        /// <summary>
        /// 操作設定
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemOperationSettings_Click(object sender, EventArgs e)
        {
            using (OperationSettingForm frmOpeSetting = new OperationSettingForm())
            {
                frmOpeSetting.SetGlScene(m_glScene);
                frmOpeSetting.ShowDialog();
            }
        }

        /// <summary>
        /// 鉄筋色設定
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemColorSettingBar_Click(object sender, EventArgs e)
        {
            m_glScene.ChangeBarColor();
        }

        /// <summary>
        /// コンクリート色設定（縦壁）
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemColorSettingWall_Click(object sender, EventArgs e)
        {
            m_glScene.ChangeWallColor(true);
        }

        /// <summary>
        /// テクスチャ設定
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemTextureSetting_Click(object sender, EventArgs e)
        {
            m_glScene.ChangeTexture(true);
        }

        /// <summary>
        /// コンテキストメニュー表示前
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuContextView_Opening(object sender, CancelEventArgs e)
        {
            //登録済み視点数取得
            int iPointNum = m_glScene.SceneInfo.lstPointOfView.Count;

            int i;
            // There are ten slot items, named menuItemContextViewPointMove1 to 10. Slot i+1 is
            // enabled only when more than i points are saved; for example, with 3 saved, slots 1
            // to 3 are enabled and 4 to 10 are disabled.
            for (i = 0; i < 10; i++)
            {
                ToolStripItem itemMove = menuContextView.Items["menuItemContextViewPointMove" + (i + 1)];
                if (itemMove != null)
                {
                    itemMove.Enabled = (iPointNum > i) ? true : false;
                }
            }

            // Saving stops at ten points to match the ten slot items. Changing one limit means
            // changing the other and the designer items.
            mnuSaveViewPoint.Enabled = (iPointNum < 10) ? true : false;
            
        }

        /// <summary>
        /// コンテキストメニュー操作
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void menuItemContextViewPointMove_Click(object sender, EventArgs e)
        {
            if (sender is ToolStripItem)
            {
                ToolStripItem wk = (ToolStripItem)sender;
                // Only the numbered slot items share this handler prefix.
                if (wk.Name.StartsWith("menuItemContextViewPointMove"))
                {
                    // The slot number comes from the item name suffix, so
                    // "menuItemContextViewPointMove10" gives 10 and then index 9. Renaming an item
                    // so the suffix is not a number makes int.Parse throw.
                    int i = int.Parse(wk.Name.Substring("menuItemContextViewPointMove".Length));
                    // Menu slots start at 1 and the saved list starts at 0.
                    m_glScene.ChangePointOfView(i-1);
                }
            }
        }

        /// <summary>
        /// キーダウン
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.ShiftKey)
                lblStatus.Text = Properties.Resources.StatusTextOperationExplainShift;
        }

        /// <summary>
        /// キーアップ
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void glControl_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.ShiftKey)
                lblStatus.Text = Properties.Resources.StatusTextOperationExplainNormal;
        }

        /// <summary>
        /// フォームを選択
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void MainForm_Activated(object sender, EventArgs e)
        {
            // Shift may have been pressed or released while another window had focus, so read its
            // state again here.
            if ((Control.ModifierKeys & Keys.Shift) == Keys.Shift)
                lblStatus.Text = Properties.Resources.StatusTextOperationExplainShift;
            else
                lblStatus.Text = Properties.Resources.StatusTextOperationExplainNormal;
        }

        /// <summary>
        /// 視点位置保存
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuSaveViewPoint_Click(object sender, EventArgs e)
        {
            int iPointNum = m_glScene.AddPointOfView();
            // AddPointOfView returns the new count. Saving is disabled once it reaches ten.
            mnuSaveViewPoint.Enabled = (iPointNum < 10) ? true : false;
        }

        /// <summary>
        /// 断面方向
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuMoveViewPointHorizon_Click(object sender, EventArgs e)
        {
            m_glScene.SetPointOfViewHorizontal();
        }

        /// <summary>
        /// たて壁前面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuMoveViewPointWallF_Click(object sender, EventArgs e)
        {
            m_glScene.SetPointOfViewWallF();
        }

        /// <summary>
        /// たて壁背面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuMoveViewPointWallB_Click(object sender, EventArgs e)
        {
            m_glScene.SetPointOfViewWallB();
        }

        /// <summary>
        /// 底版上面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuMoveViewPointFootT_Click(object sender, EventArgs e)
        {
            m_glScene.SetPointOfViewFootT();
        }

        /// <summary>
        /// 底版下面
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuMoveViewPointFootB_Click(object sender, EventArgs e)
        {
            m_glScene.SetPointOfViewFootB();
        }

        /// <summary>
        /// 初期表示位置
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void mnuResetViewPoint_Click(object sender, EventArgs e)
        {
            m_glScene.ResetPointOfView();
        }
    }
}
