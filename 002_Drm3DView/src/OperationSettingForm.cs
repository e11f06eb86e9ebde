/*
 * Edits a GlScene's viewing options while the form is open, so each change reaches the scene at
 * once. The caller must pass the scene through SetGlScene before the form loads. Load then reads
 * the scene's SceneInfo to preset the controls, or shows an error and closes if the scene or its
 * SceneInfo is null. After that, each control's handler either writes into SceneInfo or calls a
 * GlScene method. The two parallel arrays map a wall-display combo index to a PolygonDrawMode and
 * its label.
 */
using System;


using System.Windows.Forms;

using Drm3DView.Properties;



namespace Drm3DView
{
    /// <summary>
    /// 操作設定フォーム
    /// </summary>
    public partial class OperationSettingForm : Form
    {
        private GlScene m_glScene = null;
        /// <summary>
        /// Indexed in step with aCmbWallDispText, so an entry must be added to both arrays at the
        /// same position.
        /// </summary>
        private PolygonDrawMode[] aCmbWallDispValue = new PolygonDrawMode[]{
            PolygonDrawMode.Fill,
            PolygonDrawMode.Texture,
            PolygonDrawMode.Transparent,
            PolygonDrawMode.Wireframe,
            PolygonDrawMode.Hidden
        };

        private string[] aCmbWallDispText = new string[]{
            "塗りつぶし表示",
            "テクスチャ",
            "透過",
            "ワイヤーフレーム",
            "非表示"
        };

        public OperationSettingForm()
        {
            InitializeComponent();
        }
        /// <summary>
        /// Must run before the form is shown, because Load and every handler read m_glScene.
        /// </summary>
        public void SetGlScene(GlScene glScene)
        {
            m_glScene = glScene;
        }

        private void OperationSettingForm_KeyPress(object sender, KeyPressEventArgs e)
        {
            // Load sets KeyPreview, so Escape closes the form even while a child control has
            // focus.
            if(e.KeyChar == (char)Keys.Escape)
            {
                this.Close();
            }
        }

        /// <summary>
        /// load
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void OperationSettingForm_Load(object sender, EventArgs e)
        {
            this.KeyPreview = true;
            if(m_glScene == null || m_glScene.SceneInfo == null)
            {
                MessageBox.Show("シーン情報が設定されていません。", Resources.Drm3DViewTitle
                    , MessageBoxButtons.OK, MessageBoxIcon.Error);
                this.Close();
                return;
            }
            GlSceneInfo sceneInfo = m_glScene.SceneInfo;

            //選択イベント解除
            this.cboMoveViewPoint.SelectedIndexChanged -= cboMoveViewPoint_SelectedIndexChanged;

            this.cboMoveViewPoint.SelectedIndex = 5;

            //選択イベント
            this.cboMoveViewPoint.SelectedIndexChanged += cboMoveViewPoint_SelectedIndexChanged;

            //マウスホイール
            if(sceneInfo.mouseWheelMode == MouseWheelMode.ScaleChange)
            {
                this.rbtnSetMouseWheelScale.Checked = true;
            }
            else
            {
                this.rbtnSetMouseWheelMove.Checked = true;
            }

            // 壁の表示方法の初期化
            this.cmbWallDisp.Items.Clear();
            for(int i = 0 ; i < this.aCmbWallDispValue.Length ; i ++)
            {
                PolygonDrawMode mode = this.aCmbWallDispValue[i];
                string text = this.aCmbWallDispText[i];
                this.cmbWallDisp.Items.Add(text);
                if(sceneInfo.wallDispMode == mode)
                {
                    // This handler stays attached, so selecting the matching entry also calls
                    // ChangeWallDispMode with the mode already stored.
                    this.cmbWallDisp.SelectedIndex = i;
                }
            }

            //座標軸の表示、非表示
            this.cbAxisVisible.Checked = sceneInfo.bAxisVisible;
        }

        /// <summary>
        /// Both radio buttons raise CheckedChanged when one is unchecked, so each handler acts only
        /// for the button that became checked.
        /// </summary>
        private void rbtnSetMouseWheelScale_CheckedChanged(object sender, EventArgs e)
        {
            if(this.rbtnSetMouseWheelScale.Checked)
            {
                GlSceneInfo sceneInfo = m_glScene.SceneInfo;
                sceneInfo.mouseWheelMode = MouseWheelMode.ScaleChange;
            }
        }

        private void rbtnSetMouseWheelMove_CheckedChanged(object sender, EventArgs e)
        {
            if(this.rbtnSetMouseWheelMove.Checked)
            {
                GlSceneInfo sceneInfo = m_glScene.SceneInfo;
                sceneInfo.mouseWheelMode = MouseWheelMode.MoveZ;
            }
        }

        private void cmbWallDisp_SelectedIndexChanged(object sender, EventArgs e)
        {
            // The combo's item order matches aCmbWallDispValue. For example, index 3 maps to
            // PolygonDrawMode.Wireframe.
            PolygonDrawMode mode = this.aCmbWallDispValue[this.cmbWallDisp.SelectedIndex];
            this.m_glScene.ChangeWallDispMode(mode,true);
        }

        private void cbAxisVisible_CheckedChanged(object sender, EventArgs e)
        {
            this.m_glScene.ChangeAxisVisible(this.cbAxisVisible.Checked);
        }

        private void btnColorSettingBar_Click(object sender, EventArgs e)
        {
            this.m_glScene.ChangeBarColor();
        }


        private void btnColorSettingWall_Click(object sender, EventArgs e)
        {
            this.m_glScene.ChangeWallColor(true);
        }


        private void btnTextureSetting_Click(object sender, EventArgs e)
        {
            this.m_glScene.ChangeTexture(true);
        }


        private void btnColorSettingBackground_Click(object sender, EventArgs e)
        {
            this.m_glScene.ChangeBackgroundColor();
        }

        private void cboMoveViewPoint_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Cases 0 to 4 follow the designer's item order. Index 5, and any other index such as
            // -1, falls to the default branch and resets the view.
            switch(this.cboMoveViewPoint.SelectedIndex)
            {
                case 0:
                    // 断面方向から
                    this.m_glScene.SetPointOfViewHorizontal();
                    
                    break;
                    
                case 1:
                    // たて壁前面
                    this.m_glScene.SetPointOfViewWallF();
                    break;
                case 2:
                    // たて壁背面
                    this.m_glScene.SetPointOfViewWallB();
                    break;
                case 3:
                    // 底版上面
                    this.m_glScene.SetPointOfViewFootT();
                    break;
                case 4:
                    // 底版下面
                    this.m_glScene.SetPointOfViewFootB();
                    break;
                default:
                    // 初期表示位置
                    this.m_glScene.ResetPointOfView();
                    break;
                    
            }
        }
    }
}
