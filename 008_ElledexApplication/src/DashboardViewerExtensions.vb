Imports System.Runtime.CompilerServices
Imports DevExpress.DashboardCommon
Imports DevExpress.DashboardWin
Imports Elledex.Forms

Public Module DashboardViewerExtensions

    ''' <summary>
    ''' Loads the dashboard file of that name into the viewer through DashboardExtensions.Load (the
    ''' Views folder first, then its fall-backs down to Dashboard.xml beside the program); the viewer's
    ''' former dashboard is disposed there.
    ''' </summary>
    <Extension>
    Public Sub LoadDashboardEx(viewer As DashboardViewer, fileName As String)
        Dim dashboard As Dashboard = viewer.Dashboard
        viewer.Dashboard = Nothing
        viewer.Dashboard = DashboardExtensions.Load(dashboard, fileName)
    End Sub

End Module
