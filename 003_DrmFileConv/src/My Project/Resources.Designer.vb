Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DrmFileConv.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property DrawingMap() As String
            Get
                Return ResourceManager.GetString("DrawingMap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DxfOutputTitle() As String
            Get
                Return ResourceManager.GetString("DxfOutputTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SxfOutputTitle() As String
            Get
                Return ResourceManager.GetString("SxfOutputTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DxfOutputFileFilter() As String
            Get
                Return ResourceManager.GetString("DxfOutputFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property SfcOutputFileFilter() As String
            Get
                Return ResourceManager.GetString("SfcOutputFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property P21OutputFileFilter() As String
            Get
                Return ResourceManager.GetString("P21OutputFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DxfParamFileFilter() As String
            Get
                Return ResourceManager.GetString("DxfParamFileFilter", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DxfParamFileLoadTitle() As String
            Get
                Return ResourceManager.GetString("DxfParamFileLoadTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DxfParamFileSaveTitle() As String
            Get
                Return ResourceManager.GetString("DxfParamFileSaveTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property NoConvertString() As String
            Get
                Return ResourceManager.GetString("NoConvertString", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MsgEndConvert() As String
            Get
                Return ResourceManager.GetString("MsgEndConvert", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgNoDrawingMap() As String
            Get
                Return ResourceManager.GetString("ErrMsgNoDrawingMap", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgNoConvertFilename() As String
            Get
                Return ResourceManager.GetString("ErrMsgNoConvertFilename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidConvertFilename() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidConvertFilename", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidConvertedPenNo() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidConvertedPenNo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfLayerName() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfLayerName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfColorNumber() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfColorNumber", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfLtypeName() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfLtypeName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfPatternLength() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfPatternLength", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfPattern() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfPattern", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStyleName() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStyleName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStyleHeight() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStyleHeight", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStyleWidthFactor() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStyleWidthFactor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStyleAngle() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStyleAngle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStylePrimaryFontName() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStylePrimaryFontName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgInvalidDxfStyleBigFontName() As String
            Get
                Return ResourceManager.GetString("ErrMsgInvalidDxfStyleBigFontName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgUnknownFeature() As String
            Get
                Return ResourceManager.GetString("ErrMsgUnknownFeature", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgUnknownAssembly() As String
            Get
                Return ResourceManager.GetString("ErrMsgUnknownAssembly", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ErrMsgUnknownTable() As String
            Get
                Return ResourceManager.GetString("ErrMsgUnknownTable", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
