Namespace My.Resources

    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Tickets.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cross() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cross"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property arrow_refresh() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_refresh"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comment_add() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("comment_add"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property eye() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("eye"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property magnifier() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("magnifier"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property disk() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("disk"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comment_edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("comment_edit"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property comment_delete() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("comment_delete"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
