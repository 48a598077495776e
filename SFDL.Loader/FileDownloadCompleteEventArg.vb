''' <summary>
''' EventArgs carrying one OLV_Item in a public field rather than a property.
''' </summary>
Public Class FileDownloadCompleteEventArg
    Inherits EventArgs

#Region "Properties"
    Public OLVItem As LoaderExtensions.OLV_Item
#End Region

End Class
