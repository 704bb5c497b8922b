Namespace My.Resources

    ''' <summary>
    '''   The program's resources: the picture beside the calibration boxes.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property clipart_arrow_direction_7() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("clipart_arrow_direction_7"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
