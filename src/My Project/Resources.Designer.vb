Namespace My.Resources

    ''' <summary>
    ''' The table's pictures and sounds. The card faces are looked up by name through
    ''' ResourceManager (see GetThePicCard).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Minnesota_Whist.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property CardBack() As Global.System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("CardBack")
            End Get
        End Property

        Friend ReadOnly Property CardBackN() As Global.System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("CardBackN")
            End Get
        End Property

        Friend ReadOnly Property CardBackWest() As Global.System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("CardBackWest")
            End Get
        End Property

        Friend ReadOnly Property CardBackEast() As Global.System.Drawing.Bitmap
            Get
                Return ResourceManager.GetObject("CardBackEast")
            End Get
        End Property

        Friend ReadOnly Property Shuffle() As Global.System.IO.Stream
            Get
                Return ResourceManager.GetStream("Shuffle")
            End Get
        End Property

        Friend ReadOnly Property CardSlow() As Global.System.IO.Stream
            Get
                Return ResourceManager.GetStream("CardSlow")
            End Get
        End Property

        Friend ReadOnly Property CardDown() As Global.System.IO.Stream
            Get
                Return ResourceManager.GetStream("CardDown")
            End Get
        End Property
    End Module
End Namespace
