Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("MakeTen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property quiz1() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("quiz1")
            End Get
        End Property

        Friend ReadOnly Property quiz2() As System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("quiz2")
            End Get
        End Property
    End Module
End Namespace
