Namespace My.Resources

    ''' <summary>
    ''' The add-in's resources (Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Elledex.OutlookAddIn.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Dashboard_32x32() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Dashboard_32x32"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
