'------------------------------------------------------------------------------
' Strongly typed access to the images in Resources.resx.
'------------------------------------------------------------------------------
Option Strict On
Option Explicit On

Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("AutoBackup.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property line() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("line"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property service() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("service"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
