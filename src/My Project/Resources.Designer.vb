Namespace My.Resources

    ''' <summary>
    ''' Typed access to the images in Resources.resx, as My.Resources.name or My.Resources.Resources.name.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Branotix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Private Function GetBitmap(ByVal name As String) As Bitmap
            Return CType(ResourceManager.GetObject(name), Bitmap)
        End Function

        Friend ReadOnly Property play() As Bitmap
            Get
                Return GetBitmap("play")
            End Get
        End Property

        Friend ReadOnly Property pause() As Bitmap
            Get
                Return GetBitmap("pause")
            End Get
        End Property

        Friend ReadOnly Property black() As Bitmap
            Get
                Return GetBitmap("black")
            End Get
        End Property

        Friend ReadOnly Property blank0() As Bitmap
            Get
                Return GetBitmap("blank0")
            End Get
        End Property

        Friend ReadOnly Property forward() As Bitmap
            Get
                Return GetBitmap("forward")
            End Get
        End Property

        Friend ReadOnly Property rewind() As Bitmap
            Get
                Return GetBitmap("rewind")
            End Get
        End Property

        Friend ReadOnly Property loadeject() As Bitmap
            Get
                Return GetBitmap("loadeject")
            End Get
        End Property

        Friend ReadOnly Property _stop() As Bitmap
            Get
                Return GetBitmap("_stop")
            End Get
        End Property

        Friend ReadOnly Property favicon2() As Bitmap
            Get
                Return GetBitmap("favicon2")
            End Get
        End Property
    End Module
End Namespace
