Imports DevExpress.XtraWaitForm

''' <summary>
''' The wait form that SplashScreenManager shows while the database or Outlook is being reached;
''' caption and description come from SetWaitFormCaption and SetWaitFormDescription.
''' </summary>
Public Class WaitForm1
    Inherits WaitForm

    Private ReadOnly progressPanel1 As New ProgressPanel With {.Dock = DockStyle.Fill}

    Public Sub New()
        Controls.Add(progressPanel1)
        ClientSize = New Size(420, 80)
    End Sub

    Public Overrides Sub SetCaption(caption As String)
        MyBase.SetCaption(caption)
        progressPanel1.Caption = caption
    End Sub

    Public Overrides Sub SetDescription(description As String)
        MyBase.SetDescription(description)
        progressPanel1.Description = description
    End Sub

End Class
