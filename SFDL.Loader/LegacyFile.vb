' Holds the SFDL file model that XmlSerializer reads and the routine that decrypts it in place.
' SFDLFile nests one ConnectionInfo and a list of packages, each with FTPFile entries.
' DecryptSFDLFile passes each text field of that tree through DecryptString and then clears
' Encrypted.
Imports System.Security.Cryptography
Imports System.Xml.Serialization

Namespace Global.SFDL.LegacyFile

    ''' <summary>The SFDL file: the XML of this class. When Encrypted is set, its texts are encrypted with SFDL.Crypto.</summary>
    <XmlRoot("SFDLFile")>
    Public Class SFDLFile
        ''' <summary>
        ''' XmlSerializer keeps these initializer values for any element missing from the XML.
        ''' </summary>
        Public Property Description As String = String.Empty
        Public Property Uploader As String = String.Empty
        Public Property Encrypted As Boolean
        Public Property ConnectionInfo As New ConnectionInfo
        Public Property Packages As New List(Of FTPPackage)
    End Class

    Public Class ConnectionInfo
        Public Property Host As String = String.Empty
        ''' <summary>
        ''' The standard FTP port, used when the file names none.
        ''' </summary>
        Public Property Port As Integer = 21
        Public Property Username As String = "anonymous"
        Public Property Password As String = String.Empty
    End Class

    Public Class FTPPackage
        Public Property Name As String = String.Empty
        Public Property FileList As New List(Of FTPFile)
    End Class

    Public Class FTPFile
        Public Property FileName As String = String.Empty
        Public Property FileFullPath As String = String.Empty
        ''' <summary>
        ''' ThreadHandler compares this with the local file length to skip finished files and
        ''' divides by it for the progress percentage.
        ''' </summary>
        Public Property FileSize As Long
    End Class

End Namespace

Namespace Global.SFDL.Crypto

    ''' <summary>AES in CBC mode; the key is the MD5 hash of the password and the 16-byte IV leads the Base64 data.</summary>
    Public Class SFDLCrypto

        Public Function DecryptString(ByVal _text As String, ByVal _password As String) As String
            ' The first 16 decoded bytes are the IV and the rest is ciphertext; input shorter than
            ' 16 bytes yields a short IV, which Aes rejects with an exception.
            Dim _data As Byte() = Convert.FromBase64String(_text)
            Using _aes As Aes = CreateAes(_password, _data.Take(16).ToArray)
                ' Decrypts from offset 16 to the end and strips the default PKCS7 padding; a wrong
                ' password usually fails here with a padding error.
                Dim _plain As Byte() = _aes.CreateDecryptor.TransformFinalBlock(_data, 16, _data.Length - 16)
                ' The strict UTF8Encoding throws on invalid byte sequences instead of inserting
                ' replacement characters, so garbage output that passed the padding check still
                ' fails.
                Return New UTF8Encoding(False, True).GetString(_plain)
            End Using
        End Function

        Public Sub DecryptSFDLFile(ByVal _file As LegacyFile.SFDLFile, ByVal _password As String)
            _file.Description = DecryptString(_file.Description, _password)
            _file.Uploader = DecryptString(_file.Uploader, _password)
            ' Port and every FileSize are not text and are kept as read.
            _file.ConnectionInfo.Host = DecryptString(_file.ConnectionInfo.Host, _password)
            _file.ConnectionInfo.Username = DecryptString(_file.ConnectionInfo.Username, _password)
            _file.ConnectionInfo.Password = DecryptString(_file.ConnectionInfo.Password, _password)
            For Each _package In _file.Packages
                _package.Name = DecryptString(_package.Name, _password)
                For Each _ftp_file In _package.FileList
                    _ftp_file.FileName = DecryptString(_ftp_file.FileName, _password)
                    _ftp_file.FileFullPath = DecryptString(_ftp_file.FileFullPath, _password)
                Next
            Next
            ' Reached only after every field decrypted; an exception midway leaves some fields
            ' decrypted while Encrypted stays True.
            _file.Encrypted = False
        End Sub

        Private Function CreateAes(ByVal _password As String, ByVal _iv As Byte()) As Aes
            Dim _aes As Aes = Aes.Create
            ' MD5 yields 16 bytes from the UTF-8 password, which makes a 128-bit AES key.
            _aes.Key = MD5.Create.ComputeHash(Encoding.UTF8.GetBytes(_password))
            ' With Nothing, the IV that Aes.Create generated is kept.
            If _iv IsNot Nothing Then _aes.IV = _iv
            Return _aes
        End Function

    End Class

End Namespace
