Imports Thinktecture.DataObjectModel

''' <summary>
''' An appointment as a form shows it, beside ContactItem and ActivityItem: 009 finds its open form by
''' its TaskID, the OITaskID of the activity it belongs to.
''' </summary>
<Serializable()>
Public Class CalendarItem
  Inherits DataObject

  Public Property TaskID As String
End Class
