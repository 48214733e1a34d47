' Declares deep-cloning contracts: an untyped and a generic DeepClone that take CloneDeepSettings,
' plus two ways to create instances, with no arguments or from a source object.
Namespace CloneDeep

    Public Interface ICreateInstance
        Function CreateInstance() As Object
    End Interface

    Public Interface IDeepCloneable
        Function DeepClone(ByVal settings As CloneDeepSettings) As Object
    End Interface

    Public Interface IDeepCloneable(Of T)
        Function DeepClone(ByVal settings As CloneDeepSettings) As T
    End Interface

    Public Interface IInstanceFactory
        Function CreateInstance(ByVal srcObj As Object) As Object
    End Interface

End Namespace
