''' <summary>
''' Hosts type T as a singleton over a named IPC channel and returns a proxy to it, found by T's
''' type name. Initialize builds and registers the channel once, using the channel field as its done
''' flag. The string overload sets the port name first. Disconnect unregisters the channel so a
''' later Initialize rebuilds it.
''' </summary>
Public Class IpcDataProvider(Of T)

    Private _channel As System.Runtime.Remoting.Channels.Ipc.IpcChannel
    Public Property Properties As System.Collections.IDictionary
    Public Property RemoteObject As T
    Public Function Initialize() As T
        If Me.Properties Is Nothing Then Throw New ArgumentNullException("Properties")
        ' Once a channel exists, later calls skip setup and return the cached proxy, even if
        ' Properties has changed.
        If _channel Is Nothing Then
            Dim ipcServerProvider As New System.Runtime.Remoting.Channels.BinaryServerFormatterSinkProvider()
            ipcServerProvider.TypeFilterLevel = Runtime.Serialization.Formatters.TypeFilterLevel.Low

            Dim ipcClientProvider As New System.Runtime.Remoting.Channels.BinaryClientFormatterSinkProvider()

            Dim wellKnownObjectName As String = GetType(T).Name
            _channel = New System.Runtime.Remoting.Channels.Ipc.IpcChannel(Me.Properties, ipcClientProvider, ipcServerProvider)

            ' Mono's IpcChannel is not securable (RegisterChannel with True throws there); Windows keeps the secure channel.
            System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(_channel, Type.GetType("Mono.Runtime") Is Nothing)
            System.Runtime.Remoting.RemotingConfiguration.RegisterWellKnownServiceType(GetType(T), _
                                                                                        wellKnownObjectName, System.Runtime.Remoting.WellKnownObjectMode.Singleton)

            Dim remoteObjectUri = String.Format("ipc://{0}/{1}", Me.Properties("portName"), wellKnownObjectName)
            Me.RemoteObject = CType(Activator.GetObject(GetType(T), remoteObjectUri), T)
        End If
        Return Me.RemoteObject
    End Function

    Public Function Initialize(ByVal channelName As String) As T
        If Me.Properties Is Nothing Then
            Me.Properties = New Generic.Dictionary(Of String, String)
        End If
        ' A new name takes effect only if no channel is registered yet.
        Me.Properties("portName") = channelName
        Me.Properties("exclusiveAddressUse") = "False" 'always a cross process channel

        Return Me.Initialize()
    End Function

    Public Sub Disconnect()
        If Me._channel IsNot Nothing Then
            System.Runtime.Remoting.Channels.ChannelServices.UnregisterChannel(Me._channel)
            ' The next Initialize then registers a fresh channel, and RemoteObject keeps the old
            ' proxy until that call.
            Me._channel = Nothing
        End If
    End Sub
End Class
