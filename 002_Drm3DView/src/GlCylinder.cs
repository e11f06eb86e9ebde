/*
 * Draws a closed cylinder between two points as a cached OpenGL display list. The constructor
 * turns the end points into a height and a rotation that carries the local +Y axis onto the
 * segment direction, then places the base at the start point. DrawObject compiles the bottom cap,
 * the side and the top cap on first use and replays the list afterwards.
 */
using System;

using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace Drm3DView
{
    public class GlCylinder : GlPrimitive
    {
        public int m_slices;                // 円周分割数
        public float m_radius;              // 半径
        public float m_height;              // 高さ
        public Quaternion m_qttRotate;            // 回転クォータニオン

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="posB">始点</param>
        /// <param name="posE">終点</param>
        /// <param name="diameter">直径</param>
        public GlCylinder(Vector3 posB, Vector3 posE, float diameter)
        {
            m_slices = 16;
            m_nDisplaylistNo = 0;

            // Example: from (0,0,0) to (1,0,0), the height is 1 and the direction is +X.
            Vector3 direction = posE - posB;
            m_height = direction.Length;
            m_radius = diameter * 0.5f;

            // 始点から終点を指し示す単位ベクトル
            Vector3 nomDir = Vector3.Normalize(direction);
            Matrix4 matTranslate = Matrix4.CreateTranslation(posB);
            Matrix4 matRotate = Matrix4.Identity;
            // Identity is kept when the direction is straight up, because a direction along the Y
            // axis would give a zero cross product and so skips the axis-angle branch.
            m_qttRotate = Quaternion.Identity;

            // 回転軸行列を作る
            // 回転軸を作る
            if (nomDir.X != 0 || nomDir.Z != 0)
            {
                // For +X this axis is Y × X = (0,0,-1) and the angle is acos(0) = π/2, which turns
                // +Y onto +X.
                Vector3 rotateAxis = Vector3.Cross(Vector3.UnitY, nomDir);
                float rotateAngle = (float)Math.Acos(Vector3.Dot(nomDir, Vector3.UnitY));
                m_qttRotate = Quaternion.FromAxisAngle(rotateAxis, rotateAngle);
                matRotate = Matrix4.Rotate(m_qttRotate);
            }
            else
            {
                // 垂直は反転する
                if (nomDir.Y < 0)
                {
                    //回転軸は(1,0,0)、回転角は180度
                    m_qttRotate = Quaternion.FromAxisAngle(Vector3.UnitX, (float)Math.PI);
                    // Straight down: half a turn about X maps +Y onto -Y.
                    matRotate = Matrix4.Rotate(m_qttRotate);
                }
            }
            // Row-vector order: rotate about the local origin, then move to the start point.
            m_matModel = matRotate * matTranslate;
        }

        public override void DrawObject()
        {
            // ローカル座標を考慮
            GL.PushMatrix();
            GL.MultMatrix(ref m_matModel);

            if (m_nDisplaylistNo == 0)
            {
                m_nDisplaylistNo = GL.GenLists(1);

                GL.NewList(m_nDisplaylistNo, ListMode.Compile);

                float height = m_height; 
                float trans = 0;
                GL.Normal3(-Vector3.UnitY);
                // The fan is emitted in reverse angle order so its winding faces -Y, matching the
                // bottom normal, while the top fan runs forward and faces +Y.
                GL.Begin(BeginMode.TriangleFan);
                GL.Vertex3(0, trans, 0);
                for (int step = m_slices; step >= 0; step--)
                {
                    float angle = ((float)(2.0f * Math.PI) / m_slices) * step;
                    GL.Vertex3(m_radius * Math.Cos(angle), trans, -m_radius * Math.Sin(angle));
                }
                GL.End();

                // 側面
                GL.Begin(BeginMode.QuadStrip);
                // Each of the 17 steps adds a top vertex and a bottom vertex, and step 16 repeats
                // step 0 so the side closes; the normals point straight out from the axis.
                for (int step = 0; step <= m_slices; step++)
                {
                    float angle = ((float)(2.0f * Math.PI) / m_slices) * step;

                    // 法線
                    GL.Normal3(Math.Cos(angle), 0, -Math.Sin(angle));
                    GL.Vertex3(m_radius * Math.Cos(angle), height, -m_radius * Math.Sin(angle));
                    GL.Vertex3(m_radius * Math.Cos(angle), trans, -m_radius * Math.Sin(angle));
                }
                GL.End();

                // 上側 
                GL.Normal3(Vector3.UnitY);
                GL.Begin(BeginMode.TriangleFan);
                GL.Vertex3(0, height, 0);
                for (int step = 0; step <= m_slices; step++)
                {
                    float angle = ((float)(2.0f * Math.PI) / m_slices) * step;
                    GL.Vertex3(m_radius * Math.Cos(angle), height, -m_radius * Math.Sin(angle));
                }
                GL.End();

                GL.EndList();
            }
            GL.CallList(m_nDisplaylistNo);
            GL.PopMatrix();
        }
    }
}
