'------------------------------------------------------------------------------
' My.Resources: the strings and the splash image of Resources.resx.
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Drm2DView.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property splash() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("splash", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MsgBoxTitle() As String
            Get
                Return ResourceManager.GetString("MsgBoxTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FileExtension() As String
            Get
                Return ResourceManager.GetString("FileExtension", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KouzouLayoutEditTitle() As String
            Get
                Return ResourceManager.GetString("KouzouLayoutEditTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property HaikinLayoutEditTitle() As String
            Get
                Return ResourceManager.GetString("HaikinLayoutEditTitle", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DrawStart() As String
            Get
                Return ResourceManager.GetString("DrawStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DrawDefault() As String
            Get
                Return ResourceManager.GetString("DrawDefault", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PulloutEditStart() As String
            Get
                Return ResourceManager.GetString("PulloutEditStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DimensionEditStart() As String
            Get
                Return ResourceManager.GetString("DimensionEditStart", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property PulloutEditMouseDown() As String
            Get
                Return ResourceManager.GetString("PulloutEditMouseDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DimensionEditMouseDown() As String
            Get
                Return ResourceManager.GetString("DimensionEditMouseDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property MouseDown() As String
            Get
                Return ResourceManager.GetString("MouseDown", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property KeyMove() As String
            Get
                Return ResourceManager.GetString("KeyMove", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
