/*
 * Keeps the settings of one fixed-function OpenGL light and loads them into a numbered light slot.
 * Colours, spot cone and attenuation are stored here, while position and orientation come from the
 * GlObject base. UpdateLighting enables the slot and sends each parameter with the light's model
 * matrix multiplied onto the current modelview, so OpenGL stores position and direction in eye
 * coordinates. It therefore has to run after the view matrix is loaded and before lit geometry is
 * drawn.
 */
using OpenTK;
using OpenTK.Graphics;
using OpenTK.Graphics.OpenGL;

namespace Drm3DView
{
    public class GlLight : GlObject
    {
        private LightType m_lightType;      // ライトの種類
        private Color4 m_ambient;           // 環境光
        private Color4 m_diffuse;           // 拡散反射光
        private Color4 m_specular;          // 鏡面反射光
        private float m_spotCutoff;         // 錐カットオフ角（スポットライトの場合に限る）
        private float m_spotExponent;       // 錐の大きさ（スポットライトの場合に限る）
        private float m_constantAttenuation;// 光源減衰の定数項
        private float m_linearAttenuation;  // 光源減衰の１次の係数
        private float m_quadraticAttenuation;// 光源減衰の２次の係数

        #region 初期化

        public GlLight()
            : this(-1, "")
        {
        }
        public GlLight(int id, string name)
            : base(id, name)
        {
            // Dim grey ambient light with full white diffuse and specular.
            m_ambient = new Color4(0.1f, 0.1f, 0.1f, 1.0f); ;
            m_diffuse = new Color4(1.0f, 1.0f, 1.0f, 1.0f);
            m_specular = new Color4(1.0f, 1.0f, 1.0f, 1.0f);
            m_lightType = LightType.Spot;
            Position = new Vector3(0, 0, 100);
            // In degrees; OpenGL accepts 0 to 90, or 180 for no cone.
            m_spotCutoff = 30.0f;                   // 錐カットオフ角（スポットライトの場合に限る）
            // Zero spreads light evenly across the cone; OpenGL allows values from 0 to 128.
            m_spotExponent = 0.0f;                  // 錐の大きさ（スポットライトの場合に限る）
            // With the constant term at 1 and the other two at 0, the factor 1 / (c + l·d + q·d²)
            // stays 1, so brightness does not fall off with distance.
            m_constantAttenuation = 1.0f;           // 光源減衰の定数項
            m_linearAttenuation = 0.0f;             // 光源減衰の１次の係数
            m_quadraticAttenuation = 0.0f;          // 光源減衰の２次の係数
        }

        /// <summary>
        /// コピーコンストラクタ
        /// </summary>
        /// <param name="src">オリジナル</param>
        public GlLight(GlLight src)
            : base(src)
        {
            m_ambient = src.m_ambient;
            m_diffuse = src.m_diffuse;
            m_specular = src.m_specular;

            m_lightType = src.m_lightType;
            m_spotCutoff = src.m_spotCutoff;
            m_spotExponent = src.m_spotExponent;
            m_constantAttenuation = src.m_constantAttenuation;     // 光源減衰の定数項
            m_linearAttenuation = src.m_linearAttenuation;         // 光源減衰の１次の係数
            m_quadraticAttenuation = src.m_quadraticAttenuation;  // 光源減衰の２次の係数
        }

        /// <summary>
        /// Nothing to release, because the light state lives in OpenGL slots rather than in objects
        /// this class creates.
        /// </summary>
        public override void TerminateObject()
        {
        }

        #endregion // 初期化

        #region プロパティ

        public LightType LightType
        {
            get
            {
                return m_lightType;
            }
            set              // Set
            {
                m_lightType = value;
            }
        }

        public Color4 Ambient
        {
            get
            {
                return m_ambient;
            }
            set              // Set
            {
                m_ambient = value;
            }
        }

        public Color4 Diffuse
        {
            get
            {
                return m_diffuse;
            }
            set              // Set
            {
                m_diffuse = value;
            }
        }

        public Color4 Specular
        {
            get
            {
                return m_specular;
            }
            set              // Set
            {
                m_specular = value;
            }
        }

        public float SpotCutoff
        {
            get
            {
                return m_spotCutoff;
            }
            set              // Set
            {
                m_spotCutoff = value;
            }
        }

        public Vector3 SpotDirection
        {
            get
            {
                // Local +Z carried through the rotation only, giving a direction with no
                // translation.
                return Vector3.Transform(new Vector3(0.0f, 0.0f, 1.0f), RotateMatrix);
            }
        }

        public float SpotExponent
        {
            get
            {
                return m_spotExponent;
            }
            set              // Set
            {
                m_spotExponent = value;
            }
        }

        public float ConstantAttenuation
        {
            get
            {
                return m_constantAttenuation;
            }
            set              // Set
            {
                m_constantAttenuation = value;
            }
        }

        public float LinearAttenuation
        {
            get
            {
                return m_linearAttenuation;
            }
            set              // Set
            {
                m_linearAttenuation = value;
            }
        }

        public float QuadraticAttenuation
        {
            get
            {
                return m_quadraticAttenuation;
            }
            set              // Set
            {
                m_quadraticAttenuation = value;
            }
        }

        #endregion // プロパティ

        #region 描画に関する処理

        // ライトの設定を更新する
        public virtual void UpdateLighting(int lightNo)
        {
            // The push and pop keep the multiplied model matrix from leaking into later drawing.
            GL.PushMatrix();
            // lightNo is added to the first slot, so 0 selects Light0; OpenGL guarantees at least
            // eight slots.
            GL.Enable(EnableCap.Light0 + lightNo);

            // ライト番号
            LightName light = (LightName)((int)LightName.Light0 + lightNo);

            // モデルビュー行列で座標変換
            Matrix4 mat = ModelMatrix;
            GL.MultMatrix(ref mat);

            // ライト位置（カメラ座標）
            Vector4 diffPosition = new Vector4(0.0f, 0.0f, 0.0f, (int)m_lightType);
            // The light sits at its local origin, and w comes from the light type: the value 1 of
            // Spot makes it a positional light.
            GL.Light(light, LightParameter.Position, diffPosition);

            // 方向行列(カメラ座標)
            Vector4 diffDirection = new Vector4(0.0f, 0.0f, -1.0f, 1.0f);
            // The spot points down local -Z; OpenGL uses only x, y and z here and transforms them
            // by the current modelview.
            GL.Light(light, LightParameter.SpotDirection, diffDirection);
            GL.Light(light, LightParameter.SpotCutoff, m_spotCutoff);


            // 環境光（周囲から来る光が物と反射して様々な方向へ拡散したもの）（%）
            GL.Light(light, LightParameter.Ambient, m_ambient);
            // 拡散光（物に当たってランダムに散乱して「拡散」した光）（%）
            GL.Light(light, LightParameter.Diffuse, m_diffuse); 
            // 鏡面光（物に当たった光のうち、正反射の方向に反射した光強度）（%）
            GL.Light(light, LightParameter.Specular, m_specular);
            GL.Light(light, LightParameter.SpotExponent, m_spotExponent);

            // 光源減衰の定数項
            GL.Light(light, LightParameter.ConstantAttenuation, m_constantAttenuation);
            GL.Light(light, LightParameter.LinearAttenuation, m_linearAttenuation);
            GL.Light(light, LightParameter.QuadraticAttenuation, m_quadraticAttenuation);
            GL.PopMatrix();
        }

        /// <summary>
        /// The light has no geometry to draw.
        /// </summary>
        public override void DrawObject()
        {
        }

        #endregion // 描画に関する処理
    }

    /// <summary>
    /// ライトの種類（値が光源位置のwになる：1は点光源）
    /// </summary>
    public enum LightType
    {
        /// <summary>
        /// Only one type exists; a w of 0 would give an OpenGL directional light, which no member
        /// selects.
        /// </summary>
        Spot = 1
    }
}
