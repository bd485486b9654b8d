Option Strict On
Option Explicit On

Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Pedidos.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Confirma__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Confirma__1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Excluir__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Excluir__1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property IR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("IR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Sair__1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Sair__1_"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
