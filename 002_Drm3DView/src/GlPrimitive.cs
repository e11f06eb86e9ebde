/*
 * Base class for shapes drawn from one cached display list, holding the model matrix and the list
 * number that subclasses fill in.
 */
using OpenTK;
using OpenTK.Graphics.OpenGL;

namespace Drm3DView
{
    public abstract class GlPrimitive
    {
        public Matrix4 m_matModel;               // モデル座標変換行列
        public int m_nDisplaylistNo;      // 描画を行うindex

        public GlPrimitive()
        {
            m_matModel = Matrix4.Identity;
        }
          
        public abstract void DrawObject();

        #region オブジェクト処理

        public void TerminatePrimitive()
        {
            // Zero means no list exists; resetting the number to zero makes the next DrawObject
            // rebuild the list.
            if (m_nDisplaylistNo != 0)
            {
                GL.DeleteLists(m_nDisplaylistNo, 1);
                m_nDisplaylistNo = 0;
            }
        }
        #endregion // オブジェクト処理
    }
}
