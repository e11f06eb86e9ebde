/*
 * Holds and renders an OpenGL scene built from a loaded 3D file. InitializeScene loads the saved
 * settings (or defaults), poses a shared base object, creates the view camera, light and wall
 * texture, then wraps each file object in a GlObject while building a bounding box. DrawScene
 * applies the base object's model matrix, recentres on that box in X and Y, and draws the objects
 * in two passes, with optional axes. Mouse, wheel and menu handlers change only m_baseObject or
 * m_sceneInfo and then invalidate the parent control so it repaints. TerminateScene releases the
 * objects, lights, camera and texture.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;
using OpenTK.Graphics.OpenGL;
using OpenTK;
using OpenTK.Graphics;
using OpenTK.Input;

namespace Drm3DView
{
	/// <summary>
	/// 3D表示シーンを模擬したクラス
	/// </summary>
	public class GlScene
	{
		/// <summary>
		/// 親ウィジット
		/// </summary>
		protected Control m_parentCtrl;

		/// <summary>
		/// シーンの設定情報
		/// </summary>
		protected GlSceneInfo m_sceneInfo;

		/// <summary>
		/// ビューカメラ
		/// </summary>
		protected GlCamera m_viewCamera;

		/// <summary>
		/// マウスドラッグ中か
		/// </summary>
		protected bool m_bMouseDragging;

		/// <summary>
		/// マウスドラッグ開始時のマウス座標
		/// </summary>
		protected Point m_ptMouseStart;

		/// <summary>
		/// マウス座標のひとつ前の状態
		/// </summary>
		protected Point m_ptMousePrev;

		/// <summary>
		/// マウス座標
		/// </summary>
		protected Point m_ptMouseCurrent;


		/// <summary>
		/// 物体のリスト
		/// </summary>
		protected List<GlObject> m_lstObject;

		/// <summary>
		/// ライトのリスト
		/// </summary>
		protected List<GlLight> m_lstLight;


		/// <summary>
		/// 全体の位置・姿勢
		/// </summary>
		protected GlObject m_baseObject;


		/// <summary>
		/// 環境光
		/// </summary>
		protected float[] m_ambientAll;

		/// <summary>
		/// 壁面のテクスチャ
		/// </summary>
		protected int m_textureId;


		/// <summary>
		/// ある座標系での物体の座標の最小値と最大値
		/// </summary>
		protected Vector3 m_minNearLeftBottomPos, m_maxFarRightTopPos;

		/// <summary>
		/// 親ウィジット
		/// </summary>
		public Control ParentCtrl
		{
			get { return m_parentCtrl; }
			set { m_parentCtrl = value; }
		}

		/// <summary>
		/// 横幅
		/// </summary>
		public int Width
		{
			get
			{
				// Width and Height report 0 until InitializeView has created the camera.
				if (m_viewCamera != null)
					return m_viewCamera.ViewportWidth;
				else
					return 0;
			}
		}

		/// <summary>
		/// 高さ
		/// </summary>
		public int Height
		{
			get
			{
				if (m_viewCamera != null)
					return m_viewCamera.ViewportHeight;
				else
					return 0;
			}
		}

		/// <summary>
		/// シーン設定情報のプロパティ
		/// </summary>
		public GlSceneInfo SceneInfo
		{
			get { return m_sceneInfo; }
			set { m_sceneInfo = value; }
		}


		/// <summary>
		/// コンストラクタ
		/// </summary>
		public GlScene()
		{
			// Only the lists, the base object and the ambient colour are ready after construction;
			// the camera, settings and texture are created later by InitializeScene and
			// InitializeView.
			m_parentCtrl = null;
			m_viewCamera = null;

			m_lstObject = new List<GlObject>();
			m_lstLight = new List<GlLight>();

			m_baseObject = new GlObject();

			m_bMouseDragging = false;

			// This RGBA global ambient colour is passed to GL.LightModel on every UpdateLighting
			// call.
			m_ambientAll = new float[] { 0.2f, 0.2f, 0.2f, 1.0f };
			// Zero means no texture; TerminateScene and CreateTexture delete only ids above 0.
			m_textureId = 0;
		}

		/// <summary>
		/// 光源の設定
		/// </summary>
		protected virtual void UpdateLighting()
		{
			// This runs on every DrawScene, so the lighting state is rebuilt each frame from
			// m_lstLight.
			GL.LightModel(LightModelParameter.LightModelTwoSide, 1);
			GL.LightModel(LightModelParameter.LightModelLocalViewer, 1);
			GL.LightModel(LightModelParameter.LightModelAmbient, m_ambientAll);
			// Fixed-function OpenGL has eight light slots, Light0 to Light7, with consecutive enum
			// values (hence Light0 + i). List entry i drives slot i, lights beyond the eighth are
			// never used, and slots with no entry are disabled. Example: with one light, slot 0 is
			// set up and slots 1 to 7 are disabled.
			for (int i = 0; i < 8; i++)
			{
				if (i < m_lstLight.Count)
				{
					GlLight light = (GlLight)m_lstLight[i];
					light.UpdateLighting(i);
				}
				else
				{
					GL.Disable(EnableCap.Light0 + i);
				}
			}
		}


		/// <summary>
		/// 描画シーンの初期化
		/// </summary>
		/// <param name="parentCtrl">親ウィジット</param>
		/// <param name="fileInc3D">3Dファイル情報クラス</param>
		public void InitializeScene(Control parentCtrl, ref DrmInterface.FileInc3D fileInc3D, int width, int height)
		{
			// Call order matters here: the settings must exist before InitializeView, which reads
			// colBackground, and the texture must exist before the walls copy m_textureId.
			m_parentCtrl = parentCtrl;

			m_sceneInfo = new GlSceneInfo();
			// FileLoad overwrites fields only after a successful read, so on failure the defaults
			// from Initialize are used instead.
			if (!m_sceneInfo.FileLoad(Drm3DView.Properties.Settings.Default.GlSceneInfoFileName))
				m_sceneInfo.Initialize();


			// The base object carries the user's pose; every mouse, wheel and view-preset handler
			// modifies it, and DrawScene applies its ModelMatrix.
			m_baseObject.Position = m_sceneInfo.initPointOfView.Position;
			m_baseObject.Rotation = m_sceneInfo.initPointOfView.RotateQ;
			m_baseObject.Scale = m_sceneInfo.initPointOfView.Scale;

			InitializeView(width, height);	// カメラのビューなどの初期化

			// Texture is created before walls are built so each wall can take the current
			// m_textureId; if the image fails to load the id stays 0. ChangeTexture also sets the
			// texture matrix for the saved textureMapSize.
			ChangeTexture(false);	// テクスチャを作成

			// The bounding box is seeded so that X and Y minima start at MaxValue and maxima at
			// MinValue, while Z is reversed: the near side keeps the larger Z (Max) and the far
			// side the smaller (Min). Example: vertices with Z 0 and -3 give near Z 0 and far Z
			// -3. With no vertices at all, DrawScene's centre becomes (MaxValue + MinValue) / 2 =
			// 0.
			m_minNearLeftBottomPos = new Vector3(float.MaxValue, float.MaxValue, float.MinValue);
			m_maxFarRightTopPos = new Vector3(float.MinValue, float.MinValue, float.MaxValue);

			// Object ids start at 100 and rise by one per file object, in file order; id 0 goes to
			// the camera and 10 to light0.
			int index = 100;
			foreach (DrmInterface.FileInc3D.T_ObjectInfo objectInfo in fileInc3D.LstObject)
			{
				GlObject obj = new GlObject(index, "Object" + index);
				obj.IsMaterialEnabled = true;
				obj.ParentScene = this;
				obj.ObjectInfo = objectInfo;

				// Types other than these two get no draw mode or colour here, but they are still
				// added, and DrawScene's two passes skip them.
				switch (objectInfo.Type)
				{
					case DrmInterface.FileInc3D.OBJECT_TYPE.KUTAI:
						// Walls take their draw mode, colour and texture from the settings, so the
						// later Change methods can update them by type.
						obj.DrawMode = m_sceneInfo.wallDispMode;
						obj.MaterialAmbient = m_sceneInfo.colWall;
						obj.MaterialDiffuse = m_sceneInfo.colWall;
						obj.TextureId = m_textureId;
						break;
					case DrmInterface.FileInc3D.OBJECT_TYPE.TEKKIN:
						obj.DrawMode = PolygonDrawMode.Fill;
						// This registers the object's colour index once; the real colours are
						// fetched later by InitializeBarColor.
						m_sceneInfo.AddCylinderColor(objectInfo.ColorIndex);
						break;
				}

				foreach (Vector3 vertex in obj.ObjectInfo.Vertex)
				{
					m_minNearLeftBottomPos.X = Math.Min(m_minNearLeftBottomPos.X, vertex.X);
					m_minNearLeftBottomPos.Y = Math.Min(m_minNearLeftBottomPos.Y, vertex.Y);
					m_minNearLeftBottomPos.Z = Math.Max(m_minNearLeftBottomPos.Z, vertex.Z);
					m_maxFarRightTopPos.X = Math.Max(m_maxFarRightTopPos.X, vertex.X);
					m_maxFarRightTopPos.Y = Math.Max(m_maxFarRightTopPos.Y, vertex.Y);
					m_maxFarRightTopPos.Z = Math.Min(m_maxFarRightTopPos.Z, vertex.Z);
				}

				AddObject(obj);
				index++;
			}

			// This runs after every object has registered its colour index, replacing the white
			// placeholders with real colours.
			m_sceneInfo.InitializeBarColor();

			m_bMouseDragging = false;
		}


		/// <summary>
		/// 終了処理
		/// </summary>
		public void TerminateScene()
		{
			//
			// 物体のリストのクリア
			//
			foreach (GlObject obj in m_lstObject)
			{
				// Each object and light releases its own resources before its list is cleared.
				obj.TerminateObject();
			}
			m_lstObject.Clear();


			//
			// ライトのリストのクリア
			//
			foreach (GlLight light in m_lstLight)
			{
				light.TerminateObject();
			}
			m_lstLight.Clear();


			// m_viewCamera is created in InitializeView, so that method must have run before
			// TerminateScene.
			m_viewCamera.TerminateObject();

			//
			// テクスチャの開放
			//
			if (m_textureId > 0)
			{
				GL.DeleteTexture(m_textureId);
				// Resetting to 0 makes a later CreateTexture generate a new id instead of binding
				// the deleted one.
				m_textureId = 0;
			}
		}


		/// <summary>
		/// 視点の初期化
		/// </summary>
		/// <param name="width">描画ウィンドウの横幅</param>
		/// <param name="height">描画ウィンドウの高さ</param>
		public void InitializeView(int width, int height)
		{
			// The camera is created once and reused, so repeated calls only reset its parameters:
			// eye at Z = 50, a 20° vertical field of view and a clip range of 1 to 200.
			if (m_viewCamera == null)
				m_viewCamera = new GlCamera(0, "ViewCamera");

			m_viewCamera.Position = new Vector3(0, 0, 50.0f);
			m_viewCamera.Fovy = 20.0f;
			m_viewCamera.Near = 1.0f;
			m_viewCamera.Far = 200.0f;
			m_viewCamera.ViewportWidth = width;
			m_viewCamera.ViewportHeight = height;
			m_viewCamera.UpdateViewSettings();

			//
			// ライトのリストの初期化（0黒板照射）
			//
			if (m_lstLight.Count == 0)
			{
				// The light is added only when the list is empty, so calling InitializeView again
				// does not stack extra lights; it becomes slot 0 in UpdateLighting.
				GlLight light0 = new GlLight(10, "light0");
				light0.LightType = LightType.Spot;
				light0.Position = new Vector3(0, 0, +200);  // 黒板と垂直上方
				light0.SpotCutoff = 60;                     // 60度見る
				AddLight(light0);   // index=0
			}

			//
			// 背景色の設定
			//
			GL.ClearColor(m_sceneInfo.colBackground);
		}


		/// <summary>
		/// 表示サイズを変更
		/// </summary>
		/// <param name="width">描画ウィンドウの横幅</param>
		/// <param name="height">描画ウィンドウの高さ</param>
		public void UpdateViewDimension(int width, int height)
		{
			// This is ignored before InitializeView; afterwards the viewport and projection are
			// recomputed for the new size.
			if (m_viewCamera != null)
			{
				m_viewCamera.ViewportWidth = width;
				m_viewCamera.ViewportHeight = height;
				m_viewCamera.UpdateViewSettings();
			}
		}


		/// <summary>
		/// シーン設定情報をファイルにセーブ
		/// </summary>
		/// <param name="filePath">設定ファイル名</param>
		/// <returns>成功？</returns>
		public bool SaveSceneInfo(string filePath)
		{
			// On failure FileSave shows an error box and returns false.
			return m_sceneInfo.FileSave(filePath);
		}


		/// <summary>
		/// シーン設定情報をファイルからロード
		/// </summary>
		/// <param name="filePath">設定ファイル名</param>
		/// <returns>成功？</returns>
		public bool LoadSceneInfo(string filePath)
		{
			// Even when loading fails, the current settings are re-applied below, so the return
			// value only reports whether the file was read. The base pose is not reset here; a new
			// initPointOfView takes effect on the next ResetPointOfView.
			bool result = m_sceneInfo.FileLoad(filePath);

			//
			// 設定ファイルの内容を反映
			//
			GL.ClearColor(m_sceneInfo.colBackground);                          // 背景色
			// Passing false suppresses each helper's own redraw, and a single Invalidate is issued
			// at the end.
			ChangeWallDispMode(m_sceneInfo.wallDispMode, false);                // 壁面表示方法
			ChangeWallColor(false);                                             // 壁面の色
			ChangeTexture(false);                                               // 壁面のテクスチャ

			//
			// マウスドラッグ終了
			//
			m_bMouseDragging = false;

			//
			// 画面の再描画
			//
			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();

			return result;
		}


		/// <summary>
		/// シーンの描画
		/// </summary>
		public void DrawScene()
		{
			// State is set at the start of every frame; Normalize keeps the lighting normals at
			// unit length after the base object's scale is applied.
			GL.Clear(ClearBufferMask.ColorBufferBit | ClearBufferMask.DepthBufferBit);

			GL.Enable(EnableCap.DepthTest);
			GL.ShadeModel(ShadingModel.Smooth);
			GL.Enable(EnableCap.Normalize);
			GL.Enable(EnableCap.CullFace);
			GL.CullFace(CullFaceMode.Back);

			UpdateLighting();

			// Push and Pop stop the base transform and the centring from accumulating on the
			// modelview stack across frames.
			GL.PushMatrix();

			//
			// モデル行列（モデル座標系-->ベース姿勢座標系）
			//
			Matrix4 modelMat = m_baseObject.ModelMatrix;
			GL.MultMatrix(ref modelMat);

			//
			// モデル行列（モデル座標系-->複合准位相座標系/レーザ光3次元描画算出座標系） ベース姿勢座標系での物体中心
			//
			float cx = (m_minNearLeftBottomPos.X + m_maxFarRightTopPos.X) * 0.5f;
			// Only X and Y are recentred on the bounding box; Z stays as in the file. Example: X
			// from -2 to 4 gives cx = 1, so the model shifts by -1 and its X extent becomes -3 to
			// 3.
			float cy = (m_minNearLeftBottomPos.Y + m_maxFarRightTopPos.Y) * 0.5f;
			GL.Translate(-cx, -cy, -0);

			//
			// エンティティの描画（とりあえずシリンダから描く）
			//
			foreach (GlObject obj in m_lstObject)
			{
				// All TEKKIN objects are drawn before any KUTAI object, so the second pass renders
				// against a depth buffer that already holds the first; disabled objects are
				// skipped in both passes.
				if (obj.IsEnabled && obj.ObjectType == DrmInterface.FileInc3D.OBJECT_TYPE.TEKKIN)
					obj.DrawObject();
			}
			foreach (GlObject obj in m_lstObject)
			{
				if (obj.IsEnabled && obj.ObjectType == DrmInterface.FileInc3D.OBJECT_TYPE.KUTAI)
					obj.DrawObject();
			}

			// Only light slot 0 is switched off here, before the axis lines are drawn.
			GL.Disable(EnableCap.Light0);

			//
			// 軸の描画（X軸：赤, Y軸：緑, Z軸：青）
			//
			if (m_sceneInfo.bAxisVisible)
			{
				// The axis origin sits just outside the bounding box: 0.1 below the minimum X and
				// Y, and 0.01 beyond the near Z, since subtracting -0.01 adds it.
				Vector3 mvec = Vector3.Subtract(m_minNearLeftBottomPos, new Vector3(0.1f, 0.1f, -0.01f));
				Vector3 scl = m_baseObject.Scale;

				GL.Begin(BeginMode.Lines);
				GL.Color4(Color4.Red); GL.Vertex3(mvec); GL.Vertex3(mvec + Vector3.UnitX / scl.X);
				GL.Color4(Color4.Green); GL.Vertex3(mvec); GL.Vertex3(mvec + Vector3.UnitY / scl.Y);
				GL.Color4(Color4.Blue); GL.Vertex3(mvec); GL.Vertex3(mvec + Vector3.UnitZ / scl.Z);
				GL.End();
			}

			GL.PopMatrix();

			// This blocks until all GL commands for the frame have completed.
			GL.Finish();
		}


		/// <summary>
		/// 物体の追加
		/// </summary>
		/// <param name="obj">追加したい物体</param>
		/// <returns>リストに含まれる物体の個数</returns>
		public int AddObject(GlObject obj)
		{
			// The object is appended without a duplicate check, and the new count is returned.
			m_lstObject.Add(obj);
			return m_lstObject.Count;
		}


		/// <summary>
		/// 光源の追加
		/// </summary>
		/// <param name="light">追加する光源</param>
		/// <returns>リストに含まれる光源の個数</returns>
		public int AddLight(GlLight light)
		{
			// A light's position in this list becomes its GL slot in UpdateLighting, and only the
			// first eight are used.
			m_lstLight.Add(light);
			return m_lstLight.Count;
		}


		/// <summary>
		/// 壁面の表示方法を変更
		/// </summary>
		/// <param name="mode">表示方法</param>
		public void ChangeWallDispMode(PolygonDrawMode mode, bool bUpdateScreen = true)
		{
			// The mode is also stored in the settings, so SaveSceneInfo persists it.
			m_sceneInfo.wallDispMode = mode;

			foreach (GlObject obj in m_lstObject)
			{
				if (obj.ObjectType == DrmInterface.FileInc3D.OBJECT_TYPE.KUTAI)
					obj.DrawMode = mode;
			}

			// Passing false for bUpdateScreen lets LoadSceneInfo batch several changes into one
			// redraw.
			if (bUpdateScreen && m_parentCtrl != null)
				m_parentCtrl.Invalidate();
		}


		/// <summary>
		/// 座標軸の表示切り替え
		/// </summary>
		/// <param name="visible">Trueで表示</param>
		public void ChangeAxisVisible(bool visible)
		{
			m_sceneInfo.bAxisVisible = visible;

			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();
		}


		/// <summary>
		/// 背景色の変更
		/// </summary>
		public void ChangeBackgroundColor()
		{
			ColorDialog colDiag = new ColorDialog();
			// The dialog works in System.Drawing.Color, so the setting is cast to it and converted
			// back to Color4 on OK.
			colDiag.Color = (Color)m_sceneInfo.colBackground;
			if (colDiag.ShowDialog() == DialogResult.OK)
			{
				m_sceneInfo.colBackground = colDiag.Color;
				GL.ClearColor(m_sceneInfo.colBackground);

				//
				// パラメータ
				//
				if (m_parentCtrl != null)
					m_parentCtrl.Invalidate();
			}
			// Cancel leaves both the background and the screen unchanged; the dialog is disposed
			// either way.
			colDiag.Dispose();
		}


		/// <summary>
		/// 壁面表示の色変更
		/// </summary>
		/// <param name="bDispDialog">ダイアログ表示？</param>
		public void ChangeWallColor(bool bDispDialog = true)
		{
			// This defaults to OK, so that with bDispDialog false the stored colWall is pushed to
			// the walls without asking.
			DialogResult result = DialogResult.OK;

			if (bDispDialog)
			{
				ColorDialog colDiag = new ColorDialog();
				colDiag.Color = (Color)m_sceneInfo.colWall;
				result = colDiag.ShowDialog();
				if (result == DialogResult.OK)
				{
					m_sceneInfo.colWall = colDiag.Color;
				}
				colDiag.Dispose();
			}

			if (result == DialogResult.OK)
			{
				//
				// パラメータ
				//
				foreach (GlObject obj in m_lstObject)
				{
					if (obj.ObjectType == DrmInterface.FileInc3D.OBJECT_TYPE.KUTAI)
					{
						obj.MaterialAmbient = m_sceneInfo.colWall;
						obj.MaterialDiffuse = m_sceneInfo.colWall;
					}
				}

				// The screen is redrawn only after a dialog; silent calls from LoadSceneInfo rely
				// on the caller to invalidate.
				if (bDispDialog && m_parentCtrl != null)
					m_parentCtrl.Invalidate();
			}
		}


		/// <summary>
		/// テクスチャの生成
		/// </summary>
		public void CreateTexture()
		{
			Bitmap bmpImage = null;

			//
			// テクスチャファイルのロード
			//
			try
			{
				// Any exception while opening the image takes the catch, which deletes an existing
				// texture and resets m_textureId to 0, so the walls are then given id 0.
				bmpImage = new Bitmap(m_sceneInfo.texturePath);
			}
			catch (System.Exception)
			{
				// テクスチャを使用しない
				if (m_textureId > 0)
				{
					GL.DeleteTexture(m_textureId);
					m_textureId = 0;
				}

				return;
			}

			//
			// テクスチャナンバーを決める
			//
			if (m_textureId == 0)
			{
				// A texture id and its sampling parameters are created only on the first
				// successful load; later loads reuse the id and just replace the image.
				m_textureId = GL.GenTexture();

				GL.BindTexture(TextureTarget.Texture2D, m_textureId);

				// GenerateMipmap is set before TexImage2D so that mipmaps are built when the image
				// is uploaded, which the LinearMipmapLinear minification filter relies on.
				GL.TexParameter(TextureTarget.Texture2D, TextureParameterName.GenerateMipmap, 1);

				GL.TexParameter(TextureTarget.Texture2D, TextureParameterName.TextureMinFilter, (int)TextureMinFilter.LinearMipmapLinear);
				GL.TexParameter(TextureTarget.Texture2D, TextureParameterName.TextureMagFilter, (int)TextureMagFilter.Linear);

				// Repeat wrapping lets the scaled texture matrix set in ChangeTexture tile the
				// image across a wall.
				GL.TexParameter(TextureTarget.Texture2D, TextureParameterName.TextureWrapS, (int)TextureWrapMode.Repeat);
				GL.TexParameter(TextureTarget.Texture2D, TextureParameterName.TextureWrapT, (int)TextureWrapMode.Repeat);
			}
			else
			{
				GL.BindTexture(TextureTarget.Texture2D, m_textureId);
			}

			//
			// テクスチャデータの領域確保
			//
			int texWidth = bmpImage.Width;
			int texHeight = bmpImage.Height;

			// Rotate180FlipX amounts to a vertical flip, which puts the image's bottom row first,
			// where OpenGL reads row 0.
			bmpImage.RotateFlip(RotateFlipType.Rotate180FlipX);

			// Format32bppArgb is laid out in memory as B, G, R, A bytes, hence the Bgra upload
			// format; LockBits converts other bitmap formats to it.
			BitmapData bmpData = bmpImage.LockBits(new Rectangle(0, 0, texWidth, texHeight), ImageLockMode.ReadOnly, System.Drawing.Imaging.PixelFormat.Format32bppArgb);
			GL.TexImage2D(TextureTarget.Texture2D, 0, PixelInternalFormat.Rgba, texWidth, texHeight, 0,
							OpenTK.Graphics.OpenGL.PixelFormat.Bgra, PixelType.UnsignedByte, bmpData.Scan0);

			bmpImage.UnlockBits(bmpData);
			bmpImage.Dispose();

			// Unbinding leaves no texture bound after the upload.
			GL.BindTexture(TextureTarget.Texture2D, 0);
		}


		/// <summary>
		/// テクスチャの設定
		/// </summary>
		/// <param name="bDispDialog">ダイアログ表示？</param>
		public void ChangeTexture(bool bDispDialog = true)
		{
			//
			// テクスチャ情報の入力
			//
			if (bDispDialog)
			{
				// The modal form is handed this scene before it is shown; whatever the dialog
				// result, the texture is then rebuilt from m_sceneInfo.
				TextureForm textureForm = new TextureForm();
				textureForm.SetGlScene(this);
				textureForm.ShowDialog();
				textureForm.Dispose();
			}

			// This runs even without a dialog, as in InitializeScene and LoadSceneInfo, so the
			// texture is reloaded from texturePath each time.
			CreateTexture();

			//
			// 全ての壁面にテクスチャを割り当てる
			//
			foreach (GlObject obj in m_lstObject)
			{
				if (obj.ObjectType == DrmInterface.FileInc3D.OBJECT_TYPE.KUTAI)
				{
					// Walls get the current id, which is 0 when the image failed to load.
					obj.TextureId = m_textureId;
				}
			}

			//
			// テクスチャ行列
			//
			GL.MatrixMode(MatrixMode.Texture);
			// The texture matrix is replaced with a uniform scale of 1 / textureMapSize, and the
			// mode is then switched back to Modelview for drawing. Example: a textureMapSize of 2
			// scales coordinates by 0.5, so one copy of the image spans two coordinate units.
			GL.LoadIdentity();

			float texMapSize = 1.0f / m_sceneInfo.textureMapSize;
			Matrix4 mat = Matrix4.Scale(texMapSize);
			GL.MultMatrix(ref mat);

			GL.MatrixMode(MatrixMode.Modelview);

			//
			// 画面の再描画
			//
			if (bDispDialog && m_parentCtrl != null)
				m_parentCtrl.Invalidate();
		}


		/// <summary>
		/// 視点の初期化
		/// </summary>
		public void ResetPointOfView()
		{
			// This restores the saved default pose and redraws; the camera is not changed.
			m_baseObject.Position = m_sceneInfo.initPointOfView.Position;
			m_baseObject.Rotation = m_sceneInfo.initPointOfView.RotateQ;
			m_baseObject.Scale = m_sceneInfo.initPointOfView.Scale;

			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();
		}


		/// <summary>
		/// 点検表の視点を追加する
		/// </summary>
		/// <returns>登録済み視点の個数</returns>
		public int AddPointOfView()
		{
			PointOfView pov;
			pov = default(PointOfView);
			// This stores a copy of the current base pose; SaveSceneInfo or FileSavePointOfView
			// write the list out.
			pov.Position = m_baseObject.Position;
			pov.RotateQ = m_baseObject.Rotation;
			pov.Scale = m_baseObject.Scale;
			m_sceneInfo.lstPointOfView.Add(pov);

			return m_sceneInfo.lstPointOfView.Count;
		}

		/// <summary>
		/// 登録してある点検表の視点を削除する
		/// </summary>
		/// <param name="index">削除する視点（追加順）</param>
		/// <returns>登録済み視点の個数</returns>
		public int DeletePointOfView(int index)
		{
			// Out-of-range indexes are ignored; otherwise the later entries shift down by one.
			if (index >= 0 && index < m_sceneInfo.lstPointOfView.Count)
				m_sceneInfo.lstPointOfView.RemoveAt(index);

			return m_sceneInfo.lstPointOfView.Count;
		}

		/// <summary>
		/// 登録してある点検表の視点をすべて削除する
		/// </summary>
		public void DeleteAllPointOfView()
		{
			m_sceneInfo.lstPointOfView.Clear();
		}

		/// <summary>
		/// 点検表の視点を変更する
		/// </summary>
		/// <param name="index">視点を変更を実行するインデックス</param>
		public void ChangePointOfView(int index)
		{
			// An invalid index does nothing, not even a redraw.
			if (index >= 0 && index < m_sceneInfo.lstPointOfView.Count)
			{
				PointOfView pov = (PointOfView)m_sceneInfo.lstPointOfView[index];
				m_baseObject.Position = pov.Position;
				m_baseObject.Rotation = pov.RotateQ;
				m_baseObject.Scale = pov.Scale;

				if (m_parentCtrl != null)
					m_parentCtrl.Invalidate();
			}
		}


		/// <summary>
		/// バーの色変更
		/// </summary>
		public void ChangeBarColor()
		{
			// A positive result from the colour dialog triggers a reload of every registered bar
			// colour.
			if (MainClass.g_3DDrawDll.SetupColorDialog() > 0)
			{
				m_sceneInfo.InitializeBarColor();

				if (m_parentCtrl != null)
					m_parentCtrl.Invalidate();
			}
		}


		/// <summary>
		/// スクリーン座標系での左ボタンが押されたときのマウス座標を与える
		/// </summary>
		/// <param name="pt">マウス座標（スクリーン座標系）</param>
		/// <param name="modifierKeys"></param>
		public void OnScrMouseLButtonDown(Point pt, System.Windows.Forms.Keys modifierKeys)
		{
			// Left and right presses behave the same: the drag starts at pt, and whether a move
			// translates, rotates or scales is decided per move event from the button mask.
			m_ptMouseStart = pt;
			m_ptMousePrev = pt;
			m_ptMouseCurrent = pt;
			m_bMouseDragging = true;
		}


		/// <summary>
		/// スクリーン座標系での右ボタンが押されたときのマウス座標を与える
		/// </summary>
		/// <param name="pt">マウス座標（スクリーン座標系）</param>
		/// <param name="modifierKeys"></param>
		public void OnScrMouseRButtonDown(Point pt, System.Windows.Forms.Keys modifierKeys)
		{
			m_ptMouseStart = pt;
			m_ptMousePrev = pt;
			m_ptMouseCurrent = pt;
			m_bMouseDragging = true;
		}


		/// <summary>
		/// スクリーン座標系での左ボタンが離されたときのマウス座標を与える
		/// </summary>
		/// <param name="pt">マウス座標（スクリーン座標系）</param>
		/// <param name="modifierKeys"></param>
		public void OnScrMouseLButtonRelease(Point pt, System.Windows.Forms.Keys modifierKeys)
		{
			// Release records the final position and ends dragging; no transform is applied from
			// this last point.
			m_ptMousePrev = m_ptMouseCurrent;
			m_ptMouseCurrent = pt;
			m_bMouseDragging = false;
		}


		/// <summary>
		/// スクリーン座標系での右ボタンが離されたときのマウス座標を与える
		/// </summary>
		/// <param name="pt">マウス座標（スクリーン座標系）</param>
		/// <param name="modifierKeys"></param>
		public void OnScrMouseRButtonRelease(Point pt, System.Windows.Forms.Keys modifierKeys)
		{
			m_ptMousePrev = m_ptMouseCurrent;
			m_ptMouseCurrent = pt;
			m_bMouseDragging = false;
		}


		/// <summary>
		/// マウス移動
		/// </summary>
		/// <param name="pt">マウス座標（スクリーン座標系）</param>
		/// <param name="button"></param>
		/// <param name="modifierKeys"></param>
		public void OnScrMouseMove(Point pt, MouseButtons button, System.Windows.Forms.Keys modifierKeys)
		{
			// Moves are ignored when no drag is active, and deltas are taken against the previous
			// event, not the drag start.
			if (!m_bMouseDragging) return;

			//
			// 前回のマウス座標の更新
			//
			m_ptMousePrev = m_ptMouseCurrent;
			m_ptMouseCurrent = pt;

			//
			// 座標移動
			//
			int diffX = m_ptMouseCurrent.X - m_ptMousePrev.X;
			int diffY = m_ptMouseCurrent.Y - m_ptMousePrev.Y;

			if (diffX == 0 && diffY == 0) return;

			//
			// ドラッグ方向のベクトルが軸に75%以上一致していなければゼロにする（X or Y or 未決定）
			//
			int absDiffX = Math.Abs(diffX), absDiffY = Math.Abs(diffY);
			// Near-axis drags are snapped: if the smaller delta is under a quarter of the larger,
			// it is zeroed. Example: dx = 8, dy = 1 gives 0.125, so dy becomes 0, while dx = 8, dy
			// = 3 gives 0.375 and both are kept. Equal magnitudes, or a zero delta, match neither
			// branch and are left alone.
			if (absDiffX > absDiffY && absDiffY != 0)
			{
				if ((float)absDiffY / (float)absDiffX < 0.25)   // ドラッグ方向X
					diffY = 0;
			}
			else if (absDiffX < absDiffY && absDiffX != 0)
			{
				if ((float)absDiffX / (float)absDiffY < 0.25)   // ドラッグ方向Y
					diffX = 0;
			}

			//
			// マウスボタン
			//
			if ((button & MouseButtons.Left) == MouseButtons.Left)
			{
				if ((modifierKeys & Keys.Shift) == Keys.Shift)      // 物体移動
				{
					// The move is 0.01 units per pixel, with Y negated because screen Y grows
					// downwards. Example: 20 pixels right and 10 down move by (0.2, -0.1, 0).
					Vector3 move = new Vector3(diffX * 0.010f, diffY * -0.010f, 0);
					m_baseObject.ObjectMove(move);
				}
				else        // 物体回転
				{
					// The rotation is 0.75° per pixel: vertical drags rotate about X and
					// horizontal drags about Y. Example: dx = 10 rotates 7.5° about Y.
					Quaternion rotQ = Quaternion.FromAxisAngle(Vector3.UnitX, (float)Math.PI / 180.0f * diffY * 0.75f) *
										Quaternion.FromAxisAngle(Vector3.UnitY, (float)Math.PI / 180.0f * diffX * 0.75f);
					m_baseObject.ObjectRotate(rotQ);
				}
			}
			else if ((button & MouseButtons.Right) == MouseButtons.Right)      // 物体拡大縮小
			{
				// A right drag changes the scale only with Shift held; without Shift nothing
				// changes, but the control is still invalidated.
				if ((modifierKeys & Keys.Shift) == Keys.Shift)
				{
					// An upward drag (negative dy) gives a positive ratio; for example, 50 pixels
					// up passes 0.1 on each axis to ObjectScale.
					float ratio = -diffY * 0.002f;
					m_baseObject.ObjectScale(new Vector3(ratio, ratio, ratio));
				}
			}

			//
			// 画面の再描画
			//
			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();

		}


		/// <summary>
		/// ホイール回転
		/// </summary>
		/// <param name="delta"></param>
		public void OnScrMouseWheel(int delta, System.Windows.Forms.Keys modifierKeys)
		{
			// One wheel notch is 120, and integer division drops partial notches: delta 60 gives
			// 0, so nothing moves but a redraw still happens. The sign is flipped, so delta 120
			// gives -1.
			int diff = -delta / 120;

			//
			// 前後移動方法によって倍率を変更（モデルのサイズが違うので）
			// ・拡大縮小
			// ・奥・手前
			//
			if ((int)m_sceneInfo.mouseWheelMode == 0)
			{
				// Mode 0 is ScaleChange: -1 notch gives a ratio of -0.05 per axis. Otherwise each
				// notch moves 0.25 along Z.
				float ratio = diff * 0.050f;
				m_baseObject.ObjectScale(new Vector3(ratio, ratio, ratio));
			}
			else
			{
				m_baseObject.ObjectMove(new Vector3(0, 0, diff * 0.25f));
			}

			//
			// 画面の再描画
			//
			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();

		}

		/// <summary>
		/// 画像を再描画
		/// </summary>
		private void Refresh()
		{
			if (m_parentCtrl != null)
				m_parentCtrl.Invalidate();
		}

		/// <summary>
		/// 横から見る
		/// </summary>
		public void SetPointOfViewHorizontal()
		{
			// Each preset replaces only the rotation and keeps the position and scale; this one
			// turns -90° about Y.
			m_baseObject.Rotation = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(0.0f)) *
									Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(-90.0f));
			Refresh();
		}

		/// <summary>
		/// 壁面正面から見る
		/// </summary>
		public void SetPointOfViewWallF()
		{
			m_baseObject.Rotation = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(0.0f)) *
									Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(0.0f));
			Refresh();
		}

		/// <summary>
		/// 壁面背面から見る
		/// </summary>
		public void SetPointOfViewWallB()
		{
			m_baseObject.Rotation = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(0.0f)) *
									Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(180.0f));
			Refresh();
		}

		/// <summary>
		/// 壁面天面から見る
		/// </summary>
		public void SetPointOfViewFootT()
		{
			// This preset is 90° about X, and its Y term is the identity; FootB below combines
			// -90° about X with 180° about Y.
			m_baseObject.Rotation = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(90.0f)) *
									Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(0.0f));
			Refresh();
		}

		/// <summary>
		/// 壁面床面から見る
		/// </summary>
		public void SetPointOfViewFootB()
		{
			m_baseObject.Rotation = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(-90.0f)) *
									Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(180.0f));
			Refresh();
		}




	}
}
