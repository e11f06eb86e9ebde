/*
 * Tests run the viewer in-process: each test gets a fresh temp working directory holding an
 * ExtensionDll.xml that names this assembly's KeyInput and ColorDraw3D as the plug-ins, with
 * DRAFT_MAN_LINKED_KEY set to KeyInput's key. A test writes a scene with FileInc3D, then RunMain
 * starts the viewer's Main on an STA thread. A timer there hands the main window's GlScene to the
 * test's callback and closes every form. Assertions then check the forms seen, the objects built,
 * the drawing order, view points, settings kept across two runs, and the refusal paths. Parallel
 * runs are turned off because the current directory and the environment variable are shared by the
 * whole process.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using DrmInterface;
using OpenTK;
using OpenTK.Graphics;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Drm3DView.Tests
{
    // The plug-ins that the viewer loads by name from ExtensionDll.xml.
    public class KeyInput : IInput
    {
        /// <summary>
        /// The constructor puts this value into DRAFT_MAN_LINKED_KEY so that it matches
        /// GetLinkedKey. RefusesWithoutTheLinkedKey overwrites the variable to break the match.
        /// </summary>
        public const string Key = "TEST-KEY-3D";
        public string GetLinkedKey() { return Key; }
        /// <summary>
        /// None of the members from here on are needed by these tests, and each throws if it is
        /// called.
        /// </summary>
        public object CreateDataInstance() { throw new NotSupportedException(); }
        public string GetFileExtension() { throw new NotSupportedException(); }
        public bool GetInputListKouzou(ref object d, ref List<InputItem> l) { throw new NotSupportedException(); }
        public bool GetInputListHaikin(ref object d, ref List<InputItem> l) { throw new NotSupportedException(); }
        public bool IsInputCheckKouzou(ref object d, int i, ref List<string> e) { throw new NotSupportedException(); }
        public bool IsInputCheckHaikin(ref object d, int i, ref List<string> e) { throw new NotSupportedException(); }
        public bool IsInputEnableKouzou(ref object d, int i) { throw new NotSupportedException(); }
        public bool IsInputEnableHaikin(ref object d, int i) { throw new NotSupportedException(); }
        public bool OpenInputDialogKouzou(ref object d, int i, bool c) { throw new NotSupportedException(); }
        public bool OpenInputDialogHaikin(ref object d, int i, bool c) { throw new NotSupportedException(); }
        public bool Load(ref object d, string p) { throw new NotSupportedException(); }
        public bool Save(ref object d, string p) { throw new NotSupportedException(); }
        public bool ConvertDataToDrawData(ref object d, ref object dd) { throw new NotSupportedException(); }
        public bool Print(ref object d, ref InputBaseData b, string p, bool x) { throw new NotSupportedException(); }
        public string GetApplicationTitle() { throw new NotSupportedException(); }
    }

    public class ColorDraw3D : I3Ddraw
    {
        public bool CreateFileInc3D(ref object data, ref InputBaseData b, ref InputMageSizeData m, ref FileInc3D o) { throw new NotSupportedException(); }
        public int SetupColorDialog() { return 0; }
        /// <summary>
        /// The colour depends on the index, so a test can compare the viewer's stored colour with a
        /// fresh call: index 3 gives (0.3, 0.5, 0.25, 1).
        /// </summary>
        public Color4 GetColor(int index) { return new Color4(index / 10f, 0.5f, 0.25f, 1f); }
    }

    public class ViewerTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own directory, config
        /// file and ExtensionDll.xml.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "Drm3DViewTests-" + Guid.NewGuid().ToString("N"));
        readonly string oldDir = Directory.GetCurrentDirectory();
        readonly string extDll;

        public ViewerTests()
        {
            Directory.CreateDirectory(dir);
            // Drm3DViewInfo.config is read from and saved to the current directory.
            Directory.SetCurrentDirectory(dir);
            // This test assembly's path goes into both FileName elements, so the viewer loads
            // KeyInput and ColorDraw3D from here.
            string asm = typeof(KeyInput).Assembly.Location;
            extDll = Path.Combine(dir, "ExtensionDll.xml");
            File.WriteAllText(extDll, "<ExtensionDll><HelpFile/>" +
                "<InputDll><FileName>" + asm + "</FileName><ClassName>Drm3DView.Tests.KeyInput</ClassName></InputDll>" +
                "<Draw3DDll><FileName>" + asm + "</FileName><ClassName>Drm3DView.Tests.ColorDraw3D</ClassName></Draw3DDll>" +
                "</ExtensionDll>");
            Environment.SetEnvironmentVariable("DRAFT_MAN_LINKED_KEY", KeyInput.Key);
        }

        public void Dispose()
        {
            // The working directory is restored before the delete, because Windows will not delete
            // a directory that is a process's current directory.
            Environment.SetEnvironmentVariable("DRAFT_MAN_LINKED_KEY", null);
            Directory.SetCurrentDirectory(oldDir);
            Directory.Delete(dir, true);
        }

        // A wall (polygons) and two bars of colour index 3, saved as 2DView's StartUp3DView does:
        // FileInc3D.FileSave into a GetTempFileName() file.
        static string WriteTempFileInc3D()
        {
            FileInc3D f = new FileInc3D();
            FileInc3D.T_ObjectInfo wall = new FileInc3D.T_ObjectInfo();
            // The wall is a 4 by 3 rectangle in the z = 0 plane facing +Z, with one normal and
            // four texture coordinates.
            wall.Initialize();
            wall.Vertex.AddRange(new[] { new Vector3(-2, 0, 0), new Vector3(2, 0, 0), new Vector3(2, 3, 0), new Vector3(-2, 3, 0) });
            wall.Normal.Add(Vector3.UnitZ);
            wall.TexCoord.AddRange(new[] { new Vector2(0, 0), new Vector2(1, 0), new Vector2(1, 1), new Vector2(0, 1) });
            FileInc3D.T_PolygonInfo poly = new FileInc3D.T_PolygonInfo();
            poly.Initialize();
            // Each corner i takes vertex i, normal 0 and texture coordinate i, as the added face
            // in TransparentWallFacesAreDrawnFarthestFirst does with vertices 4 to 7.
            for (int i = 0; i < 4; i++) poly.Add(i, 0, i);
            wall.Polygon.Add(poly);
            f.LstObject.Add(wall);
            for (int n = 0; n < 2; n++)
            {
                FileInc3D.T_ObjectInfo bar = new FileInc3D.T_ObjectInfo();
                bar.Initialize();
                bar.Type = FileInc3D.OBJECT_TYPE.TEKKIN;
                bar.VertexType = FileInc3D.VERTEX_TYPE.CYLINDER;
                bar.ColorIndex = 3;
                bar.CylinderDiameter = 0.05f;
                bar.CylinderCurveRadius = 0.2f;
                // For n = 0 the bar runs at x = -1, and for n = 1 at x = 0. Each goes down from y
                // = 2.8 to 0.2 and then out along z, giving one bend with the 0.2 curve radius.
                bar.Vertex.AddRange(new[] { new Vector3(n - 1, 2.8f, 0.1f), new Vector3(n - 1, 0.2f, 0.1f), new Vector3(n - 1, 0.2f, 1f) });
                f.LstObject.Add(bar);
            }
            string path = Path.GetTempFileName();
            Assert.True(FileInc3D.FileSave(path, ref f));
            return path;
        }

        static T Field<T>(object o, string name)
        {
            // Private fields of a base class are not returned by GetField on the derived type, so
            // each type up the chain is searched in turn. A name found nowhere throws
            // MissingFieldException.
            for (Type t = o.GetType(); t != null; t = t.BaseType)
            {
                FieldInfo fi = t.GetField(name, BindingFlags.NonPublic | BindingFlags.Instance);
                if (fi != null) return (T)fi.GetValue(o);
            }
            throw new MissingFieldException(name);
        }

        // Runs the viewer's Main on a UI thread. A timer acts for the user on the topmost form:
        // onMain gets the scene of the main window, and every form is then closed.
        // Returns the type names of the forms seen.
        static List<string> RunMain(string[] args, Action<GlScene> onMain = null)
        {
            List<string> seen = new List<string>();
            Exception error = null;
            Thread t = new Thread(() =>
            {
                // The Windows Forms timer ticks only through a message loop on this thread. Main's
                // own loop runs it, so the timer is created before Main and started before Main is
                // entered.
                System.Windows.Forms.Timer timer = new System.Windows.Forms.Timer();
                timer.Interval = 300;
                timer.Tick += (s, e) =>
                {
                    if (Application.OpenForms.Count == 0) return;
                    // The last open form is taken as the topmost, such as a message box shown over
                    // the main window.
                    Form f = Application.OpenForms[Application.OpenForms.Count - 1];
                    if (!f.Visible) return;
                    // The timer is stopped while a form is handled, so a tick during a modal loop
                    // or Close does not act twice. It is started again so the next form that
                    // appears is handled as well.
                    timer.Stop();
                    seen.Add(f.GetType().Name);
                    try
                    {
                        if (f is MainForm && onMain != null) onMain(Field<GlScene>(f, "m_glScene"));
                    }
                    catch (Exception ex) { error = ex; }
                    f.Close();
                    timer.Start();
                };
                timer.Start();
                try
                {
                    typeof(MainForm).Assembly.GetType("Drm3DView.MainClass")
                        .GetMethod("Main", BindingFlags.NonPublic | BindingFlags.Static).Invoke(null, new object[] { args });
                }
                catch (TargetInvocationException ex) { error = error ?? ex.InnerException; }
                timer.Dispose();
            });
            // Windows Forms needs a single-threaded apartment for its UI thread.
            t.SetApartmentState(ApartmentState.STA);
            t.Start();
            // If Main has not returned within 60 seconds, the test fails instead of hanging.
            Assert.True(t.Join(60000), "the viewer did not end");
            if (error != null) throw error;
            return seen;
        }

        [Fact]
        public void StartFromTempFileBuildsWallsAndBars()
        {
            string data = WriteTempFileInc3D();
            List<GlObject> objects = null;
            List<CylinderColor> colors = null;
            System.Drawing.Size control = System.Drawing.Size.Empty;
            int[] viewport = new int[4];
            List<string> seen = RunMain(new[] { extDll, data }, scene =>
            {
                // The list is copied inside the callback, while the main window is still open.
                objects = new List<GlObject>(Field<List<GlObject>>(scene, "m_lstObject"));
                colors = scene.SceneInfo.lstCylinderColor;
                control = scene.ParentCtrl.ClientSize;
                OpenTK.Graphics.OpenGL.GL.GetInteger(OpenTK.Graphics.OpenGL.GetPName.Viewport, viewport);
            });

            // Only the main window appeared, so no error message box was shown for a valid file.
            Assert.Equal(new[] { "MainForm" }, seen);
            Assert.False(File.Exists(data), "the .tmp hand-off file is deleted");
            // The wall comes first and the two bars follow, in the order they were written to the
            // file.
            Assert.Equal(3, objects.Count);
            Assert.Equal(FileInc3D.OBJECT_TYPE.KUTAI, objects[0].ObjectType);
            Assert.Equal(PolygonDrawMode.Transparent, objects[0].DrawMode);
            Assert.All(objects.GetRange(1, 2), o => Assert.Equal(FileInc3D.OBJECT_TYPE.TEKKIN, o.ObjectType));
            Assert.All(objects.GetRange(1, 2), o => Assert.Equal(PolygonDrawMode.Fill, o.DrawMode));
            // Both bars use colour index 3, so only one colour entry is kept.
            CylinderColor cc = Assert.Single(colors);
            Assert.Equal(3, cc.index);
            Assert.Equal(new ColorDraw3D().GetColor(3), cc.col);
            // The picture fills the GL control, not the form with its menu and status bar.
            Assert.Equal(new[] { 0, 0, control.Width, control.Height }, viewport);
        }

        [Fact]
        public void TransparentWallFacesAreDrawnFarthestFirst()
        {
            int first = -1;
            RunMain(new[] { extDll, WriteTempFileInc3D() }, scene =>
            {
                // A second face 1 behind the wall's, then the wall turned half round: that face
                // now lies in front, so the wall's own face is drawn first.
                GlObject wall = Field<List<GlObject>>(scene, "m_lstObject")[0];
                FileInc3D.T_ObjectInfo info = wall.ObjectInfo;
                info.Vertex.AddRange(new[] { new Vector3(-2, 0, -1), new Vector3(2, 0, -1), new Vector3(2, 3, -1), new Vector3(-2, 3, -1) });
                FileInc3D.T_PolygonInfo back = new FileInc3D.T_PolygonInfo();
                back.Initialize();
                for (int i = 4; i < 8; i++) back.Add(i, 0, i - 4);
                info.Polygon.Add(back);
                wall.Rotation = Quaternion.FromAxisAngle(Vector3.UnitY, MathHelper.Pi);
                scene.DrawScene();
                // The polygon order is read after DrawScene has sorted the list. V[0] of 0 means
                // the wall's own face is first, and 4 would mean the added face. Before the half
                // turn the added face at z = -1 would be the farther one.
                first = info.Polygon[0].V[0];
            });
            Assert.Equal(0, first);
        }

        [Fact]
        public void ViewPointIsSavedAndRestored()
        {
            List<PointOfView> pov = null;
            RunMain(new[] { extDll, WriteTempFileInc3D() }, scene =>
            {
                // Left drag: rotate, then save the view point (context menu 視点位置保存).
                scene.OnScrMouseLButtonDown(new System.Drawing.Point(100, 100), Keys.None);
                scene.OnScrMouseMove(new System.Drawing.Point(140, 100), MouseButtons.Left, Keys.None);
                scene.OnScrMouseLButtonRelease(new System.Drawing.Point(140, 100), Keys.None);
                scene.AddPointOfView();
                // Saving after SetPointOfViewWallF gives an identity rotation in pov[1].
                scene.SetPointOfViewWallF();
                scene.AddPointOfView();
                // Going back to view point 0 and saving again makes pov[2] equal to pov[0].
                scene.ChangePointOfView(0);     // 視点位置移動1
                scene.AddPointOfView();
                pov = scene.SceneInfo.lstPointOfView;
            });

            Assert.Equal(3, pov.Count);
            Assert.Equal(Quaternion.Identity, pov[1].RotateQ);
            Assert.NotEqual(pov[1].RotateQ, pov[0].RotateQ);
            Assert.Equal(pov[0], pov[2]);
        }

        [Fact]
        public void SceneSettingsAreSavedAtExitAndReadAtNextStart()
        {
            // All changes made in this first run are written to Drm3DViewInfo.config in the test
            // directory when the viewer closes.
            RunMain(new[] { extDll, WriteTempFileInc3D() }, scene =>
            {
                scene.ChangeWallDispMode(PolygonDrawMode.Wireframe);
                scene.ChangeAxisVisible(false);
                scene.SceneInfo.mouseWheelMode = MouseWheelMode.MoveZ;
                scene.SceneInfo.textureMapSize = 2;   // テクスチャ設定 配置サイズ
                scene.AddPointOfView();
            });
            Assert.True(File.Exists("Drm3DViewInfo.config"));

            GlSceneInfo info = null;
            GlObject wall = null;
            float[] texMatrix = new float[16];
            // The second run starts in the same directory, so it reads the config saved by the
            // first run.
            RunMain(new[] { extDll, WriteTempFileInc3D() }, scene =>
            {
                info = scene.SceneInfo;
                wall = Field<List<GlObject>>(scene, "m_lstObject")[0];
                OpenTK.Graphics.OpenGL.GL.GetFloat(OpenTK.Graphics.OpenGL.GetPName.TextureMatrix, texMatrix);
            });
            Assert.Equal(PolygonDrawMode.Wireframe, info.wallDispMode);
            // The stored wall mode is applied to the wall object as well as to the scene settings.
            Assert.Equal(PolygonDrawMode.Wireframe, wall.DrawMode);
            Assert.False(info.bAxisVisible);
            Assert.Equal(MouseWheelMode.MoveZ, info.mouseWheelMode);
            // Only the first run saved a view point, and this run adds none.
            Assert.Single(info.lstPointOfView);
            // A map size of 2 scales the texture coordinates by 1/2, which gives 0.5 at element 0
            // of the matrix.
            Assert.Equal(0.5f, texMatrix[0]);   // the texture repeats every 2 units from the start
        }

        [Fact]
        public void BadDataFileRefusesToStart()
        {
            string bad = Path.GetTempFileName();
            // The XML is cut off after its opening tags, so the file cannot be read.
            File.WriteAllText(bad, "<FileInc3D><LstObject>");
            // Only a message box appears and the main window never opens.
            Assert.Equal(new[] { "MessageBoxForm" }, RunMain(new[] { extDll, bad }));
            Assert.False(File.Exists(bad), "the .tmp hand-off file is deleted");
        }

        [Fact]
        public void RefusesWithoutTheLinkedKey()
        {
            // This value no longer matches KeyInput.Key, so the viewer's key check fails.
            Environment.SetEnvironmentVariable("DRAFT_MAN_LINKED_KEY", "OTHER");
            List<string> seen = RunMain(new[] { extDll, WriteTempFileInc3D() });

            // Only the first form is checked, and it must be the refusal message.
            Assert.Equal("MessageBoxForm", seen[0]);
            Assert.False(File.Exists("Drm3DViewInfo.config"), "a refused start saves no settings");
        }
    }
}
