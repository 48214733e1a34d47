Imports System.IO
Imports DevExpress.Data.Filtering
Imports DevExpress.Xpo
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Layout
Imports DevExpress.XtraLayout

Namespace Elledex.Forms
    ''' <summary>
    ''' The format conditions all users share: kept as a list layout in FormatConditions.xml in the public views
    ''' folder, copied to the local working folder where the lists read them, and applied to one item's form fields.
    ''' </summary>
    Public Class FormatConditionsController
        Implements IDisposable

        Private Const FileName As String = "FormatConditions.xml"
        Private session As Session

        ''' <summary>The shared file, which the condition editor saves.</summary>
        Public Shared Function GetFormatConditionPath() As String
            Return Path.Combine(PublicViewsPath, FileName)
        End Function

        ''' <summary>The local copy the lists read; copied from the shared file when there is none yet.</summary>
        Public Shared Function GetWorkingPath() As String
            Dim localPath = Path.Combine(LocalWorkingPath, "Views", FileName)
            If Not File.Exists(localPath) Then RefreshLocalFile()
            Return localPath
        End Function

        ''' <summary>Copies the shared file over the local copy (nothing while the shared file is missing).</summary>
        Public Shared Sub RefreshLocalFile()
            Dim sharedPath = GetFormatConditionPath()
            If Not File.Exists(sharedPath) Then Return
            Dim localPath = Path.Combine(LocalWorkingPath, "Views", FileName)
            Directory.CreateDirectory(Path.GetDirectoryName(localPath))
            File.Copy(sharedPath, localPath, True)
        End Sub

        ''' <summary>
        ''' Colours the fields of the form whose item (of type T, found by its EntryID) meets a condition: the field of
        ''' the condition's column, or every field where the condition applies to the row. A card view given gets the
        ''' conditions too.
        ''' </summary>
        Public Sub SetFormatConditions(Of T As XPObject)(eid As String, layoutControl As LayoutControl, Optional layoutView As LayoutView = Nothing)
            Dim conditionsView As New GridView()
            SetLayoutOptionsFormatCondition(conditionsView)
            conditionsView.RestoreLayoutFromXml(GetWorkingPath())
            session = New Session(XpoDefault.DataLayer)
            Dim item = session.FindObject(Of T)(CriteriaOperator.Parse("EntryID = ?", eid))
            If item Is Nothing Then Return

            For Each condition In conditionsView.FormatConditions.ToList()
                If layoutView IsNot Nothing Then layoutView.FormatConditions.Add(condition)
                If condition.Condition <> FormatConditionEnum.Expression OrElse String.IsNullOrEmpty(condition.Expression) Then Continue For
                If Not CriteriaOperator.Parse(condition.Expression).Fit(item) Then Continue For
                Dim fieldName = condition.Column?.FieldName
                Dim apply = Sub()
                                For Each layoutItem In layoutControl.Items.OfType(Of LayoutControlItem)().Where(Function(i) i.Control IsNot Nothing)
                                    If condition.ApplyToRow OrElse IsFieldOf(layoutItem, fieldName) Then
                                        If Not condition.Appearance.BackColor.IsEmpty Then layoutItem.Control.BackColor = condition.Appearance.BackColor
                                        If Not condition.Appearance.ForeColor.IsEmpty Then layoutItem.Control.ForeColor = condition.Appearance.ForeColor
                                    End If
                                Next
                            End Sub
                If layoutControl.InvokeRequired Then layoutControl.Invoke(apply) Else apply()
            Next
        End Sub

        ''' <summary>A form field shows a field when its control is bound to it or the item is named after it (ItemFor...).</summary>
        Private Shared Function IsFieldOf(layoutItem As LayoutControlItem, fieldName As String) As Boolean
            If String.IsNullOrEmpty(fieldName) Then Return False
            Return layoutItem.Name = "ItemFor" & fieldName OrElse
                layoutItem.Control.DataBindings.Cast(Of Binding)().Any(Function(b) b.BindingMemberInfo.BindingField = fieldName)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            session?.Dispose()
        End Sub

    End Class
End Namespace
