Imports System.ComponentModel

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

    ''' <summary>
    ''' Editors bound to a member of a part of the configuration (e.g. Documents.Betreff). Mono's
    ''' binding does not follow such a path through ConfigBindingSource, so each is bound to the
    ''' part itself whenever ConfigBindingSource gets its configuration or is reset.
    ''' </summary>
    Private ReadOnly configMemberBindings As New List(Of (Control As Control, PropertyName As String, Path As String, Mode As DataSourceUpdateMode, Binding As Binding))

    Private Sub BindConfigMember(control As Control, propertyName As String, path As String, mode As DataSourceUpdateMode)
        configMemberBindings.Add((control, propertyName, path, mode, Nothing))
    End Sub

    Private Sub ConfigBindingSource_DataSourceChanged(sender As Object, e As EventArgs) Handles ConfigBindingSource.DataSourceChanged
        BindConfigMembers()
    End Sub

    Private Sub ConfigBindingSource_ListChanged(sender As Object, e As ListChangedEventArgs) Handles ConfigBindingSource.ListChanged
        If e.ListChangedType = ListChangedType.Reset Then BindConfigMembers()
    End Sub

    Private Sub BindConfigMembers()
        Dim config = TryCast(ConfigBindingSource.DataSource, Elledex.Core.Configuration.Config)
        For i = 0 To configMemberBindings.Count - 1
            Dim b = configMemberBindings(i)
            If b.Binding IsNot Nothing Then b.Control.DataBindings.Remove(b.Binding)
            b.Binding = Nothing
            Dim part As Object = config
            Dim names = b.Path.Split("."c)
            For Each memberName In names.Take(names.Length - 1)
                If part Is Nothing Then Exit For
                part = part.GetType().GetProperty(memberName).GetValue(part)
            Next
            If part IsNot Nothing Then
                b.Binding = New Binding(b.PropertyName, part, names.Last(), True, b.Mode)
                b.Control.DataBindings.Add(b.Binding)
            End If
            configMemberBindings(i) = b
        Next
    End Sub

End Class
