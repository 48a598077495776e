''' <summary>
''' Reports an extraction attempt's outcome: volume file names, starting as an empty list, and a
''' success flag that defaults to False.
''' </summary>
Public Class DoUnRARResult
    Public Property VolumeFileName As New List(Of String)
    Public Property Success As Boolean = False
End Class
