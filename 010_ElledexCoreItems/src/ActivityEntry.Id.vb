Partial Public Class ActivityEntry
    ''' <summary>The entry's key for the copies of its folder's files (009's Ftp): its creation time.</summary>
    <System.Xml.Serialization.XmlIgnore, System.ComponentModel.Browsable(False)> Public ReadOnly Property Id As String
        Get
            Return CreationTime.Ticks.ToString()
        End Get
    End Property
End Class
