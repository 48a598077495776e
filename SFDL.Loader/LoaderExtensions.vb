' Defines the data behind the download list. OLV_Item is one file row; Status, StatusText,
' Progress and DownloadSpeed raise PropertyChanged on every set, while its other properties change
' without notice. SFDLSession groups the rows of one opened SFDL file with the parsed file, a
' state and start and stop times. The nested enums give the row states, the session states and the
' directions for moving groups.
Imports System.ComponentModel

Namespace Global.SFDL.LoaderExtensions

    Public Class OLV_ItemEnums
        ''' <summary>
        ''' ThreadHandler picks rows in Wartend, sets Laden on start and ends a row in Fertig,
        ''' Fehlerhaft or Abgebrochen; it sets none of the other values.
        ''' </summary>
        Public Enum Status
            Wartend
            Laden
            Fertig
            Fehlerhaft
            Abgebrochen
            Entpacken
            Lock
            Prüfen
            Verifiziert
            Unrar
        End Enum
    End Class

    Public Class SFDLSessionEnums
        Public Enum SFDLSessionState
            None
            ServerRunning
            DownloadComplete
        End Enum
    End Class

    Public Class Enums
        Public Enum GroupMoveDirection
            Down
            Up
            MostDown
            MostUp
        End Enum
    End Class

    ''' <summary>One file of an SFDL session as a row of the download list.</summary>
    Public Class OLV_Item
        Implements INotifyPropertyChanged

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Private _status As OLV_ItemEnums.Status
        Private _status_text As String = String.Empty
        Private _progress As Integer
        Private _download_speed As String = String.Empty

        Public Property FileName As String
        Public Property FileFullPath As String
        Public Property FileSize As Long
        Public Property PackageName As String
        Public Property SFDLSessionName As String
        ''' <summary>
        ''' SizeDownloaded and BytesPerSecond are written by the download thread on each chunk
        ''' without raising PropertyChanged.
        ''' </summary>
        Public Property SizeDownloaded As Long
        Public Property BytesPerSecond As Double
        ''' <summary>
        ''' Rows start checked; ThreadHandler takes only CheckState.Checked rows, so Indeterminate
        ''' is treated like unchecked.
        ''' </summary>
        Public Property Checked As CheckState = CheckState.Checked
        Public Property StopMarkSet As Boolean
        ''' <summary>
        ''' Sort key inside a session; ThreadHandler orders a session's rows by it when choosing the
        ''' next download.
        ''' </summary>
        Public Property GroupSortIndicator As Integer

        Public Property Status As OLV_ItemEnums.Status
            Get
                Return _status
            End Get
            Set(value As OLV_ItemEnums.Status)
                _status = value
                ' Raised on whichever thread sets the value, often a download thread, and even
                ' when the value is unchanged.
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Status"))
            End Set
        End Property

        Public Property StatusText As String
            Get
                Return _status_text
            End Get
            Set(value As String)
                _status_text = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("StatusText"))
            End Set
        End Property

        Public Property Progress As Integer
            Get
                Return _progress
            End Get
            Set(value As Integer)
                _progress = value
                ' ThreadHandler sets Progress only when the whole percentage changes, so this
                ' event fires at most about once per percent per download.
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("Progress"))
            End Set
        End Property

        Public Property DownloadSpeed As String
            Get
                Return _download_speed
            End Get
            Set(value As String)
                _download_speed = value
                RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs("DownloadSpeed"))
            End Set
        End Property

    End Class

    ''' <summary>An opened SFDL file with its rows; its key is the file name.</summary>
    Public Class SFDLSession
        Public Property SFDLFileName As String
        Public Property SFDLFile As LegacyFile.SFDLFile
        Public Property OLVItemList As New List(Of OLV_Item)
        Public Property SessionState As SFDLSessionEnums.SFDLSessionState = SFDLSessionEnums.SFDLSessionState.None
        Public Property TimeDownloadStarted As DateTime
        Public Property TimeDownloadStopped As DateTime
    End Class

End Namespace
