' Downloads one remote file over FTP with FtpWebRequest and turns transport and server failures
' into FTPException carrying a user-facing status text. DownloadFile copies the response stream
' into a local file in 64 KiB chunks, reports the running byte total after each chunk and polls
' the stop callback before each write. GetStatusText maps the FTP reply code of a WebException to
' a resource message, falling back to a connection error when there is no reply.
Imports System.Net

Namespace Global.SFDL.FTP

    ''' <summary>An FTP failure, with the list text that tells the user what went wrong.</summary>
    Public Class FTPException
        Inherits Exception
        Public Sub New(ByVal _message As String, ByVal _inner As Exception)
            MyBase.New(_message, _inner)
        End Sub
    End Class

    Public Class FTPDownloader

        ''' <summary>Loads one file in binary mode; reports the bytes loaded so far, ends early when asked to stop.</summary>
        Public Sub DownloadFile(ByVal _connection As LegacyFile.ConnectionInfo, ByVal _remote_path As String, ByVal _local_path As String,
                                ByVal _progress As Action(Of Long), ByVal _stop_requested As Func(Of Boolean))
            ' UriBuilder joins host, port and remote path; the credentials travel separately
            ' through NetworkCredential, not in the URI.
            Dim _request As FtpWebRequest = DirectCast(WebRequest.Create(New UriBuilder("ftp", _connection.Host, _connection.Port, _remote_path).Uri), FtpWebRequest)
            _request.Method = WebRequestMethods.Ftp.DownloadFile
            _request.Credentials = New NetworkCredential(_connection.Username, _connection.Password)
            _request.UseBinary = True
            _request.UsePassive = True
            ' The value is in milliseconds and limits the wait in GetResponse.
            _request.Timeout = 30000
            Try
                Directory.CreateDirectory(Path.GetDirectoryName(_local_path))
                Using _response As FtpWebResponse = DirectCast(_request.GetResponse, FtpWebResponse),
                      _remote As Stream = _response.GetResponseStream,
                      _local As New FileStream(_local_path, FileMode.Create)
                    ' The upper bound 65535 declares 65536 bytes, the most read per call.
                    Dim _buffer(65535) As Byte
                    Dim _total As Long = 0
                    Dim _read As Integer = _remote.Read(_buffer, 0, _buffer.Length)
                    While _read > 0
                        ' Polled before each write, so after a stop the chunk just read is
                        ' dropped; the method then returns normally and the Using block closes the
                        ' streams, so callers must check their own stop flag.
                        If _stop_requested() Then
                            _request.Abort()
                            Exit Sub
                        End If
                        _local.Write(_buffer, 0, _read)
                        _total += _read
                        ' The callback receives the cumulative total, not the chunk size, and runs
                        ' on the downloading thread.
                        _progress(_total)
                        _read = _remote.Read(_buffer, 0, _buffer.Length)
                    End While
                End Using
            Catch ex As WebException
                ' Every WebException, including a timeout, becomes an FTPException whose message
                ' is the mapped status text and whose inner exception is the original.
                Throw New FTPException(GetStatusText(ex), ex)
            Catch ex As IOException When TypeOf ex.InnerException Is Sockets.SocketException
                Throw New FTPException(Loader.My.Resources.StringMessages.OLVItemStatusConnectionError, ex)
            End Try
        End Sub

        Private Function GetStatusText(ByVal _ex As WebException) As String
            Dim _response As FtpWebResponse = TryCast(_ex.Response, FtpWebResponse)
            ' Without an FTP response the server was never reached, so this is checked before
            ' StatusCode is read.
            If _response Is Nothing OrElse _ex.Status = WebExceptionStatus.ConnectFailure Then
                Return Loader.My.Resources.StringMessages.OLVItemStatusConnectionError
            End If
            Select Case _response.StatusCode
                Case FtpStatusCode.NotLoggedIn
                    Return Loader.My.Resources.StringMessages.OLVItemStatusAuthError
                Case FtpStatusCode.ActionNotTakenFileUnavailable, FtpStatusCode.ActionNotTakenFilenameNotAllowed
                    Return Loader.My.Resources.StringMessages.OLVItemStatusFileNotFound
                Case FtpStatusCode.ServiceNotAvailable
                    Return Loader.My.Resources.StringMessages.OLVItemStatusServerFull
                Case FtpStatusCode.ActionNotTakenInsufficientSpace
                    Return Loader.My.Resources.StringMessages.OLVItemStatusNotEnoughDiskSpace
                Case FtpStatusCode.ActionAbortedLocalProcessingError
                    Return Loader.My.Resources.StringMessages.OLVItemStatusInternalServerError
                Case Else
                    Return Loader.My.Resources.StringMessages.OLVItemStatusUnknownError
            End Select
        End Function

    End Class

End Namespace
