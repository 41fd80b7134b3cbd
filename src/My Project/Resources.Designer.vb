'------------------------------------------------------------------------------
' Strongly typed access to My Project\Resources.resx.
'------------------------------------------------------------------------------

Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("SeldeRa.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property


        Friend ReadOnly Property lang_de() As String
            Get
                Return ResourceManager.GetString("lang_de")
            End Get
        End Property

        Friend ReadOnly Property lang_en() As String
            Get
                Return ResourceManager.GetString("lang_en")
            End Get
        End Property

        Friend ReadOnly Property lang_it() As String
            Get
                Return ResourceManager.GetString("lang_it")
            End Get
        End Property

        Friend ReadOnly Property MoR() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("MoR"), Global.System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property SeldeRa() As Global.System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("SeldeRa"), Global.System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
