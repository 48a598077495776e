' Carries the state of one extraction job: the input file, its session, a password and target
' directory, plus flags for password and error outcomes.
Imports SFDL.LoaderExtensions
Friend Class UnRARInfo
    Public Property FileName As String = String.Empty
    Public Property SFDLSession As SFDLSession
    Public Property ManualMode As Boolean = False
    Public Property Password As String = String.Empty
    Public Property ExtractDirectory As String = String.Empty
    ''' <summary>
    ''' Both password flags start False, so a newly created job reads as needing no password.
    ''' </summary>
    Public Property PasswordRequired As Boolean = False
    Public Property PasswordFound As Boolean = False
    Public Property ErrorOccured As Boolean = False
    Public Property ErrorMessage As String = String.Empty
End Class
