/*
 * Reads plug-in DLL settings from an XML file. These are four DLLInfo entries, each a file path
 * and a class name, plus a help file path. FileLoad deserializes a whole ExtensionDll from the
 * path and hands the new instance back through the ref parameter.
 */
using System;
using System.Xml.Serialization;
using System.IO;


namespace Drm3DView
{
    public class ExtensionDll
    {
        /// <summary>
        /// Dll構造体（001のExtensionDll.DLLInfoと同じXML要素名）
        /// </summary>
        public struct DLLInfo
        {
            public string FileName;     // Dllファイルのパス
            public string ClassName;    // クラス名
        }

        public DLLInfo InputDll = new DLLInfo();
        public DLLInfo Draw2DDll = new DLLInfo();
        public DLLInfo Draw3DDll = new DLLInfo();
        public DLLInfo FileConvDll = new DLLInfo();
        public string HelpFile;

        /// <summary>
        /// Returns false on any failure and leaves obj as it was.
        /// </summary>
        static public bool FileLoad(string filePath, ref ExtensionDll obj)
        {
            try
            {
                // XmlSerializer maps elements to the public fields by name. The XML element names
                // must match InputDll, FileName, ClassName and the others, or those fields stay at
                // their defaults.
                XmlSerializer xmlSerial = new XmlSerializer(typeof(ExtensionDll));
                using (FileStream fs = new FileStream(filePath, FileMode.Open))
                {
                    obj = (ExtensionDll)xmlSerial.Deserialize(fs);
                }
            }
            catch (Exception)
            {
                return false;
            }
            return true;
        }
    }
}
