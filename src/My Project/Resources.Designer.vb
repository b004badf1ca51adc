' My.Resources: the bitmaps that the forms name, from Resources.resx.
Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("CapturaDeTela.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property


        Friend ReadOnly Property _100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_100"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cog_edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cog_edit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cut_message_chat() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cut_message_chat"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property editcopy_medium() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("editcopy_medium"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Eraser_2_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Eraser_2_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property FileNew() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("FileNew"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property final() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("final"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property folder_save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("folder_save"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property hard_disk_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("hard_disk_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property help() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("help"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property icon_attach() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_attach"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lapisamarelo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lapisamarelo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lapisazul() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lapisazul"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lapispreto() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lapispreto"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lapisverde() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lapisverde"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property lapisvermelho() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("lapisvermelho"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Microsoft_Remote_Desktop_Connection() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Microsoft_Remote_Desktop_Connection"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property microsoft_paint() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("microsoft_paint"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property picture() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("picture"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property selecao() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("selecao"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shape_flip_horizontal() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shape_flip_horizontal"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shape_flip_vertical() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shape_flip_vertical"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property shape_rotate_clockwise() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("shape_rotate_clockwise"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property telaativa() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("telaativa"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property telainteira() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("telainteira"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property word_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("word_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoom_in() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoom_in"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property zoom_out() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("zoom_out"), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace
