''' <summary>
''' Interaktion mit Elledex über Inter Process Communication (Remoting)
''' </summary>
''' <typeparam name="T">Schnittstelle der Kommunikation zwischen AddIn und Elledex</typeparam>
Friend Class IpcDataConnector(Of T)

    Private _RemoteObject As T
    Private _channel As System.Runtime.Remoting.Channels.Ipc.IpcChannel

    Public Property RemoteObject As T
        Get
            Return _RemoteObject
        End Get
        Set(value As T)
            _RemoteObject = value
        End Set
    End Property

    ''' <summary>
    ''' The client channel name defaults to the server name plus "-Client". For example, "Srv" gives
    ''' "Srv-Client".
    ''' </summary>
    Public Overloads Function Establish(ByVal remoteTypeName As String, ByVal serverChannelName As String) As T
        Return Establish(remoteTypeName, serverChannelName, serverChannelName & "-Client")
    End Function

    ''' <summary>
    ''' Baut Verbindung zum Elledex Server auf. Muss im Konstructor des Forms aufgerufen werden.
    ''' </summary>
    ''' <param name="remoteTypeName">Der Type des Objektes, welcher geholt wird. Einfach nur den Namen ohne Namespace angeben.</param>
    ''' <param name="serverChannelName">Name des Channels vom Server, auf den verbunden werden soll.</param>
    ''' <param name="clientChannelName">Name für den Client-Channel</param>
    ''' <returns>Die Instanz vom gewähltem Remoteobjekt</returns>
    Public Overloads Function Establish(ByVal remoteTypeName As String, ByVal serverChannelName As String, ByVal clientChannelName As String) As T
        ' Only the first call creates the channel and proxy. Later calls return the existing proxy
        ' and ignore their arguments.
        If _channel Is Nothing Then
            _channel = New System.Runtime.Remoting.Channels.Ipc.IpcChannel(clientChannelName)
            ' Mono's IpcChannel is not securable (RegisterChannel with True throws there); Windows keeps the secure channel.
            System.Runtime.Remoting.Channels.ChannelServices.RegisterChannel(_channel, Type.GetType("Mono.Runtime") Is Nothing)

            Dim url = String.Format("ipc://{0}/{1}", serverChannelName, remoteTypeName)
            ' GetObject only builds a proxy and does not contact the server. A missing server
            ' shows up on the first remote call.
            RemoteObject = CType(Activator.GetObject(GetType(T), url), T)
        End If
        Return RemoteObject
    End Function

    ''' <summary>
    ''' Trennt Verbindung zum Elledex Server
    ''' </summary>
    Public Sub Disconnect()
        Try
            If _channel Is Nothing Then Exit Sub
            ' Any error is swallowed. If unregistering fails, _channel stays set and Establish
            ' keeps returning without reconnecting.
            RemoteObject = Nothing
            System.Runtime.Remoting.Channels.ChannelServices.UnregisterChannel(_channel)
            _channel = Nothing
        Catch ex As Exception

        End Try
    End Sub

End Class
