' Holds display customization settings: an overlay image and overlay text, each with its own
' placement, plus the text color and a title.
Imports System.Drawing
Public Class Customize
    Public Property OverlayImage As String
    Public Property OverlayImageLocation As ContentAlignment = ContentAlignment.MiddleRight
    Public Property OverlayText As String
    Public Property OverlayTextLocation As ContentAlignment = ContentAlignment.BottomRight
    Public Property OverlayTextColor As Color = Color.DarkBlue
    Public Property Title As String
End Class
