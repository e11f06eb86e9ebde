/*
 * Represents one drawable 3D object for OpenGL fixed-function rendering. It keeps a transform
 * (position, scale, and a quaternion rotation about a rotation center) cached as model and
 * rotation matrices, plus a draw mode, colour and material settings, and geometry from
 * FileInc3D.T_ObjectInfo. The Position, Scale, Rotation and RotationCenter setters and the Object*
 * helpers rebuild the cached matrices through CalcModelMatrix. Assigning ObjectInfo builds a list
 * of straight and curved tube primitives for CYLINDER geometry. DrawObject sets GL state for the
 * draw mode, applies material or colour, multiplies in the model matrix, draws either the polygons
 * or those primitives, and then restores state. ObjectInfo must be set before drawing, and
 * ParentScene must be set for Wireframe mode and for TEKKIN objects with material on.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using OpenTK;
using OpenTK.Graphics;
using OpenTK.Graphics.OpenGL;
using DrmInterface;

namespace Drm3DView
{
    public class GlObject
    {
        // メンバ
        public const float SCALE_MIN = 0.01f;               // 縮小時の最小値

        protected int m_id;                                 // ID
        protected string m_name;                            // オブジェクト名
        protected bool m_bEnabled;                          // 描画するか
        protected GlScene m_ParentScene;                    // 所属するシーン

        // Transform
        protected Vector3 m_pos;                            // 位置
        protected Vector3 m_scale;                          // サイズ
        protected Quaternion m_qt;                          // 回転
        /// <summary>
        /// Given in unscaled object space. CalcModelMatrix scales it before rotating about it.
        /// </summary>
        protected Vector3 m_rotationCenter;                 // 回転時の原点

        // Plane
        protected float m_width;                            // 幅
        protected float m_height;                           // 高さ

        // Matrix
        protected Matrix4 m_matModel;                       // TransformのMatrix
        /// <summary>
        /// Holds only the rotation about the scaled rotation center, with no scale or position, and
        /// is exposed through RotateMatrix.
        /// </summary>
        protected Matrix4 m_matRotation;                    // 回転のMatrix

        // 描画モード
        protected PolygonDrawMode m_drawMode;               // 描画モード
        protected bool m_bDrawRotationCenter;               // 回転時の原点を描画するか

        // 描画色
        protected Color4 m_colorCenter;                     // 回転時の原点の色
        /// <summary>
        /// 0 means no texture. Texture mode binds and unbinds it only when it is greater than 0.
        /// </summary>
        protected int m_textureId;                          // お絵かきテクスチャID

        // 描画用オブジェクト
        protected FileInc3D.T_ObjectInfo m_objectInfo;      // 描画オブジェクト
        /// <summary>
        /// Built by InitializePrimitive for CYLINDER geometry and set to null for POLYGON geometry.
        /// DrawObject iterates it for cylinders, so ObjectInfo must have been assigned first.
        /// </summary>
        protected List<GlPrimitive> m_lstPrimitive;         // 複合オブジェクト(パイプなど)

        /// <summary>
        /// Becomes the alpha of all four material colours in Transparent mode, but only when
        /// material is enabled.
        /// </summary>
        protected float m_alpha;                            // 不透明度
        /// <summary>
        /// Used through GL.Color4 when material is off. In that case its own alpha, not m_alpha, is
        /// what blending sees in Transparent mode.
        /// </summary>
        protected Color4 m_color;                           // 単色時の描画色

        protected bool m_bMaterialEnabled;                  // マテリアルの有効フラグ
        protected Color4 m_materialAmbient;                 // マテリアルの環境色
        protected Color4 m_materialDiffuse;                 // マテリアルの拡散反射色
        protected Color4 m_materialSpecular;                // マテリアルの鏡面反射色
        protected Color4 m_materialEmission;                // マテリアルの放射色
        protected float m_materialShininess;                // マテリアルの光沢度

        // コンストラクト
        public GlObject():this(-1,"")
        {

        }
        /// <summary>
        /// The parameterless overload supplies ID -1 and an empty name. The matrices start as
        /// identity, which already matches the identity transform, so CalcModelMatrix is not needed
        /// here.
        /// </summary>
        public GlObject(int id, string name)
        {
            m_id = id;
            m_name = name;
            m_bEnabled = true;
            m_ParentScene = null;

            // Transform
            m_pos = Vector3.Zero;
            m_scale = Vector3.One;
            m_qt = Quaternion.Identity;
            m_rotationCenter = Vector3.Zero;

            // Plane
            m_width = 1.0f;
            m_height = 1.0f;

            // Matrix
            m_matModel = Matrix4.Identity;
            m_matRotation = Matrix4.Identity;

            // 描画モード
            m_drawMode = PolygonDrawMode.Fill;
            m_bDrawRotationCenter = false;

            // 描画色
            m_colorCenter = Color4.Pink;
            m_textureId = 0;

            // 描画用オブジェクト
            m_objectInfo = null;
            m_lstPrimitive = null;

            m_alpha = 0.2f;
            m_color = Color4.White;

            // マテリアル
            m_bMaterialEnabled = false;
            m_materialAmbient = Color4.White;
            m_materialDiffuse = Color4.White;
            m_materialSpecular = new Color4(0.2f,0.2f,0.2f,1f);
            m_materialEmission = Color4.Black;
            m_materialShininess = 40.0f;

        }

        // コピーコンストラクタ
        public GlObject(GlObject src)
        {
            // Shallow copy: ParentScene, the ObjectInfo instance and the primitive list are shared
            // with src rather than rebuilt. Changes through one object, such as the
            // Transparent-mode polygon reordering, show in the other.
            m_id = src.m_id;
            m_name = src.m_name;
            m_bEnabled = src.m_bEnabled;
            m_ParentScene = src.m_ParentScene;

            // Transform
            m_pos = src.m_pos;
            m_scale = src.m_scale;
            m_qt = src.m_qt;
            m_rotationCenter = src.m_rotationCenter;

            // Plane
            m_width = src.m_width;
            m_height = src.m_height;

            // Matrix
            m_matModel = src.m_matModel;
            m_matRotation = src.m_matRotation;

            // 描画モード
            m_drawMode = src.m_drawMode;
            m_bDrawRotationCenter = src.m_bDrawRotationCenter;

            // 描画色
            m_colorCenter = src.m_colorCenter;
            m_textureId = src.m_textureId;

            // 描画用オブジェクト
            m_objectInfo = src.m_objectInfo;
            m_lstPrimitive = src.m_lstPrimitive;

            m_alpha = src.m_alpha;
            m_color = src.m_color;
            // マテリアル
            m_bMaterialEnabled = src.m_bMaterialEnabled;
            m_materialAmbient = src.m_materialAmbient;
            m_materialDiffuse = src.m_materialDiffuse;
            m_materialSpecular = src.m_materialSpecular;
            m_materialEmission = src.m_materialEmission;
            m_materialShininess = src.m_materialShininess;
        }

        // プロパティ
        public int ID
        {
            get { return m_id; }
            set { m_id = value; }
        }
        public string Name
        {
            get { return m_name; }
            set { m_name = value; }
        }

        public FileInc3D.OBJECT_TYPE ObjectType
        {
            // Requires ObjectInfo to be set; it reads the Type of m_objectInfo directly.
            get { return m_objectInfo.Type; }
        }
        public bool IsEnabled
        {
            get { return m_bEnabled; }
            set { m_bEnabled = value; }
        }
        public GlScene ParentScene
        {
            get { return m_ParentScene; }
            set { m_ParentScene = value; }
        }

        // Transform
        public virtual Vector3 Position  
        {   
            get { return m_pos; }
            set { m_pos = value;
                  CalcModelMatrix(); }
        }
        public virtual Vector3 Scale  
        {  
            get{ return m_scale;}
            set { m_scale = value; 
                  CalcModelMatrix(); }
        }
        public virtual Quaternion Rotation 
        {   
            get{ return m_qt;}
            set { m_qt = value; 
                  CalcModelMatrix(); }
        }

        public virtual Vector3 RotationCenter
        {
            get { return m_rotationCenter; }
            set
            {
                m_rotationCenter = value;
                CalcModelMatrix();
            }
        }

        // Plane
        public virtual float Width
        {
            // Width and Height only feed the edge properties below and do not touch the model
            // matrix.
            get { return m_width; }
            set { m_width = value; }
        }
        public virtual float Height
        {
            get { return m_height; }
            set { m_height = value; }
        }

        /// <summary>
        /// The plane is centred on the origin, so each edge lies half the size away. For example,
        /// width 4 gives Lefft -2 and Right 2, and height 2 gives Top 1 and Bottom -1.
        /// </summary>
        public virtual float Lefft
        {
            get { return -m_width/2f; }
        }
        public virtual float Right
        {
            get { return m_width/2f; }
        }
        public virtual float Top
        {
            get { return m_height/2f; }
        }
        public virtual float Bottom
        {
            get { return -m_height/2f; }
        }

        // Matrix
        public virtual Matrix4 ModelMatrix
        {
            // Cached value, refreshed only by CalcModelMatrix.
            get { return m_matModel; }
        }
        public virtual Matrix4 RotateMatrix
        {
            get { return m_matRotation; }
        }

        // 描画モード
        public PolygonDrawMode DrawMode
        {
            get { return m_drawMode; }
            set { m_drawMode = value; }
        }
        public bool IsDrawRotationCenter
        {
            get { return m_bDrawRotationCenter; }
            set { m_bDrawRotationCenter = value; }
        }

        // 描画色
        public int TextureId
        {
            get { return m_textureId; }
            set { m_textureId = value; }
        }

        // 描画用オブジェクト
        public FileInc3D.T_ObjectInfo ObjectInfo
        {
            get { return m_objectInfo; }
            // Rebuilds the tube primitives from the new geometry, so the value must not be null.
            // Editing its Vertex list later does not rebuild them.
            set { m_objectInfo = value;
                  InitializePrimitive(); }
        }
        public float Alpha
        {
            get { return m_alpha; }
            set { m_alpha = value; }
        }
        public Color4 Color
        {
            get { return m_color; }
            set { m_color = value; }
        }
        public virtual bool IsMaterialEnabled
        {
            get { return m_bMaterialEnabled; }
            set { m_bMaterialEnabled = value; }
        }
        public Color4 MaterialAmbient
        {
            get { return m_materialAmbient; }
            set { m_materialAmbient = value; }
        }
        public Color4 MaterialDiffuse
        {
            get { return m_materialDiffuse; }
            set { m_materialDiffuse = value; }
        }
        public Color4 MaterialSpecular
        {
            get { return m_materialSpecular; }
            set { m_materialSpecular = value; }
        }
        public Color4 MaterialEmission
        {
            get { return m_materialEmission; }
            set { m_materialEmission = value; }
        }
        public float MaterialShininess
        {
            get { return m_materialShininess; }
            set { m_materialShininess = value; }
        }


        // Matrix計算
        protected virtual void CalcModelMatrix()
        {
            // OpenTK multiplies row vectors, so the products read left to right in order of
            // application. The object is scaled, the scaled rotation center is moved to the
            // origin, the object is rotated and moved back, and finally it is translated by the
            // position.
            Matrix4 scale = Matrix4.Scale(m_scale);
            // The center is scaled because rotation happens after scaling. For example, center
            // (1,0,0) with scale (2,1,1) makes the object rotate about (2,0,0).
            Vector3 center = Vector3.Transform(RotationCenter, scale);
            Matrix4 matCenter = Matrix4.CreateTranslation(center);
            Matrix4 matInvCenter = Matrix4.CreateTranslation(center * -1f);
            m_matRotation = matInvCenter * Matrix4.Rotate(m_qt) * matCenter;
            m_matModel = scale * m_matRotation * Matrix4.CreateTranslation(m_pos);
        }

        // 描画色の計算
        protected virtual void UpdateColorMaterial()
        {
            // With material on, lighting is enabled and colours are set for both faces through
            // GL.Material. Otherwise only the current GL colour is set.
            if (m_bMaterialEnabled)
            {
                GL.Enable(EnableCap.Lighting);

                Color4 colAmbient = m_materialAmbient;
                Color4 colDiffuse = m_materialDiffuse;
                Color4 colSpecular = m_materialSpecular;
                Color4 colEmission = m_materialEmission;
                // For TEKKIN objects, the scene's cylinder colour table replaces ambient and
                // diffuse. The first entry whose index equals ColorIndex is used; with no match,
                // the object's own material colours stay.
                if (m_objectInfo.Type == FileInc3D.OBJECT_TYPE.TEKKIN)
                {
                    foreach(CylinderColor colInfo in m_ParentScene.SceneInfo.lstCylinderColor)
                    {
                        if (colInfo.index == m_objectInfo.ColorIndex)
                        {
                            colDiffuse = colInfo.col;
                            colAmbient = colInfo.col;
                            break;
                        }
                    }
                }
                // Transparent mode keeps the RGB values but sets every alpha to m_alpha, 0.2 by
                // default. The SrcAlpha blending enabled in DrawObject then uses that value.
                if (m_drawMode == PolygonDrawMode.Transparent)
                {
                    colAmbient.A = m_alpha;
                    colDiffuse.A = m_alpha;
                    colSpecular.A = m_alpha;
                    colEmission.A = m_alpha;
                }
                else if (m_drawMode == PolygonDrawMode.Texture && m_textureId > 0)
                {
                    colAmbient = Color4.White;
                    colDiffuse = Color4.White;
                    colSpecular = Color4.White;
                }
                GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Ambient, colAmbient);
                GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Diffuse, colDiffuse);
                GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Specular, colSpecular);
                GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Emission, colEmission);
                GL.Material(MaterialFace.FrontAndBack, MaterialParameter.Shininess, m_materialShininess);
            }
            else
            {
                GL.Color4(Color);
            }
        }

        protected void InitializePrimitive()
        {
            // POLYGON geometry is drawn straight from the vertex lists, so no primitives are kept.
            // Vertex types other than POLYGON and CYLINDER leave m_lstPrimitive unchanged.
            if (m_objectInfo.VertexType == FileInc3D.VERTEX_TYPE.POLYGON)
            {
                m_lstPrimitive = null;
                return;
            }
            if (m_objectInfo.VertexType == FileInc3D.VERTEX_TYPE.CYLINDER)
            {
                // Each pair of consecutive vertices gives one straight cylinder. At an inner
                // vertex with a positive curve radius, both neighbouring straights are trimmed and
                // a curved piece joins them. Fewer than two vertices leave the list empty.
                m_lstPrimitive = new List<GlPrimitive>();

                int max = m_objectInfo.Vertex.Count;
                // Trim length carried from the previous bend, so that the next straight starts
                // where that curve ends. It is 0 after a vertex without a bend.
                float addLength = 0f;
                for (int i = 0; i < max-1; i++)
                {
                    Vector3 startPos = m_objectInfo.Vertex[i];
                    Vector3 nextPos = m_objectInfo.Vertex[i + 1];
                    Vector3 dis = nextPos - startPos;
                    Vector3 dirVec = Vector3.Normalize(dis);
                    // The last segment has no following vertex, so it gets no bend.
                    float curveRadius = (i < max-2) ? m_objectInfo.CylinderCurveRadius : 0f;

                    // ひとつ前のオブジェクトを縮めておく
                    startPos = startPos + dirVec * addLength;

                    if (curveRadius > 0f)
                    {
                        Vector3 nextvec = m_objectInfo.Vertex[i + 2];
                        // This vector points from the following vertex back to the bend vertex.
                        // Its angle with dirVec is therefore the inside angle at the bend, and the
                        // fillet tangent length is radius / tan(angle / 2). For example, a
                        // right-angle bend with radius 5 gives tan 45° = 1 and trims 5 from each
                        // side.
                        Vector3 nextDirVec = Vector3.Normalize(nextPos - nextvec);
                        float radin = (float)Math.Acos(Vector3.Dot(nextDirVec, dirVec));
                        addLength = (float)(curveRadius / Math.Tan(radin / 2));
                        nextPos = nextPos - dirVec * addLength;
                    }
                    else
                    {
                        addLength = 0f;
                    }

                    // The straight piece runs between the trimmed ends with the configured
                    // diameter.
                    GlCylinder Cylinder = new GlCylinder(startPos, nextPos, m_objectInfo.CylinderDiameter);
                    m_lstPrimitive.Add(Cylinder);

                    if (curveRadius > 0f)
                    {
                        // The curve starts at the trimmed end of the straight. nextPos is reset to
                        // the untrimmed bend vertex to find the outgoing direction.
                        startPos = nextPos;
                        nextPos = m_objectInfo.Vertex[i+1];
                        Vector3 nextnextPos = m_objectInfo.Vertex[i + 2];
                        Vector3 nextnextDirVec = Vector3.Normalize(nextnextPos - nextPos);

                        // This is the turning angle between the incoming and outgoing directions;
                        // a right-angle bend gives π/2. It stays 0 for parallel or opposite
                        // directions, and then no curve piece is added.
                        float radin = 0;
                        if (dirVec != nextnextDirVec && dirVec != -nextnextDirVec)
                        {
                            radin = (float)Math.Acos(Vector3.Dot(dirVec, nextnextDirVec));
                        }

                        // 向きを求める
                        Quaternion invQt = Quaternion.Conjugate(Cylinder.m_qttRotate);
                        // The outgoing direction is brought into the straight cylinder's local
                        // frame by the inverse rotation, and its local Y part is dropped.
                        Vector3 vecAxis = Vector3.Transform(nextnextDirVec, Matrix4.Rotate(invQt));
                        vecAxis.Y = 0;
                        vecAxis.Normalize();
                        // The sign is taken from the Y component of UnitX × vecAxis, so the angle
                        // about local Y turns local X onto the projected direction. For example,
                        // vecAxis (0,0,-1) gives weight 1 and angle +π/2.
                        float weight = (Vector3.UnitX.X * vecAxis.Z) - (Vector3.UnitX.Z * vecAxis.X) < 0 ? 1.0f : -1.0f;
                        float axisRadin = (float)Math.Acos(Vector3.Dot(Vector3.UnitX, vecAxis)) * weight;
                        Quaternion nextQt = Cylinder.m_qttRotate * Quaternion.FromAxisAngle(Vector3.UnitY, axisRadin);

                        if (radin != 0f)
                        {
                            ClCurveCylinder CurveCylinder = new ClCurveCylinder(startPos, nextQt, m_objectInfo.CylinderDiameter, m_objectInfo.CylinderCurveRadius, radin);
                            m_lstPrimitive.Add(CurveCylinder);
                        }
                    }
                }
                return;
            }
        }

        // Utility
        public void ObjectMove(Vector3 addMove)
        {
            m_pos.X += addMove.X;
            m_pos.Y += addMove.Y;
            m_pos.Z += addMove.Z;
            CalcModelMatrix();
        }
        public void ObjectRotate(Quaternion addRot)
        {
            // Quaternion product order: the added rotation is applied after the current one.
            m_qt = addRot * m_qt;
            CalcModelMatrix();
        }
        public bool ObjectScale(Vector3 addScale)
        {
            // Additive step. If any axis would fall below SCALE_MIN, the scale is left unchanged
            // and false is returned. For example, 0.05 plus -0.045 gives 0.005, which is rejected.
            Vector3 newScale = m_scale + addScale;
            if(newScale.X < SCALE_MIN || newScale.Y < SCALE_MIN || newScale.Z < SCALE_MIN)
            {
                return false;
            }
            m_scale = newScale;
            CalcModelMatrix();
            return true;
        }
        public bool ObjectScale(float mulScale)
        {
            // Multiplicative step with the same lower-bound check. For example, factor 0.5 on an
            // axis at 0.015 gives 0.0075, which is rejected.
            Vector3 newScale = m_scale * mulScale;
            if(newScale.X < SCALE_MIN || newScale.Y < SCALE_MIN || newScale.Z < SCALE_MIN)
            {
                return false;
            }
            m_scale = newScale;
            CalcModelMatrix();
            return true;
        }

        // 描画処理
        public virtual void TerminateObject()
        {
            // Calls TerminatePrimitive on each tube primitive. POLYGON geometry keeps none, so
            // nothing happens for it.
            if (m_lstPrimitive != null)
            {
                foreach (GlPrimitive Object in m_lstPrimitive)
                {
                    Object.TerminatePrimitive();
                }
            }
        }


        public virtual void DrawObject()
        {
            // Hidden returns before any matrix push or GL state change.
            if (m_drawMode == PolygonDrawMode.Hidden)
            {
                return;
            }

            // Paired with PopMatrix at the end, so the model matrix multiplied in below does not
            // leak into the caller's modelview.
            GL.PushMatrix();

            // チューブの始点、終点、折り曲げ部分でカリングを無効
            if (m_objectInfo.VertexType == FileInc3D.VERTEX_TYPE.CYLINDER)
            {
                GL.Disable(EnableCap.CullFace);
            }

            switch (m_drawMode)
            {
                case PolygonDrawMode.Wireframe:
                    GL.Disable(EnableCap.CullFace);
                    GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Line);

                    // Line colour contrasts with the scene background: black when R, G and B all
                    // exceed 0.7529412, otherwise white.
                    Color4 col = m_ParentScene.SceneInfo.colBackground;
                    if (col.R > 0.7529412f && col.G > 0.7529412f && col.B > 0.7529412f)
                    {
                        GL.Color4(Color4.Black);
                    }
                    else
                    {
                        GL.Color4(Color4.White);
                    }
                    break;

                case PolygonDrawMode.Transparent:
                    GL.Disable(EnableCap.CullFace);
                    // Standard alpha blending: source weighted by its alpha, destination by one
                    // minus that alpha.
                    GL.BlendFunc(BlendingFactorSrc.SrcAlpha, BlendingFactorDest.OneMinusSrcAlpha);
                    GL.Enable(EnableCap.Blend);
                    break;

                case PolygonDrawMode.Texture:
                    if (m_textureId > 0)
                    {
                        GL.Enable(EnableCap.Texture2D);
                        GL.BindTexture(TextureTarget.Texture2D, m_textureId);
                    }
                    break;

                default:
                    break;
            }

            // Colour or material is applied in every case except POLYGON geometry in Wireframe
            // mode, where the black or white line colour set above must survive.
            if (m_drawMode != PolygonDrawMode.Wireframe || m_objectInfo.VertexType != FileInc3D.VERTEX_TYPE.POLYGON)
            {
                UpdateColorMaterial();
            }

            // Copied to a local because MultMatrix takes the matrix by ref.
            Matrix4 modelMatrix = this.ModelMatrix;
            GL.MultMatrix(ref modelMatrix);

            if (m_objectInfo.VertexType == FileInc3D.VERTEX_TYPE.POLYGON)
            {
                List<Vector3> vertexs = m_objectInfo.Vertex;
                List<Vector3> normals = m_objectInfo.Normal;
                List<Vector2> texcoords = m_objectInfo.TexCoord;

                // 前面の焼き付け防止
                if (m_drawMode == PolygonDrawMode.Transparent)
                {
                    Matrix4 mat = Matrix4.Identity;
                    // The modelview read here already holds this object's model matrix.
                    GL.GetFloat(GetPName.ModelviewMatrix, out mat);
                    // Each polygon's sort key is the mean of its vertices' view-space distances,
                    // signed by view Z. For example, vertices at z -3 and -5 on the view axis give
                    // a key of -4. Out-of-range vertex indices add nothing but still count in the
                    // divisor.
                    List<float> listLength = new List<float>();
                    foreach (FileInc3D.T_PolygonInfo pol in m_objectInfo.Polygon)
                    {
                        float total = 0f;
                        int vecMax = pol.V.Count;
                        for (int v = 0; v < vecMax; v++)
                        {
                            int index = pol.V[v];
                            if (vertexs.Count > index)
                            {
                                Vector3 vrt = Vector3.Transform(vertexs[index], mat);
                                total += Math.Sign(vrt.Z) * vrt.Length;
                            }
                        }
                        total /= vecMax;
                        listLength.Add(total);
                    }

                    // Exchange sort ascending by key, swapping polygons and keys together, so the
                    // most negative Z (farthest) polygons are drawn first and nearer ones blend
                    // over them. The new order is written back into m_objectInfo.Polygon, so it
                    // persists into later draws.
                    int polMax = m_objectInfo.Polygon.Count;
                    for (int i = 0; i < polMax - 1; i++)
                    {
                        for (int s = i + 1; s < polMax; s++)
                        {
                            if (listLength[i] > listLength[s])
                            {
                                FileInc3D.T_PolygonInfo temp = m_objectInfo.Polygon[i];
                                m_objectInfo.Polygon[i] = m_objectInfo.Polygon[s];
                                m_objectInfo.Polygon[s] = temp;

                                float t = listLength[i];
                                listLength[i] = listLength[s];
                                listLength[s] = t;
                            }
                        }
                    }
                }

                foreach (FileInc3D.T_PolygonInfo pol in m_objectInfo.Polygon)
                {
                    // The WireframeHidden flag only matters in Wireframe mode.
                    if (m_drawMode == PolygonDrawMode.Wireframe)
                    {
                        if (pol.WireframeHidden)
                        {
                            continue;
                        }
                    }
                    int vecMax = pol.V.Count;
                    // Vertex count picks the GL primitive: 1 gives a point, 2 a line, and 3 or
                    // more a polygon.
                    if (vecMax == 1)
                    {
                        GL.Begin(BeginMode.Points);
                    }
                    else if (vecMax == 2)
                    {
                        GL.Begin(BeginMode.Lines);
                    }
                    else
                    {
                        GL.Begin(BeginMode.Polygon);
                    }

                    for (int v = 0; v < vecMax; v++)
                    {
                        if (m_drawMode == PolygonDrawMode.Texture)
                        {
                            // A missing texcoord or normal index becomes int.MaxValue, which fails
                            // the Count check. That attribute is then not sent for the vertex, and
                            // the GL current value from earlier stays in effect.
                            int tID = pol.T.Count > v ? pol.T[v] : int.MaxValue;
                            if (texcoords.Count > tID)
                            {
                                GL.TexCoord2(texcoords[tID]);
                            }
                        }

                        int nID = pol.N.Count > v ? pol.N[v] : int.MaxValue;
                        if (normals.Count > nID)
                        {
                            GL.Normal3(normals[nID]);
                        }
                        int vID = pol.V[v];
                        // Out-of-range vertex indices are skipped, which can leave fewer vertices
                        // in the primitive than pol.V lists.
                        if (vertexs.Count > vID)
                        {
                            GL.Vertex3(vertexs[vID]);
                        }
                    }
                    GL.End();
                }
            }
            else if (m_objectInfo.VertexType == FileInc3D.VERTEX_TYPE.CYLINDER)
            {
                // チューブ描画
                foreach (GlPrimitive prim in m_lstPrimitive)
                {
                    // m_lstPrimitive must have been built by assigning ObjectInfo.
                    prim.DrawObject();
                }
            }
            // Normal and lighting are reset so that later drawing does not inherit this object's
            // lit state.
            GL.Normal3(Vector3.UnitZ);
            GL.Disable(EnableCap.Lighting);

            // Undoes the mode-specific state set before drawing.
            switch (m_drawMode)
            {
                case PolygonDrawMode.Wireframe:
                    GL.PolygonMode(MaterialFace.FrontAndBack, PolygonMode.Fill);
                    break;

                case PolygonDrawMode.Transparent:
                    GL.Disable(EnableCap.Blend);
                    break;

                case PolygonDrawMode.Texture:
                    if (m_textureId > 0)
                    {
                        GL.BindTexture(TextureTarget.Texture2D, 0);
                        GL.Disable(EnableCap.Texture2D);
                    }
                    break;

                default:
                    break;
            }
            // Culling ends disabled whatever its state was before the call.
            GL.Disable(EnableCap.CullFace);

            GL.PopMatrix();
        }
    }

    /// <summary>
    /// ポリゴンの描画モード（名前がDrm3DViewInfo.configに書かれる）
    /// </summary>
    public enum PolygonDrawMode
    {
        Fill,           // 塗りつぶし表示
        Texture,        // テクスチャ
        Transparent,    // 透過
        Wireframe,      // ワイヤーフレーム
        /// <summary>
        /// DrawObject returns immediately for Hidden, without touching GL state.
        /// </summary>
        Hidden          // 非表示
    }
}
