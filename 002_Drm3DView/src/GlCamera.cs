/*
 * Holds perspective camera settings and pushes them into fixed-function OpenGL state. Viewport
 * size, vertical field of view and clip distances live here, while position and orientation come
 * from the GlObject base through Position, ModelMatrix and RotateMatrix. UpdateViewSettings sets
 * the viewport, then the projection matrix, then the modelview matrix, so the matrix mode is left
 * at Modelview for later drawing. The camera itself draws nothing.
 */
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace Drm3DView
{
    public class GlCamera : GlObject
    {
        protected int m_viewWidth;
        protected int m_viewHeight;
        protected float m_aspect;
        protected float m_fovy;
        protected float m_fNear;
        protected float m_fFar;

        #region 初期化

        public GlCamera()
            : this(-1, "")
        {
        }
        public GlCamera(int id, string name)
            : base(id, name)
        {
            m_viewWidth = 800;
            m_viewHeight = 600;
            // The defaults give 800 / 600 ≈ 1.333.
            m_aspect = (float)m_viewWidth / (float)m_viewHeight;
            m_fovy = 15.0f;             // 領域の垂直方向の視野角（degree）
            m_fNear = 1.0f;
            m_fFar = 100.0f;

            // カメラの初期値
            Position = new Vector3(0, 0, 50);
        }

        /// <summary>
        /// コピーコンストラクタ
        /// </summary>
        /// <param name="src">オリジナル</param>
        public GlCamera(GlCamera src)
            : base(src)
        {
            m_viewWidth = src.m_viewWidth;
            m_viewHeight = src.m_viewHeight;
            m_aspect = src.m_aspect;

            m_fovy = src.m_fovy;
            m_fNear = src.m_fNear;
            m_fFar = src.m_fFar;
        }

        /// <summary>
        /// Nothing to release, because the camera creates no OpenGL objects.
        /// </summary>
        public override void TerminateObject()
        {
        }
        #endregion // 初期化

        #region プロパティ

        // memberにアクセスするプロパティ
        public int ViewportWidth
        {
            get
            {
                return m_viewWidth;
            }
            set
            {             /* 値は正の整数 */
                // Non-positive sizes are ignored, which keeps m_aspect finite and positive; the
                // aspect is recomputed from both sides on each accepted change.
                if (value > 0)
                {
                    m_viewWidth = value;
                    m_aspect = (float)m_viewWidth / (float)m_viewHeight;
                }
            }
        }

        public int ViewportHeight
        {
            get
            {
                return m_viewHeight;
            }
            set
            {             /* 値は正の整数 */
                if (value > 0)
                {
                    m_viewHeight = value;
                    m_aspect = (float)m_viewWidth / (float)m_viewHeight;
                }
            }
        }

        public float Aspect          // Member: 縦横比
        {   /* 値は0以外の変数 */
            get
            {
                return m_aspect;
            }
        }

        public float Fovy
        {
            get
            {
                return m_fovy;
            }
            set
            {
                // The value is stored unchecked, in degrees; it is converted to radians only when
                // the projection is built.
                m_fovy = value;
            }
        }

        public float Near
        {
            get
            {
                return m_fNear;
            }
            set
            {
                // Near and Far are also unchecked here; OpenTK's perspective builder rejects a
                // non-positive near or far, or a near not below far, when UpdateProjectionMatrix
                // runs.
                m_fNear = value;
            }
        }

        public float Far
        {
            get
            {
                return m_fFar;
            }
            set
            {
                m_fFar = value;
            }
        }

        #endregion // プロパティ

        #region 描画に関する処理

        // ビューポートの更新
        protected virtual void UpdateViewport()
        {
            // ビューポート設定
            GL.Viewport(0, 0, m_viewWidth, m_viewHeight);
        }

        // 投影行列の更新
        protected virtual void UpdateProjectionMatrix()
        {
            // 投影行列
            GL.MatrixMode(MatrixMode.Projection);   //行列モード
            GL.LoadIdentity();      // 行列の初期化
            // With the defaults, the frustum spans 15° vertically at aspect 1.333 between
            // distances 1 and 100.
            Matrix4 mat = OpenTK.Matrix4.CreatePerspectiveFieldOfView(OpenTK.MathHelper.DegreesToRadians(m_fovy), m_aspect, m_fNear, m_fFar);
            GL.LoadMatrix(ref mat);
        }

        // ビュー行列の更新
        protected virtual void UpdateViewMatrix()
        {
            // 視点行列
            GL.MatrixMode(MatrixMode.Modelview);    // モデルビュー行列
            GL.LoadIdentity();

            // The camera looks down its local -Z axis: that point, carried through the full model
            // matrix, becomes the target one unit ahead of the camera.
            Vector3 posAt = Vector3.Transform(new Vector3(0.0f, 0.0f, -1.0f), ModelMatrix);
            // Only the rotation is applied to the up vector, since a direction must not pick up
            // the translation.
            Vector3 vctUp = Vector3.Transform(Vector3.UnitY, RotateMatrix);
            Matrix4 mat = Matrix4.LookAt(Position, posAt, vctUp);
            GL.LoadMatrix(ref mat);
        }

        #endregion // 描画に関する処理

        #region オブジェクト処理

        /// <summary>
        /// ビューに設定する
        /// </summary>
        public void UpdateViewSettings()
        {

            // ビューポートの更新
            UpdateViewport();
            // 投影行列の更新
            UpdateProjectionMatrix();
            // ビュー行列の更新
            UpdateViewMatrix();
        }        

        #endregion // オブジェクト処理

        /// <summary>
        /// Empty because a camera has no geometry of its own.
        /// </summary>
        public override void DrawObject()
        {
        }
    }
}
