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
                    resourceMan = New Global.System.Resources.ResourceManager("contactsclinic.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property a() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("a"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property back_arrow() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("back_arrow"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property backup() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("backup"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property blank() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("blank"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bold() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bold"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property bullet2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("bullet2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cc() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cc"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cc2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cc2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property checked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("checked"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property color_select() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("color_select"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contact1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("contact1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property contacts_clinic_1_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("contacts_clinic_1_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("img"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("img1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("img2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img3() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("img3"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property img41() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("img41"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property import1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("import1"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property import2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("import2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property internet_30() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("internet_30"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property italic() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("italic"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property left_indent() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("left_indent"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property number2() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("number2"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open_folder() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open_folder"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property right_indent() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("right_indent"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_gray() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_gray"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_align_center_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_align_center_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_align_left_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_align_left_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property text_align_right_16() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("text_align_right_16"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tick"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property uncheckbox() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("uncheckbox"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unchecked() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("unchecked"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property underline() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("underline"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property unmail() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("unmail"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property untick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("untick"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property world_link() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("world_link"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
