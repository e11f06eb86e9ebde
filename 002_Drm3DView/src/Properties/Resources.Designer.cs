namespace Drm3DView.Properties {
    
    
    /// <summary>
    /// Resources.resx の文字列リソース
    /// </summary>
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("Drm3DView.Properties.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }
        
        internal static string Drm3DViewTitle {
            get {
                return ResourceManager.GetString("Drm3DViewTitle");
            }
        }
        
        internal static string StatusTextOperationExplainNormal {
            get {
                return ResourceManager.GetString("StatusTextOperationExplainNormal");
            }
        }
        
        internal static string StatusTextOperationExplainShift {
            get {
                return ResourceManager.GetString("StatusTextOperationExplainShift");
            }
        }
        
        internal static string GlSceneInfoFileLoadTitle {
            get {
                return ResourceManager.GetString("GlSceneInfoFileLoadTitle");
            }
        }
        
        internal static string GlSceneInfoFileSaveTitle {
            get {
                return ResourceManager.GetString("GlSceneInfoFileSaveTitle");
            }
        }
        
        internal static string GlSceneInfoFileFilter {
            get {
                return ResourceManager.GetString("GlSceneInfoFileFilter");
            }
        }
        
        internal static string TextureFileLoadTitle {
            get {
                return ResourceManager.GetString("TextureFileLoadTitle");
            }
        }
        
        internal static string TextureFileLoadFilter {
            get {
                return ResourceManager.GetString("TextureFileLoadFilter");
            }
        }
    }
}
