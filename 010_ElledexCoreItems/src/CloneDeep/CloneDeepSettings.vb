Namespace CloneDeep
    ''' <summary>
    ''' The settings handed to IDeepCloneable.DeepClone; no caller reads a setting yet.
    ''' </summary>
    Public Class CloneDeepSettings
    End Class
End Namespace
