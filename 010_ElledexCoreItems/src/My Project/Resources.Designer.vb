Namespace My.Resources
    ''' <summary>The strings of My Project/Resources.resx.</summary>
    <HideModuleName>
    Friend Module Resources
        Private _resourceManager As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If _resourceManager Is Nothing Then
                    _resourceManager = New Global.System.Resources.ResourceManager("Elledex.Core.Items.Resources", GetType(Resources).Assembly)
                End If
                Return _resourceManager
            End Get
        End Property

        Friend ReadOnly Property VerteilerReplaceTextOld1 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceTextOld1")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceText1 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceText1")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceTextOld2 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceTextOld2")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceText2 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceText2")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceTextOld3 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceTextOld3")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceText3 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceText3")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceTextOld4 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceTextOld4")
            End Get
        End Property
        Friend ReadOnly Property VerteilerReplaceText4 As String
            Get
                Return ResourceManager.GetString("VerteilerReplaceText4")
            End Get
        End Property
    End Module
End Namespace
