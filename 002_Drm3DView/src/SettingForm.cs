/*
 * Dialog for loading and saving viewpoint setting files and for adding or deleting up to ten saved
 * viewpoints of a GlScene. SetGlScene has to be called before the form loads, because Load and the
 * viewpoint handlers read m_glScene without a null check. Button states follow the number of
 * entries in lstPointOfView: delete button n is enabled when at least n viewpoints exist,
 * delete-all is enabled when any exist, and save is enabled while fewer than ten exist. Delete
 * buttons are found by the name "btnDeleteViewPoint" plus a number, so they must keep those
 * designer names.
 */
using System;
using System.Windows.Forms;

namespace Drm3DView
{
	public partial class SettingForm : Form
	{
		private GlScene m_glScene;

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public SettingForm()
		{
			InitializeComponent();
		}
		public void SetGlScene(GlScene glScene)
		{
			m_glScene = glScene;
		}
		/// <summary>
		/// 画面表示時
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void SettingForm_Load(object sender, EventArgs e)
		{
			// With KeyPreview on, the form's KeyPress handler sees Esc even when a button has
			// focus.
			this.KeyPreview = true;

			// GLシーン情報より保存されている視点位置の数を取得
			int maxIndex = m_glScene.SceneInfo.lstPointOfView.Count;

			// (視点位置削除ボタン1～10の活性)
			for ( int i=0 ; i < 10 ; ++i )
			{
				// Controls[name] returns null when no control has that name, so the result is
				// checked. For example, with 3 stored viewpoints buttons 1–3 are enabled and
				// buttons 4–10 are disabled.
				Button btn = (Button)gbSettingViewPoint.Controls[ "btnDeleteViewPoint" + (i+1) ];

				// nullポインタでないときのみ
				if ( btn != null )
				{
					btn.Enabled = ( maxIndex > i );
				}
			}

			// (視点位置削除(全て)ボタンの活性)
			this.btnDeleteViewPointAll.Enabled = ( maxIndex > 0 );

			// (視点位置保存ボタンの活性)
			this.btnSaveViewPoint.Enabled = ( maxIndex < 10 );
		}
		/// <summary>
		/// キー入力
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void SettingForm_KeyPress(object sender, KeyPressEventArgs e)
		{
			//押されたキーが Esc かどうか調べる
			if ( e.KeyChar == (char)27 ) // Esc キー
			{
				//closeする
				this.Close();
			}
		}
		/// <summary>
		/// 設定を開く
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnOpenSetting_Click(object sender, EventArgs e)
		{
			if ( m_glScene != null )
			{
				// 読込時のファイルダイアログのセットアップと表示
				OpenFileDialog ofd = new OpenFileDialog();
				ofd.Title = Drm3DView.Properties.Resources.GlSceneInfoFileLoadTitle;
				ofd.Filter = Drm3DView.Properties.Resources.GlSceneInfoFileFilter;
				ofd.DefaultExt = Drm3DView.Properties.Settings.Default.GlSceneInfoFileExtension;
				ofd.RestoreDirectory = true;
				ofd.CheckFileExists = true;
				ofd.CheckPathExists = true;

				// A failed load shows an error and leaves the buttons unchanged. A successful load
				// calls the Load handler again with null arguments, which it ignores, so every
				// button state is recomputed from the new list.
				if ( ofd.ShowDialog() == DialogResult.OK )
				{
					// 指定されたファイルから設定情報を読込
					if ( ! m_glScene.SceneInfo.FileLoadPointOfView( ofd.FileName ) )
					{
						MessageBox.Show( "設定ファイルの読込に失敗しました。", Drm3DView.Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Stop );
					}
					else
					{
						// レイアウトの再設定
						SettingForm_Load(null, null);
					}
				}

				ofd.Dispose();
			}
		}
		/// <summary>
		/// 設定を保存
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnSaveSetting_Click(object sender, EventArgs e)
		{
			if ( m_glScene != null )
			{
				// 保存時のファイルダイアログのセットアップと表示
				SaveFileDialog sfd = new SaveFileDialog();
				sfd.Title = Drm3DView.Properties.Resources.GlSceneInfoFileSaveTitle;
				sfd.Filter = Drm3DView.Properties.Resources.GlSceneInfoFileFilter;
				sfd.DefaultExt = Drm3DView.Properties.Settings.Default.GlSceneInfoFileExtension;
				sfd.RestoreDirectory = true;
				sfd.OverwritePrompt = true;
				sfd.CheckPathExists = true;

				// Saving writes whatever viewpoints the scene holds. Button states are not
				// touched, since the list does not change.
				if ( sfd.ShowDialog() == DialogResult.OK )
				{
					// 指定されたファイルに設定情報を保存
					m_glScene.SceneInfo.FileSavePointOfView( sfd.FileName );
				}

				sfd.Dispose();
			}
		}
		/// <summary>
		/// 視点位置保存
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnSaveViewPoint_Click(object sender, EventArgs e)
		{
			// 追加できた場合は、対応する視点位置削除ボタンの活性化
			int ptIndex = m_glScene.AddPointOfView();

			// The value returned by AddPointOfView is used directly as the 1-based number of the
			// delete button to enable and as the count compared with 10. A result of 10 enables
			// button 10 and disables further saving.
			Button btn = (Button)gbSettingViewPoint.Controls[ "btnDeleteViewPoint" + ptIndex ];

			if ( btn != null )
			{
				btn.Enabled = true;			// 視点位置削除ボタン(ｎ)
			}

			this.btnDeleteViewPointAll.Enabled = true;	// 視点位置削除(全て)ボタンの活性
			this.btnSaveViewPoint.Enabled = ( ptIndex < 10 );	// 視点位置保存ボタンの活性
		}
		/// <summary>
		/// 視点位置全削除
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnDeleteViewPointAll_Click(object sender, EventArgs e)
		{
			// After every viewpoint is removed, all eleven delete buttons are disabled and only
			// saving stays available.
			m_glScene.DeleteAllPointOfView();

			// (視点位置削除ボタン1～10の非活性)
			for ( int i=0 ; i < 10 ; ++i )
			{
				Button btn = (Button)gbSettingViewPoint.Controls[ "btnDeleteViewPoint" + (i+1) ];

				// nullポインタでないときのみ
				if ( btn != null )
				{
					btn.Enabled = false;
				}
			}

			// 視点位置削除(全て)ボタンの非活性
			this.btnDeleteViewPointAll.Enabled = false;

			// 視点位置保存ボタンの活性
			this.btnSaveViewPoint.Enabled = true;
		}
		/// <summary>
		/// 視点位置削除
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void btnDeleteViewPoint_Click(object sender, EventArgs e)
		{
			// This handler is attached only to delete buttons 1–10. The digits after the name
			// prefix give the button number, so "btnDeleteViewPoint3" yields 3, which is passed to
			// the scene as index 2.
			if ( sender is Button )
			{
				Button btnSender = (Button)sender;

				if ( btnSender.Name.StartsWith( "btnDeleteViewPoint" ) )
				{
					int sendIndex = int.Parse( btnSender.Name.Substring("btnDeleteViewPoint".Length) );

					// 削除した場合は、対応する視点位置削除ボタンの非活性化
					int ptIndex = m_glScene.DeletePointOfView( sendIndex - 1 );

					// The button disabled is the one at ptIndex + 1 from DeletePointOfView, not
					// necessarily the clicked one. For example, a result of 2 disables button 3,
					// keeps delete-all enabled and enables saving.
					btnSender = (Button)gbSettingViewPoint.Controls[ "btnDeleteViewPoint" + (ptIndex + 1) ];

					btnSender.Enabled = false;

					// 視点位置削除(全て)ボタンの活性
					this.btnDeleteViewPointAll.Enabled = ( ptIndex > 0 );

					// 視点位置保存ボタンの活性
					this.btnSaveViewPoint.Enabled = ( ptIndex < 10 );
				}
			}
		}
	}
}
