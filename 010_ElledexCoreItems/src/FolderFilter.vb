''' <summary>
''' A test on a folder's filter text, as MasterData uses it to pick the folders of a user.
''' </summary>
Public Delegate Function FolderFilter(Of T, TResult)(arg As T) As TResult
