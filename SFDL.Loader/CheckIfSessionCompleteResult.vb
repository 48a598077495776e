''' <summary>
''' Carries a completion check's outcome: an overall flag plus completed session IDs, starting as an
''' empty list.
''' </summary>
Public Class CheckIfSessionCompleteResult
    Public Property AllSessionsComplete As Boolean
    Public Property CompleteSessionIDs As New List(Of String)
End Class
