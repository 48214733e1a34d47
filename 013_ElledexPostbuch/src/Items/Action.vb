Namespace Items

  ''' <summary>
  ''' What an Audit row records (Audit.Action holds the value as an Integer): BaseItem writes Update
  ''' when a stored item is saved and Delete when it is deleted.
  ''' </summary>
  Public Enum Action
    Update = 1
    Delete = 2
  End Enum

End Namespace
