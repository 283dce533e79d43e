Namespace My.Resources

    ''' <summary>
    ''' The program's images, embedded in its assembly from My Project\Resources.
    ''' </summary>
    Friend Module Resources

        Friend ReadOnly Property folder_open_16() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(GetType(Resources), "folder_open_16.png")
            End Get
        End Property

    End Module

End Namespace
