/*
 * Dialog that edits the scene's texture image path and its placement size in metres. Load copies
 * both values from SceneInfo into the picture box and text box. Open changes only the picture box,
 * and OK writes both values back. Keystrokes in the size box are filtered, and leaving the box
 * checks the 0.1–100.0 range. Cancel has CausesValidation off, so it can close even while the size
 * text is invalid.
 */
using System;
using System.Windows.Forms;

namespace Drm3DView
{
    public partial class TextureForm : Form
    {
		public TextureForm()
		{
			InitializeComponent();
		}
		public void SetGlScene(GlScene glScene)
		{
			m_glScene = glScene;
		}

		private GlScene		m_glScene;
		private void TextureForm_Load(object sender, System.EventArgs e)
		{
			// GlSceneのシーン情報の確認
			if ( m_glScene == null || m_glScene.SceneInfo == null )
			{
				// Without a scene there is nothing to edit, so the form reports the problem and
				// closes before touching any control.
				MessageBox.Show( "シーン情報が設定されていません。", Drm3DView.Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop );
				
				this.Close();
				return;
			}

			GlSceneInfo sceneInfo = m_glScene.SceneInfo;

			// 表示しているテクスチャパス
			pboxTexture.ImageLocation = sceneInfo.texturePath;

			// テクスチャ配置サイズはm
			this.txtTextureMapSize.Text = sceneInfo.textureMapSize.ToString();
			
		}
		/// <summary>
		/// テクスチャファイルを開く
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnOpenTexture_Click(object sender, EventArgs e)
		{
			OpenFileDialog ofd = new OpenFileDialog();
			ofd.Title = Drm3DView.Properties.Resources.TextureFileLoadTitle;
			ofd.Filter = Drm3DView.Properties.Resources.TextureFileLoadFilter;
			ofd.RestoreDirectory = true;
			ofd.CheckFileExists = true;
			ofd.CheckPathExists = true;

			// Only the preview changes here. The scene keeps its old path until OK is pressed.
			if ( ofd.ShowDialog() == DialogResult.OK )
			{
				// テクスチャファイル
				pboxTexture.ImageLocation = ofd.FileName;
			}

			ofd.Dispose();
		}
		/// <summary>
		/// numeric入力制限
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void txtTextureMapSize_KeyPress(object sender, KeyPressEventArgs e)
		{
			// A '.' is accepted only once and never as the first character: "12" accepts it, but
			// "12.5" and an empty box do not. Any other key that is not a digit or backspace (8)
			// is dropped.
			if ( e.KeyChar == '.' )
			{
				string str = this.txtTextureMapSize.Text;

				// (既に小数点が含まれているか先頭の場合はキャンセル)
				if ( ( str.IndexOf( "." ) >= 0 ) || ( str.Length == 0 ) )
				{
					e.Handled = true;
				}
			}
			else if ( ( e.KeyChar < '0' || e.KeyChar > '9' ) && ( e.KeyChar != 8 ) )
			{
				e.Handled = true;
			}
		}
		/// <summary>
		/// 入力値の検証
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void txtTextureMapSize_Validating(object sender, System.ComponentModel.CancelEventArgs e)
		{
			string str = this.txtTextureMapSize.Text;

			float value;

			// Both bounds are inclusive, so "0.1" and "100.0" pass while "0.05" or unparsable text
			// shows a warning. Setting e.Cancel keeps focus in the box.
			if ( ! float.TryParse( str, out value ) || value < 0.1f || value > 100.0f )
			{
				MessageBox.Show( "配置サイズには、0.1～100.0の数値を入力してください。", Drm3DView.Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Warning );

				e.Cancel = true;
			}
		}
		/// <summary>
		/// ＯＫボタン
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnOK_Click(object sender, EventArgs e)
		{
			// float.Parse needs the text to be a number. The Validating handler is what enforces
			// the 0.1–100.0 range.
			GlSceneInfo sceneInfo = m_glScene.SceneInfo;

			// 表示しているテクスチャパス
			sceneInfo.texturePath = this.pboxTexture.ImageLocation;

			// テクスチャ配置サイズはm
			sceneInfo.textureMapSize = float.Parse( this.txtTextureMapSize.Text );

			this.Close();
		}
		/// <summary>
		/// キャンセルボタン
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnCancel_Click(object sender, EventArgs e)
		{
			this.Close();
		}
    }
}
