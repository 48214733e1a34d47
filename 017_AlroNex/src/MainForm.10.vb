Partial Public Class MainForm
    Inherits DevExpress.XtraEditors.XtraForm

    ''' <summary>
    ''' Online mode (an https configuration path): the configuration files are kept in the local
    ''' folder of Outlook Elledex, where 007 downloads them and from where SaveAll uploads them
    ''' (GraphWorkerFirstInitOnlineMode.UploadConfigFiles).
    ''' </summary>
    Private Sub GetLocalConfigFolder()
        spoLocalConfigFolder = Global.Elledex.Common.Extensions.Elledex.GetLocalPath()
    End Sub

End Class
