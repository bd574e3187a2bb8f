Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up the pictures, helper programs and local
    '''  database files of Resources.resx.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Adware_Removal_Tool_v3._8.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all resource lookups.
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

        Friend ReadOnly Property ARTP2() As Byte()
            Get
                Return CType(ResourceManager.GetObject("ARTP2", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property ARTP3() As Byte()
            Get
                Return CType(ResourceManager.GetObject("ARTP3", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_addons_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_addons_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_exception() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_exception", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_files_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_files_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_folders_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_folders_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_registry_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_registry_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_startup_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_startup_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_task_scheduler_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_task_scheduler_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property dbf_for_uninstall_name() As Byte()
            Get
                Return CType(ResourceManager.GetObject("dbf_for_uninstall_name", resourceCulture), Byte())
            End Get
        End Property

        Friend ReadOnly Property Header1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Header1", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PayPal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PayPal", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property subinacl() As Byte()
            Get
                Return CType(ResourceManager.GetObject("subinacl", resourceCulture), Byte())
            End Get
        End Property
    End Module
End Namespace
