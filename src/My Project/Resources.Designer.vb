Namespace My.Resources
    ''' <summary>
    ''' The images of My Project/Resources.resx. The art is missing: each is a blank placeholder.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("FenreNo.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetImage(name As String) As Global.System.Drawing.Bitmap
            Return CType(ResourceManager.GetObject(name), Global.System.Drawing.Bitmap)
        End Function

        Friend ReadOnly Property button_exit() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("button_exit")
            End Get
        End Property

        Friend ReadOnly Property start_here() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("start_here")
            End Get
        End Property

        Friend ReadOnly Property whats_new() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("whats_new")
            End Get
        End Property

        Friend ReadOnly Property getting_started1() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("getting_started1")
            End Get
        End Property

        Friend ReadOnly Property rocket_launch_run_icon() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("rocket_launch_run_icon")
            End Get
        End Property

        Friend ReadOnly Property database_check_icon() As Global.System.Drawing.Bitmap
            Get
                Return GetImage("database_check_icon")
            End Get
        End Property
    End Module
End Namespace
