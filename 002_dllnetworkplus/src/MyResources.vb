Namespace My.Resources
    ''' <summary>
    ''' The project's own resources (Resources.resx).
    ''' </summary>
    Friend Module Resources
        Private ReadOnly manager As New Global.System.Resources.ResourceManager("dllnetworkplus.Resources", GetType(Resources).Assembly)

        ''' <summary>
        ''' The cursor shown over a device of the diagram (a placeholder cursor file).
        ''' </summary>
        Friend ReadOnly Property Hand() As Byte()
            Get
                Return CType(manager.GetObject("Hand"), Byte())
            End Get
        End Property
    End Module
End Namespace
