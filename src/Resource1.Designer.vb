Namespace My.Resources

    ''' <summary>The program's embedded files: the charset list and the database templates.</summary>
    Friend Module Resource1
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("商务营销王.Resource1", GetType(Resource1).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        ''' <summary>自律对话字符集.txt: the charset list, an entry a line.</summary>
        Friend ReadOnly Property LianLun() As Byte()
            Get
                Return CType(ResourceManager.GetObject("LianLun"), Byte())
            End Get
        End Property

        ''' <summary>The task database template, written to Data\&lt;task&gt;\Data.mdb.</summary>
        Friend ReadOnly Property ModelData() As Byte()
            Get
                Return CType(ResourceManager.GetObject("ModelData"), Byte())
            End Get
        End Property

        ''' <summary>The clean data\Task.db that RepairTask writes back.</summary>
        Friend ReadOnly Property Task() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Task"), Byte())
            End Get
        End Property
    End Module
End Namespace
