Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("DrmTekkin.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property KAKO_11() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_11", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_12() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_12", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_13() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_13", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_14() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_14", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_15() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_15", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_17() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_17", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_18() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_18", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_19() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_19", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_1A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_1A", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_1B() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_1B", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_1C() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_1C", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_21() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_21", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_22() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_22", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_23() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_23", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_24() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_24", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_25() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_25", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_26() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_26", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_27() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_27", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_28() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_28", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_29() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_29", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_2A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_2A", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_2B() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_2B", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_2C() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_2C", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_31() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_31", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_33() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_33", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_34() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_34", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_35() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_35", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_36() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_36", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_37() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_37", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_38() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_38", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_39() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_39", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_3A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_3A", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_41() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_41", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_42() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_42", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_43() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_43", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_44() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_44", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_45() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_45", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_51() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_51", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_52() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_52", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_53() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_53", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_54() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_54", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_55() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_55", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_56() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_56", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_61() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_61", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_62() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_62", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_63() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_63", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_64() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_64", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_65() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_65", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_66() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_66", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_67() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_67", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_68() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_68", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_69() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_69", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_6A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_6A", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_71() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_71", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_72() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_72", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_73() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_73", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_74() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_74", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_75() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_75", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_76() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_76", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_77() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_77", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_78() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_78", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_79() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_79", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7A() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7A", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7B() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7B", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7C() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7C", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7D() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7D", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7E() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7E", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7F() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7F", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7G() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7G", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7H() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7H", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7I() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7I", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7J() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7J", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7K() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7K", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7L() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7L", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7M() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7M", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7N() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7N", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7O() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7O", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7P() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7P", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7Q() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7Q", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7R() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7R", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7S() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7S", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_7T() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_7T", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_81() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_81", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_82() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_82", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_83() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_83", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_84() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_84", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_85() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_85", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property KAKO_86() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("KAKO_86", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_asc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_asc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_copy_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_copy_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_delete_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_delete_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_desc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_desc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_arc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_arc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_arrow() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_arrow", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_circle() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_circle", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_line() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_line", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_open() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_open", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_round() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_round", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_save() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_save", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_show_grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_show_grid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_snap_grid() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_snap_grid", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_snap_line() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_snap_line", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_draw_snap_xy() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_draw_snap_xy", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_erase_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_erase_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_insert_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_insert_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_paste_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_paste_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_preview() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_preview", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_print() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_print", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_recalc() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_recalc", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_select_row() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_select_row", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
        
        Friend ReadOnly Property tekkin_sort() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("tekkin_sort", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
