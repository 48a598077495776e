''' <summary>
''' Bundles two Guids, an SFDLSession, an OLV_Item and a local FileInfo with a retry counter
''' starting at 0 and stop and error flags starting False.
''' </summary>
Public Class FTPThreadInfo
    Property FTPClientGUID As System.Guid
    Property GUID As Guid
    Property SFDLSession As LoaderExtensions.SFDLSession
    Property FileItem As LoaderExtensions.OLV_Item
    Property RetryCount As Int32 = 0
    Property DownloadStopped As Boolean = False
    Property LocalFileInfo As System.IO.FileInfo
    Property ErrorOccured As Boolean = False
End Class
