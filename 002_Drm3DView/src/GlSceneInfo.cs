/*
 * Holds the viewer's user settings as public fields that XmlSerializer writes to and reads from
 * XML, plus an unsaved list of bar colour indexes. Initialize sets the defaults. FileLoad
 * deserializes into a temporary instance and copies its fields into this one, so GlScene keeps the
 * same object. The point-of-view list can also be saved and loaded on its own, and bar colours are
 * collected by AddCylinderColor during scene setup and filled in by InitializeBarColor.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Windows.Forms;
using System.Xml;
using OpenTK.Graphics;
using OpenTK;
using System.Xml.Serialization;

namespace Drm3DView
{
	/// <summary>
	/// シーンの設定情報のクラス
	/// </summary>
	public class GlSceneInfo
	{
		//
		// メンバ変数
		//
		/// <summary>
		/// 背景色
		/// </summary>
		public Color4 colBackground;

		/// <summary>
		/// ポリゴンの描画モード
		/// </summary>
		public PolygonDrawMode wallDispMode;

		/// <summary>
		/// 壁の色
		/// </summary>
		public Color4 colWall;

		/// <summary>
		/// テクスチャイメージファイル名
		/// </summary>
		public string texturePath;

		/// <summary>
		/// テクスチャマップの大きさ
		/// </summary>
		public float textureMapSize;

		/// <summary>
		/// マウスホイールの機能
		/// </summary>
		public MouseWheelMode mouseWheelMode;

		/// <summary>
		/// 座標軸の表示
		/// </summary>
		public bool bAxisVisible;

		/// <summary>
		/// 点検表の既定視点
		/// </summary>
		public PointOfView initPointOfView;

		/// <summary>
		/// 点検表の視点リスト
		/// </summary>
		public List<PointOfView> lstPointOfView;	// 点検表で追加した視点

		/// <summary>
		/// コンストラクタ
		/// </summary>
		public GlSceneInfo() {}


		/// <summary>
		/// 初期化
		/// </summary>
		public void Initialize()
		{

			// These defaults are used when no settings file could be read.
			colBackground = Color4.Black;
			wallDispMode = PolygonDrawMode.Transparent;
			colWall = Color4.Gray;
			texturePath = null;
			// A value of 1 leaves texture coordinates unscaled in ChangeTexture's texture matrix.
			textureMapSize = 1.0f;
			mouseWheelMode = MouseWheelMode.ScaleChange;
			bAxisVisible = true;
			initPointOfView = default(PointOfView);
			initPointOfView.Position = Vector3.Zero;
			// The default view is tilted 15° about X and turned -30° about Y, at the origin with
			// unit scale.
			initPointOfView.RotateQ = Quaternion.FromAxisAngle(Vector3.UnitX, MathHelper.DegreesToRadians(15.0f)) *
										Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.DegreesToRadians(-30.0f));
			initPointOfView.Scale = Vector3.One;
			lstPointOfView = new List<PointOfView>();
		}

		/// <summary>
		/// 3Dファイル情報からシリンダ色のインデックスを追加する
		/// </summary>
		/// <param name="index">3Dファイル情報から取り出したバーカラーのインデックス</param>
		public void AddCylinderColor(int index)
		{
			// A linear scan keeps each index only once; a new index gets a white placeholder until
			// InitializeBarColor replaces it.
			foreach (CylinderColor cc in lstCylinderColor)
			{
				if (cc.index == index)
					return;
			}
			CylinderColor cCol;
			cCol = default(CylinderColor);
			cCol.index = index;
			cCol.col = new Color4(1.0f, 1.0f, 1.0f, 1.0f);   // ダミー
			lstCylinderColor.Add(cCol);
		}

		/// <summary>
		/// バーカラーの再取得
		/// </summary>
		public void InitializeBarColor()
		{
			int count = lstCylinderColor.Count;

			for (int n = 0; n < count; n++)
			{
				// CylinderColor is a struct and the list indexer returns a copy, so the updated
				// copy must be written back into the list.
				CylinderColor cCol = lstCylinderColor[n];
				cCol.col = MainClass.g_3DDrawDll.GetColor(cCol.index);
				lstCylinderColor[n] = cCol; // 再代入
			}
		}


		/// <summary>
		/// ファイルにセーブ
		/// </summary>
		/// <param name="filePath">ファイル名</param>
		/// <returns></returns>
		public bool FileSave(String filePath)
		{
			try
			{
				// Every public field except lstCylinderColor, which is marked XmlIgnore, is
				// written; FileMode.Create overwrites an existing file.
				System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(GlSceneInfo));
				using (FileStream fileStream = new FileStream(filePath, FileMode.Create))
				{
					serializer.Serialize(fileStream, this);
				}
			}
			catch (Exception ex)
			{
				// Save errors are shown to the user, whereas load errors below return false
				// without a message.
				MessageBox.Show(ex.Message, Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
				return false;
			}
			return true;
		}


		/// <summary>
		/// ファイルから読み込み
		/// </summary>
		/// <param name="filePath">ファイル名</param>
		/// <returns></returns>
		public bool FileLoad(String filePath)
		{
			try
			{
				System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(GlSceneInfo));
				XmlReaderSettings readerSettings = new XmlReaderSettings();
				// DTDs are refused and no resolver is used, so a document with a DTD makes
				// deserialization throw, and the method returns false.
				readerSettings.DtdProcessing = DtdProcessing.Prohibit;
				readerSettings.XmlResolver = null;
				GlSceneInfo sceneInfo;
				using (FileStream fileStream = new FileStream(filePath, FileMode.Open))
				{
					sceneInfo = (GlSceneInfo)serializer.Deserialize(XmlReader.Create(fileStream, readerSettings));
				}

				// Fields are copied only after the whole file has been deserialized, so a failed
				// load leaves the current settings as they were; lstCylinderColor is not touched.
				colBackground = sceneInfo.colBackground;
				wallDispMode = sceneInfo.wallDispMode;
				colWall = sceneInfo.colWall;
				texturePath = sceneInfo.texturePath;
				textureMapSize = sceneInfo.textureMapSize;
				mouseWheelMode = sceneInfo.mouseWheelMode;
				bAxisVisible = sceneInfo.bAxisVisible;
				initPointOfView = sceneInfo.initPointOfView;
				// The list reference is replaced, not merged.
				lstPointOfView = sceneInfo.lstPointOfView;
			}
			catch (System.Exception)
			{
				return false;
			}
			return true;
		}


		/// <summary>
		/// 点検表の視点をファイルにセーブ
		/// </summary>
		/// <param name="filePath">ファイル名</param>
		/// <returns></returns>
		public bool FileSavePointOfView(String filePath)
		{
			try
			{
				// Only the point-of-view list is saved here, as a separate XML document from the
				// one FileSave writes.
				System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(List<PointOfView>));
				using (FileStream fileStream = new FileStream(filePath, FileMode.Create))
				{
					serializer.Serialize(fileStream, lstPointOfView);
				}
			}
			catch (Exception ex)
			{
				MessageBox.Show(ex.Message, Properties.Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
				return false;
			}
			return true;
		}

		/// <summary>
		/// ファイルから点検表の視点の読み込み
		/// </summary>
		/// <param name="filePath">ファイル名</param>
		/// <returns></returns>
		public bool FileLoadPointOfView(String filePath)
		{
			try
			{
				System.Xml.Serialization.XmlSerializer serializer = new System.Xml.Serialization.XmlSerializer(typeof(List<PointOfView>));
				XmlReaderSettings readerSettings = new XmlReaderSettings();
				readerSettings.DtdProcessing = DtdProcessing.Prohibit;
				readerSettings.XmlResolver = null;
				List<PointOfView> Lov;
				using (FileStream fileStream = new FileStream(filePath, FileMode.Open))
				{
					Lov = (List<PointOfView>)serializer.Deserialize(XmlReader.Create(fileStream, readerSettings));
				}
				// The current list is replaced only when reading succeeded.
				lstPointOfView = Lov;
			}
			catch (System.Exception)
			{
				return false;
			}
			return true;
		}


		/// <summary>
		/// バーカラーインデックスリスト
		/// </summary>
		[XmlIgnore]
		public List<CylinderColor> lstCylinderColor = new List<CylinderColor>();
	}

	/// <summary>
	/// マウスホイールの機能
	/// </summary>
	public enum MouseWheelMode
	{
		/// <summary>
		/// GlScene compares the numeric value with 0, so ScaleChange must stay 0.
		/// </summary>
		ScaleChange = 0,	// 拡大・縮小
		MoveZ = 1			// 前後移動
	}

	/// <summary>
	/// 視点（全体の位置・姿勢・倍率）
	/// </summary>
	public struct PointOfView
	{
		public Vector3 Position;
		public Quaternion RotateQ;
		public Vector3 Scale;
	}

	/// <summary>
	/// バーカラーのインデックスと色
	/// </summary>
	public struct CylinderColor
	{
		public int index;
		public Color4 col;
	}
}
