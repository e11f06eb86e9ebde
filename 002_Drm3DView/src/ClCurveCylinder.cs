/*
 * Draws a tube bent along a circular arc, with no end caps, using OpenGL immediate mode compiled
 * once into a display list. The constructor sets the radius, the arc and a model matrix.
 * DrawObject pushes that matrix, builds the list on its first call, then replays the list on every
 * call. The arc starts at the local origin heading along +Y and bends around a centre at
 * (bendRadius, 0, 0).
 */
using System;

using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace Drm3DView
{
    public class ClCurveCylinder : GlPrimitive
    {
        public int m_slices;                // 円周分割数
        protected int m_bendSlices;         // 曲がり方向の分割数
        public float m_radius;              // 半径
        protected float m_bendRadius;       // 曲率円の半径
        protected float m_bendAngle;        // 曲がり角

        /// <summary>
        /// コンストラクタ
        /// </summary>
        /// <param name="posB">始点</param>
        /// <param name="qttRotate">回転クォータニオン</param>
        /// <param name="diameter">直径</param>
        /// <param name="bendRadius">曲率円の半径</param>
        /// <param name="bendAngle">曲がり角</param>
        public ClCurveCylinder(Vector3 posB, Quaternion qttRotate, float diameter, float bendRadius, float bendAngle)
        {
            m_slices = 16;
            m_bendSlices = 32;
            m_nDisplaylistNo = 0;
            m_radius = diameter * 0.5f;
            m_bendRadius = bendRadius;
            m_bendAngle = bendAngle;

            // OpenTK multiplies row vectors, so points are rotated by the quaternion first and
            // then moved to posB.
            m_matModel = Matrix4.Rotate(qttRotate) * Matrix4.CreateTranslation(posB);
        }

        public override void DrawObject()
        {
            // ローカル座標を考慮
            GL.PushMatrix();
            GL.MultMatrix(ref m_matModel);

            // Zero means no list exists yet, so the geometry is compiled only once; later changes
            // to m_slices or m_radius do not show until TerminatePrimitive clears the number.
            if (m_nDisplaylistNo == 0)
            {
                m_nDisplaylistNo = GL.GenLists(1);

                GL.NewList(m_nDisplaylistNo, ListMode.Compile);

                float height = 0;
                Matrix4 matCenterA;
                Matrix4 matCenterB = Matrix4.Identity;
                Matrix4 matRotA;
                Matrix4 matRotB = Matrix4.Identity;
                for (int bend = 0; bend <= m_bendSlices; bend++)
                {
                    matCenterA = matCenterB;
                    matRotA = matRotB;

                    // The angle is in radians and negated, so the arc bends from +Y toward +X;
                    // with bendAngle π/2, each of the 32 steps turns π/64.
                    matRotB = Matrix4.CreateRotationZ(-m_bendAngle * bend / m_bendSlices);
                    Matrix4 matTransB = Matrix4.CreateTranslation(new Vector3(m_bendRadius, 0, 0));
                    Matrix4 matTransC = Matrix4.CreateTranslation(new Vector3(-m_bendRadius, 0, 0));
                    // Moves the pivot (R, 0, 0) to the origin, rotates about Z, then moves it
                    // back: the ring at the origin ends at (R - R cos θ, R sin θ, 0), for example
                    // (R, R, 0) when θ = π/2.
                    matCenterB = matTransC * matRotB * matTransB;

                    // The first pass only sets ring B; each later pass joins the previous ring A
                    // to the new ring B, giving 32 segments.
                    if (bend != 0)
                    {
                        // 側面
                        GL.Begin(BeginMode.QuadStrip);
                        // Runs 17 times for 16 slices; the angles 2π and 0 give the same point, so
                        // the strip closes around the tube.
                        for (int step = m_slices; step >= 0; step--)
                        {
                            float angle = ((float)(2.0f * Math.PI) / m_slices) * step;
                            Vector3 normalA = new Vector3((float)Math.Cos(angle), 0, (float)Math.Sin(angle));
                            Vector3 planarA = new Vector3((float)(m_radius * Math.Cos(angle)), height, (float)(m_radius * Math.Sin(angle)));
                            // Normals get only the rotation, since translating a direction would
                            // skew it.
                            Vector3 normalB = Vector3.Transform(normalA, matRotA);
                            Vector3 planarB = Vector3.Transform(planarA, matCenterA);
                            Vector3 normalC = Vector3.Transform(normalA, matRotB);
                            Vector3 planarC = Vector3.Transform(planarA, matCenterB);

                            GL.Normal3(normalC);
                            GL.Vertex3(planarC);
                            GL.Normal3(normalB);
                            GL.Vertex3(planarB);
                        }
                        GL.End();
                    }
                }
                GL.EndList();
            }
            GL.CallList(m_nDisplaylistNo);
            GL.PopMatrix();
        }
    }
}
