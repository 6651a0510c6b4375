Namespace My.Resources

    ' The bitmaps of Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("voltageRecorder.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property cmdRecord() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cmdRecord"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cmdStop() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cmdStop"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property schema11() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("schema11"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
