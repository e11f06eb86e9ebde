/*
 * Starts the viewer. It reads an extension DLL setting and creates the input and 3D drawing
 * implementations it names through reflection. It then loads the data file named on the command
 * line and opens MainForm with it. Both implementations go into static fields before the form is
 * built.
 */
using System;
using DrmInterface;
using System.Reflection;
using System.IO;
using System.Windows.Forms;

using Resources = Drm3DView.Properties.Resources;

namespace Drm3DView
{
	static class MainClass
	{
		/// <summary>
		/// 入力データインターフェイス
		/// </summary>
		public static IInput g_inputDll;

		/// <summary>
		/// 3D描画データインターフェイス
		/// </summary>
		public static I3Ddraw g_3DDrawDll;

		
		/// <summary>
		/// エントリポイント
		/// </summary>
        [STAThread]
        static void Main(string[] args)
        {
			bool ret = false;
			FileInc3D filein  = null;
            // With one argument it is the data path and the DLL setting comes from application
            // settings. With two, the first is the DLL setting. Three or more are handled like
            // one.
            if (1 <= args.Length)
            {
                string extdll = Properties.Settings.Default.ExtensionDll;
                string path = args[0];
				if (2 == args.Length)
				{
					extdll = args[0];
					path = args[1];
				}

				ExtensionDll extDll = new ExtensionDll();
				if (ExtensionDll.FileLoad(extdll, ref extDll))
				{
					try
					{
						//[インタフェース]
						Assembly myAssembly = Assembly.LoadFrom(extDll.InputDll.FileName);
						Type type = myAssembly.GetType(extDll.InputDll.ClassName);
						g_inputDll = (IInput)(Activator.CreateInstance(type));

						//[ベース画面]
						myAssembly = Assembly.LoadFrom(extDll.Draw3DDll.FileName);
						type = myAssembly.GetType(extDll.Draw3DDll.ClassName);
						g_3DDrawDll = (I3Ddraw)(Activator.CreateInstance(type));

						filein = new FileInc3D();
						if (FileInc3D.FileLoad(path, ref filein))
						{
							ret = true;
						}
					}
					catch (Exception ex)
					{
						MessageBox.Show(ex.Message, Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);
					}
				}

                // A .tmp data file is deleted after the attempt, whether loading succeeded or not.
                if (Path.GetExtension(path).CompareTo(".tmp") == 0)
				{
					File.Delete(path);
				}
			}

			// Reached with no arguments or after any failed step above, so the form never opens.
			if (!ret)
			{
                MessageBox.Show("単独で起動できません。", Resources.Drm3DViewTitle, MessageBoxButtons.OK, MessageBoxIcon.Error);

                Application.Exit();

				return;
			}

			Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            Application.Run(new MainForm(ref filein));
        }
    }
}
