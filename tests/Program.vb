' Drives the loader's main window end to end from a console runner. Main loads the settings, shows
' one frm_main that every test shares, invokes each public Test method by reflection and counts
' thrown exceptions as failures. Tests write SFDL files into a temp directory for this process and
' open them through OpenSFDLHelper. They reach the loader's dialogs only through timers that find
' and click controls while the UI thread pumps messages, in WaitFor or in a modal loop. Download
' tests share one pyftpdlib server started on first use, and RAR archives and encrypted fields are
' built by hand. Tests change the shared settings and session list, so helpers such as
' OpenForDownload first reset what they depend on.
Imports System.Reflection
Imports SFDL.LegacyFile
Imports SFDL.LoaderExtensions

''' <summary>Runs every Public Sub named Test* and prints the count of passed and failed tests.</summary>
Module Program

    ''' <summary>
    ''' The process id in the name keeps runs that happen at the same time out of each other's
    ''' files.
    ''' </summary>
    Private _work As String = Path.Combine(Path.GetTempPath, "sfdl_tests_" & Process.GetCurrentProcess.Id)
    Private _form As frm_main
    Private _ftp_server As Process
    Private _ftp_port As Integer

    Function Main() As Integer
        Directory.CreateDirectory(_work)
        ' Settings are loaded before frm_main is created, because the tests and helpers below read
        ' and change them through SettingsHelper.GetSettings.
        SettingsHelper.LoadSettings()
        _form = New frm_main
        _form.Show()
        ' DoEvents handles the messages queued by Show before the first test inspects the window.
        Application.DoEvents()
        Dim _passed As Integer, _failed As Integer
        ' Only public shared methods whose names start with Test are run. Private helpers such as
        ' Check are skipped.
        For Each _test In GetType(Program).GetMethods(BindingFlags.Public Or BindingFlags.Static).Where(Function(m) m.Name.StartsWith("Test"))
            Try
                _test.Invoke(Nothing, Nothing)
                _passed += 1
                Console.WriteLine("ok   " & _test.Name)
            Catch ex As TargetInvocationException
                _failed += 1
                Console.WriteLine("FAIL " & _test.Name & ": " & ex.InnerException.Message)
            End Try
        Next
        _form.Close()
        ' The server exists only if a test called ServeFiles.
        If _ftp_server IsNot Nothing Then _ftp_server.Kill()
        Console.WriteLine(String.Format("{0} passed, {1} failed", _passed, _failed))
        Console.Out.Flush()
        ' The process exit code is 0 when every test passed and 1 otherwise. Output is flushed
        ' just before, because _exit ends the process without the runtime's normal shutdown.
        _exit(If(_failed = 0, 0, 1))
        Return 1
    End Function

    ''' <summary>Ends the process without finalizers: at shutdown Mono finalizes closed dialogs after their owners and crashes.</summary>
    Private Declare Sub _exit Lib "libc" (ByVal _code As Integer)

    ''' <summary>
    ''' Throws with _message when the condition is false. The runner prints that message as the
    ''' test's failure.
    ''' </summary>
    Private Sub Check(ByVal _condition As Boolean, ByVal _message As String)
        If Not _condition Then Throw New Exception(_message)
    End Sub

    ''' <summary>
    ''' Serializes the SFDL object as XML into the work directory and returns the path. Tests then
    ''' use the file name as the key for GetSFDLSessionByKey.
    ''' </summary>
    Private Function WriteSFDL(ByVal _name As String, ByVal _file As SFDLFile) As String
        Dim _path As String = Path.Combine(_work, _name)
        Call New SFDL.Core.Tools().XMLSerialize(_file, _path)
        Return _path
    End Function

    ''' <summary>
    ''' Builds an unencrypted SFDL with one package named "Paket", each file at "/" plus its name
    ''' with size 10. The description "Test" is what the speed report test later looks for.
    ''' </summary>
    Private Function NewSFDL(ByVal _host As String, ByVal ParamArray _files As String()) As SFDLFile
        Dim _package As New FTPPackage With {.Name = "Paket"}
        For Each _name In _files
            _package.FileList.Add(New FTPFile With {.FileName = _name, .FileFullPath = "/" & _name, .FileSize = 10})
        Next
        Dim _file As New SFDLFile With {.Description = "Test"}
        _file.ConnectionInfo.Host = _host
        _file.Packages.Add(_package)
        Return _file
    End Function

    ''' <summary>Answers each dialog once, until disposed: fills its text boxes with _text, checks the radio button _text, clicks a button of _button (texts split by |), adds the dialog's title and rich texts to _titles.</summary>
    Private Function AnswerDialogs(ByVal _text As String, ByVal _button As String, Optional ByVal _titles As List(Of String) = Nothing) As Timer
        ' This is a WinForms timer, so it ticks on the UI thread and answers only while messages
        ' are pumped, inside a modal dialog's own loop or in WaitFor. Disposing the returned timer
        ' through Using stops the answering.
        Dim _timer As New Timer With {.Interval = 300}, _answered As New HashSet(Of Form)
        AddHandler _timer.Tick, Sub()
                                    ' OpenForms is copied with ToList because a click can close
                                    ' forms while this loop runs.
                                    For Each _dialog As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If _dialog Is _form Then Continue For
                                        Dim _controls = AllControls(_dialog).ToList
                                        Dim _click = _controls.OfType(Of Button).FirstOrDefault(Function(b) _button.Split("|"c).Contains(b.Text))
                                        ' A dialog is skipped until it holds a selectable button
                                        ' with one of the texts, so one still opening is tried
                                        ' again on the next tick. HashSet.Add returns False for a
                                        ' dialog already answered, so each dialog is answered once
                                        ' even if it stays open.
                                        If _click Is Nothing OrElse Not _click.CanSelect OrElse Not _answered.Add(_dialog) Then Continue For
                                        ' Every text box gets the same text, for example the
                                        ' password in the encrypted-file test.
                                        For Each _box In _controls.OfType(Of TextBox)
                                            _box.Text = _text
                                        Next
                                        For Each _radio In _controls.OfType(Of RadioButton).Where(Function(r) r.Text = _text)
                                            _radio.Checked = True
                                        Next
                                        _titles?.Add(_dialog.Text)
                                        _titles?.AddRange(_controls.OfType(Of RichTextBox).Select(Function(r) r.Text))
                                        ' The click comes last, after the fields are filled and
                                        ' the texts recorded, since it usually closes the dialog.
                                        _click.PerformClick()
                                    Next
                                End Sub
        _timer.Start()
        Return _timer
    End Function

    ''' <summary>Runs _action once on the next dialog shown.</summary>
    Private Function OnDialog(ByVal _action As Action(Of Form)) As Timer
        Dim _timer As New Timer With {.Interval = 300}
        AddHandler _timer.Tick, Sub()
                                    ' Only visible forms count, so a dialog still being built is
                                    ' picked up on a later tick.
                                    Dim _dialog = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) f IsNot _form AndAlso f.Visible)
                                    If _dialog Is Nothing Then Exit Sub
                                    ' The timer is stopped before the action runs. The action may
                                    ' show modal dialogs that pump messages, and a running timer
                                    ' would tick inside them and hand the same dialog to the
                                    ' action again.
                                    _timer.Stop()
                                    _action(_dialog)
                                End Sub
        _timer.Start()
        Return _timer
    End Function

    ''' <summary>
    ''' Walks the control tree depth first, yielding each control before its children, so controls
    ''' inside tab pages and panels are found too.
    ''' </summary>
    Private Iterator Function AllControls(ByVal _parent As Control) As IEnumerable(Of Control)
        For Each _child As Control In _parent.Controls
            Yield _child
            For Each _inner In AllControls(_child)
                Yield _inner
            Next
        Next
    End Function

    ''' <summary>
    ''' The AES key is the MD5 hash of the UTF-8 password: 16 bytes, so AES-128, with the default
    ''' CBC mode and PKCS7 padding. The random IV that Aes.Create makes is put before the
    ''' ciphertext, and the whole is returned as Base64. For example, "Geheim" (6 bytes) fills one
    ''' 16-byte block; with the IV that is 32 bytes, or 44 Base64 characters.
    ''' </summary>
    Private Function Encrypt(ByVal _text As String, ByVal _password As String) As String
        Using _aes = Security.Cryptography.Aes.Create
            _aes.Key = Security.Cryptography.MD5.Create.ComputeHash(Text.Encoding.UTF8.GetBytes(_password))
            Dim _plain As Byte() = Text.Encoding.UTF8.GetBytes(_text)
            Return Convert.ToBase64String(_aes.IV.Concat(_aes.CreateEncryptor.TransformFinalBlock(_plain, 0, _plain.Length)).ToArray)
        End Using
    End Function

    ''' <summary>
    ''' Every text field is encrypted with the same password but gets its own IV, since Encrypt
    ''' creates a new Aes on each call. Encrypted marks the file, and opening it then asks for the
    ''' password, as the encrypted-file tests answer.
    ''' </summary>
    Private Function EncryptedSFDL(ByVal _password As String) As SFDLFile
        Dim _file As SFDLFile = NewSFDL(Encrypt("127.0.0.1", _password))
        _file.Encrypted = True
        _file.Description = Encrypt("Geheim", _password)
        _file.Uploader = Encrypt("Tester", _password)
        _file.ConnectionInfo.Username = Encrypt("anonymous", _password)
        _file.ConnectionInfo.Password = Encrypt("", _password)
        _file.Packages(0).Name = Encrypt("Paket", _password)
        _file.Packages(0).FileList.Add(New FTPFile With {.FileName = Encrypt("c.bin", _password), .FileFullPath = Encrypt("/c.bin", _password), .FileSize = 10})
        Return _file
    End Function

    ''' <summary>Starts Debian's pyftpdlib on 127.0.0.1 once (user "user", password "pass") serving the given files of random bytes.</summary>
    Private Function ServeFiles(ByVal ParamArray _files As String()) As String
        Dim _root As String = Path.Combine(_work, "ftp")
        Directory.CreateDirectory(_root)
        For Each _name In _files
            ' Names starting with "big" get 50,000,000 bytes, which is still loading when the stop
            ' test stops it; other names get 3000. The array bound is the length minus one.
            Dim _data(If(_name.StartsWith("big"), 50000000, 3000) - 1) As Byte
            Call New Random().NextBytes(_data)
            ' Files are rewritten with new random bytes on every call, so tests compare against
            ' the served copy as it is now.
            File.WriteAllBytes(Path.Combine(_root, _name), _data)
        Next
        If _ftp_server Is Nothing Then
            ' Listening on port 0 makes the system pick a free loopback port. The port is read and
            ' released so that pyftpdlib can bind it.
            Dim _listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
            _listener.Start()
            _ftp_port = DirectCast(_listener.LocalEndpoint, Net.IPEndPoint).Port
            _listener.Stop()
            ' The server is started only once per run, with the root, the port and the single
            ' login user/pass, and Main kills it at the end.
            _ftp_server = Process.Start(New ProcessStartInfo("/usr/bin/python3", String.Format("-m pyftpdlib -i 127.0.0.1 -p {0} -d ""{1}"" -u user -P pass", _ftp_port, _root)) With {.UseShellExecute = False, .RedirectStandardError = True})
            ' Polls up to 50 times, 100 ms apart (about five seconds), until a TCP connect
            ' succeeds. If the server never answers, the root is returned anyway and the download
            ' tests fail on their own checks.
            For _try = 1 To 50
                Try
                    Using New Net.Sockets.TcpClient("127.0.0.1", _ftp_port)
                    End Using
                    Exit For
                Catch ex As Net.Sockets.SocketException
                    Threading.Thread.Sleep(100)
                End Try
            Next
        End If
        Return _root
    End Function

    ''' <summary>An SFDL file for the test FTP server with the given files of its root in one package.</summary>
    Private Function ServerSFDL(ByVal _password As String, ByVal ParamArray _files As String()) As SFDLFile
        Dim _file As SFDLFile = NewSFDL("127.0.0.1", _files)
        ' The port comes from the running server, so ServeFiles must have been called before this.
        _file.ConnectionInfo.Port = _ftp_port
        _file.ConnectionInfo.Username = "user"
        _file.ConnectionInfo.Password = _password
        For Each _ftp_file In _file.Packages(0).FileList
            Dim _served As String = Path.Combine(_work, "ftp", _ftp_file.FileName)
            ' Sizes are taken from the served files. A name that is not in the root, as in the
            ' missing-file test, keeps size 10.
            _ftp_file.FileSize = If(File.Exists(_served), New FileInfo(_served).Length, 10)
        Next
        Return _file
    End Function

    Private Sub RemoveAllSessions()
        ' The loader asks to confirm the removal, and answering Yes lets the list be emptied.
        Using AnswerDialogs("", "Yes")
            _form.AlleDownloadsEntfernenToolStripMenuItem.PerformClick()
        End Using
    End Sub

    ''' <summary>Opens the SFDL file alone in the list, with a new download directory.</summary>
    Private Function OpenForDownload(ByVal _name As String, ByVal _file As SFDLFile) As SFDLSession
        ' Each name gets its own download directory, so files left by earlier tests are not found
        ' as already there.
        RemoveAllSessions()
        SettingsHelper.GetSettings.DownloadDirectory = Path.Combine(_work, "downloads_" & _name)
        ' UnRAR is switched off and MaxRetry set to 1 for every download test. A test that needs
        ' UnRAR switches it on after this call.
        SettingsHelper.GetSettings.UnRAREnabled = False
        SettingsHelper.GetSettings.MaxRetry = 1
        Directory.CreateDirectory(SettingsHelper.GetSettings.DownloadDirectory)
        _form.OpenSFDLHelper({WriteSFDL(_name & ".sfdl", _file)}, False, True)
        Return frm_main.GetSFDLSessionByKey(_name & ".sfdl")
    End Function

    ''' <summary>Clicks Start and waits until the download ends, or clicks Stop after _stop_after seconds; answers dialogs with OK and returns their titles.</summary>
    Private Function RunDownload(Optional ByVal _stop_after As Double = 60) As List(Of String)
        Dim _titles As New List(Of String)
        Using AnswerDialogs("", "OK", _titles)
            _form.tbl_start_download.PerformClick()
            ' WaitFor pumps messages so the timer can answer dialogs, and it gives up after
            ' _stop_after seconds. With 0 it returns at once, so Stop is clicked right after
            ' Start, as the stop test needs.
            WaitFor(Function() Not frm_main.GetDownloadRunning(), _stop_after)
            ' Stop is clicked only if the download is still running when the wait ends.
            If frm_main.GetDownloadRunning() Then _form.tbl_stop_download.PerformClick()
        End Using
        Return _titles
    End Function

    ''' <summary>Writes a RAR 5 archive holding one stored file; with a password its data is AES-256 encrypted (no password check value).</summary>
    Private Sub WriteRar(ByVal _path As String, ByVal _name As String, ByVal _content As Byte(), Optional ByVal _password As String = Nothing)
        Dim _data As Byte() = _content, _extra As Byte() = {}
        If _password IsNot Nothing Then
            Dim _salt(15) As Byte, _iv(15) As Byte
            Call New Random().NextBytes(_salt)
            Call New Random().NextBytes(_iv)
            Using _aes = Security.Cryptography.Aes.Create
                ' The key is PBKDF2 with SHA-256 over the UTF-8 password and the 16 random salt
                ' bytes, with 1 << 15 = 32768 iterations, giving 32 bytes for AES-256. Salt and IV
                ' are written into the header's extra area so the key can be derived again.
                _aes.Key = New Security.Cryptography.Rfc2898DeriveBytes(Text.Encoding.UTF8.GetBytes(_password), _salt, 1 << 15, Security.Cryptography.HashAlgorithmName.SHA256).GetBytes(32)
                _aes.IV = _iv
                ' Zero padding rounds the data up to whole 16-byte blocks, so "Geheim" (6 bytes)
                ' becomes 16. The header therefore carries both the stored length and the original
                ' length.
                _aes.Padding = Security.Cryptography.PaddingMode.Zeros
                _data = _aes.CreateEncryptor.TransformFinalBlock(_content, 0, _content.Length)
            End Using
            Dim _record As Byte() = VInt(1, 0, 0).Concat({CByte(15)}).Concat(_salt).Concat(_iv).ToArray
            ' The extra area is its own length as a VInt, followed by the record.
            _extra = VInt(_record.Length).Concat(_record).ToArray
        End If
        ' The file header body carries the flags that mark an extra area, that area's size, the
        ' stored and original lengths, the CRC-32 of the unencrypted content, the UTF-8 name with
        ' its length, and then the extra area.
        Dim _file_header As Byte() = VInt(2, If(_extra.Length > 0, 3, 2)).Concat(If(_extra.Length > 0, VInt(_extra.Length), New Byte() {})).Concat(VInt(_data.Length, 4, _content.Length, &H20)).
            Concat(BitConverter.GetBytes(Crc32(_content))).Concat(VInt(0, 0, _name.Length)).Concat(Text.Encoding.UTF8.GetBytes(_name)).Concat(_extra).ToArray
        Dim _signature As Byte() = {&H52, &H61, &H72, &H21, &H1A, &H7, &H1, &H0}
        ' The archive is the signature bytes, then a header, the file header, the file data (plain
        ' or encrypted) and a closing header, each header framed by RarHeader.
        File.WriteAllBytes(_path, _signature.Concat(RarHeader(VInt(1, 0, 0))).Concat(RarHeader(_file_header)).Concat(_data).Concat(RarHeader(VInt(5, 0, 0))).ToArray)
    End Sub

    ''' <summary>
    ''' Prefixes the body with its length as a VInt, then puts the CRC-32 of that prefixed block, as
    ''' BitConverter's four bytes, in front. For example, the body {1,0,0} becomes {3,1,0,0} with
    ''' its CRC first.
    ''' </summary>
    Private Function RarHeader(ByVal _body As Byte()) As Byte()
        Dim _header As Byte() = VInt(_body.Length).Concat(_body).ToArray
        Return BitConverter.GetBytes(Crc32(_header)).Concat(_header).ToArray
    End Function

    ''' <summary>
    ''' Writes each value in groups of 7 bits, lowest first, with the high bit set on every byte but
    ''' the last. 300 gives &amp;HAC and then &amp;H02 (44 Or &amp;H80, then 2). 0 still gives one
    ''' byte, 0, because the loop tests its condition after the first byte.
    ''' </summary>
    Private Function VInt(ByVal ParamArray _values As Integer()) As Byte()
        Dim _out As New List(Of Byte)
        For Each _value In _values
            Dim _rest As Integer = _value
            Do
                _out.Add(CByte((_rest And &H7F) Or If(_rest > &H7F, &H80, 0)))
                _rest >>= 7
            Loop While _rest > 0
        Next
        Return _out.ToArray
    End Function

    ''' <summary>
    ''' This is the standard reflected CRC-32, computed bit by bit: polynomial &amp;HEDB88320, start
    ''' value &amp;HFFFFFFFF, final inversion. An empty array gives 0.
    ''' </summary>
    Private Function Crc32(ByVal _data As Byte()) As UInteger
        Dim _crc As UInteger = &HFFFFFFFFUI
        For Each _byte In _data
            _crc = _crc Xor _byte
            For _bit = 1 To 8
                _crc = If((_crc And 1UI) = 1UI, (_crc >> 1) Xor &HEDB88320UI, _crc >> 1)
            Next
        Next
        Return Not _crc
    End Function

    ''' <summary>
    ''' Returns when the condition holds or the time is up, without saying which, so callers check
    ''' the outcome themselves. Pumping messages every 20 ms lets the dialog timers and the window's
    ''' queued updates run meanwhile.
    ''' </summary>
    Private Sub WaitFor(ByVal _condition As Func(Of Boolean), Optional ByVal _seconds As Double = 30)
        Dim _until As Date = DateTime.Now.AddSeconds(_seconds)
        While Not _condition() AndAlso DateTime.Now < _until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
    End Sub

    Public Sub TestStartShowsMainWindowWithMenus()
        Dim _menus = _form.MainMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList
        Check(_form.Visible, "frm_main not shown")
        ' The menu texts are the loader's German captions, in this order.
        Check(_menus.SequenceEqual({"Datei", "Bearbeiten", "Extras", "Hilfe"}), "menus: " & String.Join(",", _menus))
        Check(_form.OLV_Download_Items.GetItemCount = 0, "download list not empty")
    End Sub

    Public Sub TestOpenPlainSFDLFillsListByPackage()
        _form.OpenSFDLHelper({WriteSFDL("plain.sfdl", NewSFDL("127.0.0.1", "a.bin", "b.bin"))}, False, True)
        Dim _session As SFDLSession = frm_main.GetSFDLSessionByKey("plain.sfdl")
        Check(_session IsNot Nothing, "no session")
        Check(_session.OLVItemList.Count = 2, "items: " & _session.OLVItemList.Count)
        ' Two files in one package must give two rows, both in package "Paket" and in the waiting
        ' status.
        Check(_session.OLVItemList.All(Function(i) i.PackageName = "Paket" AndAlso i.Status = OLV_ItemEnums.Status.Wartend), "package/status")
    End Sub

    Public Sub TestOpenEncryptedSFDLAsksPassword()
        Using AnswerDialogs("geheim", "OK")
            _form.OpenSFDLHelper({WriteSFDL("encrypted.sfdl", EncryptedSFDL("geheim"))}, False, True)
        End Using
        Dim _session As SFDLSession = frm_main.GetSFDLSessionByKey("encrypted.sfdl")
        Check(_session IsNot Nothing, "no session")
        Check(_session.SFDLFile.ConnectionInfo.Host = "127.0.0.1" AndAlso _session.OLVItemList.Single.FileName = "c.bin", "not decrypted")
    End Sub

    Public Sub TestOpenErrorsShowMessageAndOtherFilesStillOpen()
        Dim _broken As String = Path.Combine(_work, "broken.sfdl")
        File.WriteAllText(_broken, "kein SFDL")
        Dim _plain As String = WriteSFDL("other.sfdl", NewSFDL("127.0.0.1", "d.bin"))
        Dim _titles As New List(Of String)
        Using AnswerDialogs("falsch", "OK", _titles)
            ' Four paths go into one call: an encrypted file answered with a wrong password, a
            ' text that is not SFDL, and one valid file given twice. The first two must each show
            ' one general error, while the valid file opens with its single row added once.
            _form.OpenSFDLHelper({WriteSFDL("wrong.sfdl", EncryptedSFDL("geheim")), _broken, _plain, _plain}, False, False)
        End Using
        Check(_titles.Where(Function(t) t = Global.SFDL.Loader.My.Resources.StringMessages.OpenSFDLFilesGeneralErrorTitle).Count = 2, "errors shown: " & String.Join(",", _titles))
        Check(frm_main.GetSFDLSessionByKey("wrong.sfdl") Is Nothing, "wrong password opened")
        Check(frm_main.GetSFDLSessionByKey("broken.sfdl") Is Nothing, "broken file opened")
        Check(frm_main.GetSFDLSessionByKey("other.sfdl") IsNot Nothing, "other file not opened")
        Check(_form.OLV_Download_Items.Objects.Cast(Of OLV_Item).Count(Function(i) i.FileName = "d.bin") = 1, "same file added twice")
    End Sub

    Public Sub TestDownloadLoadsCheckedFiles()
        Dim _root As String = ServeFiles("a.bin", "b.bin", "c.bin")
        Dim _session As SFDLSession = OpenForDownload("load", ServerSFDL("pass", "a.bin", "b.bin", "c.bin"))
        ' Unchecking the third row before Start must keep that file from being loaded.
        _form.OLV_Download_Items.UncheckObject(_session.OLVItemList(2))
        RunDownload()
        For Each _item In _session.OLVItemList.Take(2)
            Check(_item.Status = OLV_ItemEnums.Status.Fertig, _item.FileName & ": " & _item.StatusText)
            ' Each loaded file must match the bytes served for it exactly.
            Check(File.ReadAllBytes(frm_main.GetDownloadPath(_item)).SequenceEqual(File.ReadAllBytes(Path.Combine(_root, _item.FileName))), _item.FileName & " differs")
        Next
        Check(Not File.Exists(frm_main.GetDownloadPath(_session.OLVItemList(2))), "unchecked file loaded")
    End Sub

    Public Sub TestDownloadWrongLoginAndMissingFile()
        ServeFiles("a.bin")
        ' The SFDL gives "falsch" while the server accepts only "pass", so the row must end with
        ' the login error.
        Dim _session As SFDLSession = OpenForDownload("login", ServerSFDL("falsch", "a.bin"))
        RunDownload()
        Check(_session.OLVItemList(0).StatusText = Global.SFDL.Loader.My.Resources.StringMessages.OLVItemStatusAuthError, "login: " & _session.OLVItemList(0).StatusText)
        ' fehlt.bin is not served, so the row must end with file not found.
        _session = OpenForDownload("missing", ServerSFDL("pass", "fehlt.bin"))
        RunDownload()
        Check(_session.OLVItemList(0).StatusText = Global.SFDL.Loader.My.Resources.StringMessages.OLVItemStatusFileNotFound, "missing: " & _session.OLVItemList(0).StatusText)
    End Sub

    Public Sub TestDownloadSkipsFileAlreadyThere()
        ServeFiles("a.bin")
        Dim _session As SFDLSession = OpenForDownload("there", ServerSFDL("pass", "a.bin"))
        Dim _local As String = frm_main.GetDownloadPath(_session.OLVItemList(0))
        Directory.CreateDirectory(Path.GetDirectoryName(_local))
        ' The local file has the served size, 3000 bytes, but is all zeros; loading it again would
        ' replace the zeros with the random served bytes.
        File.WriteAllBytes(_local, New Byte(2999) {})
        RunDownload()
        Check(_session.OLVItemList(0).StatusText = Global.SFDL.Loader.My.Resources.StringMessages.OLVItemStatusFileAlreadyDownloaded, "status: " & _session.OLVItemList(0).StatusText)
        Check(File.ReadAllBytes(_local).All(Function(b) b = 0), "file loaded again")
    End Sub

    Public Sub TestStopEndsRunningDownload()
        ServeFiles("big.bin")
        Dim _session As SFDLSession = OpenForDownload("stop", ServerSFDL("pass", "big.bin"))
        ' RunDownload(0) clicks Stop at once, and the test then waits for the download threads to
        ' end before checking.
        RunDownload(0)
        WaitFor(Function() ThreadHandler.RunningDownloads = 0)
        Check(Not frm_main.GetDownloadRunning(), "still running")
        ' The file must be absent or shorter than the full 50,000,000 bytes, and the row must be
        ' marked stopped.
        Check(Not File.Exists(frm_main.GetDownloadPath(_session.OLVItemList(0))) OrElse New FileInfo(frm_main.GetDownloadPath(_session.OLVItemList(0))).Length < 50000000, "not stopped")
        Check(_session.OLVItemList(0).StatusText = Global.SFDL.Loader.My.Resources.StringMessages.OLVItemStatusStopped, "status: " & _session.OLVItemList(0).StatusText)
    End Sub

    Public Sub TestDownloadUnpacksArchive()
        ' ServeFiles with no names only makes sure the server and its root exist. The archive is
        ' written straight into the root before ServerSFDL reads its size.
        WriteRar(Path.Combine(ServeFiles(), "paket.rar"), "inhalt.txt", Text.Encoding.UTF8.GetBytes("Hallo Welt"))
        Dim _session As SFDLSession = OpenForDownload("unrar", ServerSFDL("pass", "paket.rar"))
        Dim _extract As String = Path.Combine(_work, "extract")
        ' The UnRAR settings are set after OpenForDownload, which switches UnRAR off.
        SettingsHelper.GetSettings.UnRAREnabled = True
        SettingsHelper.GetSettings.DeleteAfterUnRAR = True
        SettingsHelper.GetSettings.UnRARExtractDirectory = _extract
        RunDownload()
        Dim _archive As String = frm_main.GetDownloadPath(_session.OLVItemList(0))
        Dim _done As String = String.Format(Global.SFDL.Loader.My.Resources.StringMessages.UnRARTaskCompleted, "unrar.sfdl")
        ' Waits until the task list reports the finished extraction for this session, then keeps
        ' pumping messages for one more second before checking the files.
        WaitFor(Function() _form.OLV_Task_List.Objects.Cast(Of AppTask).Any(Function(t) t.StatusText = _done))
        WaitFor(Function() False, 1)
        Check(File.Exists(Path.Combine(_extract, "inhalt.txt")) AndAlso File.ReadAllText(Path.Combine(_extract, "inhalt.txt")) = "Hallo Welt", "not unpacked")
        Check(Not File.Exists(_archive), "archive not deleted")
        Check(_session.OLVItemList(0).Status = OLV_ItemEnums.Status.Unrar, "row: " & _session.OLVItemList(0).Status.ToString)
    End Sub

    Public Sub TestUnRARTriesEachPassword()
        Dim _archive As String = Path.Combine(_work, "geheim.rar")
        WriteRar(_archive, "geheim.txt", Text.Encoding.UTF8.GetBytes("Geheim"), "richtig")
        Dim _info As New UnRARInfo With {.FileName = _archive, .ExtractDirectory = Path.Combine(_work, "geheim")}
        ' The archive opens only with "richtig", the second of three candidates, so DoUnRAR must
        ' succeed and record that password.
        SettingsHelper.GetSettings.UnRARPasswordList = New List(Of String) From {"eins", "richtig", "drei"}
        Check(UnRARHelper.DoUnRAR(_info).Success AndAlso _info.Password = "richtig" AndAlso _info.PasswordFound, "password not found")
        Check(File.ReadAllText(Path.Combine(_work, "geheim", "geheim.txt")) = "Geheim", "not unpacked")
        _info = New UnRARInfo With {.FileName = _archive, .ExtractDirectory = Path.Combine(_work, "geheim2")}
        ' No password in this list fits, so extraction must fail with the no-password error
        ' message.
        SettingsHelper.GetSettings.UnRARPasswordList = New List(Of String) From {"eins", "zwei"}
        Check(Not UnRARHelper.DoUnRAR(_info).Success AndAlso _info.ErrorMessage = Global.SFDL.Loader.My.Resources.StringMessages.UnRARNoPasswordFoundException, "no password fits, yet: " & _info.ErrorMessage)
    End Sub

    ''' <summary>Opens an SFDL file with the packages A, B and C of two files each, alone in the list.</summary>
    Private Function OpenThreePackages() As SFDLSession
        Dim _file As SFDLFile = NewSFDL("127.0.0.1")
        ' NewSFDL's default package is dropped so only A, B and C remain. The rows are then A1,
        ' A2, B1, B2, C1, C2 at indexes 0 to 5.
        _file.Packages.Clear()
        For Each _name In {"A", "B", "C"}
            Dim _package As New FTPPackage With {.Name = _name}
            _package.FileList.Add(New FTPFile With {.FileName = _name & "1.bin", .FileFullPath = "/" & _name & "1.bin", .FileSize = 10})
            _package.FileList.Add(New FTPFile With {.FileName = _name & "2.bin", .FileFullPath = "/" & _name & "2.bin", .FileSize = 10})
            _file.Packages.Add(_package)
        Next
        Return OpenForDownload("packages", _file)
    End Function

    Private Function PackageOrder(ByVal _session As SFDLSession) As String
        ' Orders the rows by their group's sort indicator and keeps each package name at its first
        ' appearance, giving a string such as "BAC".
        Return String.Concat(_session.OLVItemList.OrderBy(Function(i) i.GroupSortIndicator).Select(Function(i) i.PackageName).Distinct)
    End Function

    Public Sub TestRemoveFinishedDownloads()
        Dim _session As SFDLSession = OpenThreePackages()
        ' Rows A1 (done) and A2 (unpacked) must both count as finished, so removing finished
        ' downloads leaves only the four rows of B and C.
        _session.OLVItemList(0).Status = OLV_ItemEnums.Status.Fertig
        _session.OLVItemList(1).Status = OLV_ItemEnums.Status.Unrar
        Using AnswerDialogs("", "Yes")
            _form.AlleFertigenDownloadsEntfernenToolStripMenuItem.PerformClick()
        End Using
        Check(_session.OLVItemList.Count = 4 AndAlso _form.OLV_Download_Items.GetItemCount = 4, "rows left: " & _session.OLVItemList.Count)
    End Sub

    Public Sub TestRemoveAllRefusedWhileDownloadRuns()
        ServeFiles("big.bin")
        Dim _session As SFDLSession = OpenForDownload("running", ServerSFDL("pass", "big.bin"))
        Dim _titles As New List(Of String)
        ' Start is clicked without waiting, so the big download is running when remove-all is
        ' tried; the refusal is answered with OK.
        _form.tbl_start_download.PerformClick()
        Using AnswerDialogs("", "OK", _titles)
            _form.AlleDownloadsEntfernenToolStripMenuItem.PerformClick()
        End Using
        _form.tbl_stop_download.PerformClick()
        ' Stopping and waiting for every download thread leaves the next test with nothing
        ' running.
        WaitFor(Function() ThreadHandler.RunningDownloads = 0)
        Check(_titles.Contains(Global.SFDL.Loader.My.Resources.StringMessages.GeneralErrorTitle), "no refusal shown")
        Check(frm_main.GetSFDLSessionByKey("running.sfdl") IsNot Nothing, "session removed while running")
    End Sub

    Public Sub TestMarkAndUnmarkPackage()
        Dim _session As SFDLSession = OpenThreePackages()
        ' Selecting row 2 (B1) and unmarking its package must uncheck only B1 and B2.
        DirectCast(_form.OLV_Download_Items, ListView).Items.Cast(Of BrightIdeasSoftware.OLVListItem).First(Function(i) i.RowObject Is _session.OLVItemList(2)).Selected = True
        _form.CMS_AlleDateienImDiesemPaketDemakierenToolStripMenuItem.PerformClick()
        Check(_session.OLVItemList.Select(Function(i) i.Checked = CheckState.Checked).SequenceEqual({True, True, False, False, True, True}), "package B not unmarked alone")
        Dim _existing As String = frm_main.GetDownloadPath(_session.OLVItemList(3))
        Directory.CreateDirectory(Path.GetDirectoryName(_existing))
        ' A local copy of B2 exists and the question about existing files is answered No, so
        ' marking the package checks B1 but leaves B2 unchecked.
        File.WriteAllText(_existing, "da")
        Dim _titles As New List(Of String)
        Using AnswerDialogs("", "No", _titles)
            _form.CMS_AlleDateienImDiesemPaketMakierenToolStripMenuItem.PerformClick()
        End Using
        Check(_titles.Contains(Global.SFDL.Loader.My.Resources.StringMessages.MarkAllDownloadPackageItemsExistingFilesQuestionTitle), "not asked")
        Check(_session.OLVItemList(2).Checked = CheckState.Checked AndAlso _session.OLVItemList(3).Checked = CheckState.Unchecked, "existing file marked")
        ' A separate tab page shows the same rows, and row 4 is C1. Its first menu item is clicked
        ' twice: the first click must uncheck C1 and C2, the second check them again.
        Using _host As New Form, _page As New Ctr_TabPage
            _host.Controls.Add(_page)
            _host.Show()
            _page.OLV_Package.SetObjects(_session.OLVItemList)
            DirectCast(_page.OLV_Package, ListView).Items(4).Selected = True
            For Each _expected In {False, True}
                _page.ContextMenuMain.Show(_page, Drawing.Point.Empty)
                _page.ContextMenuMain.Items(0).PerformClick()
                Check(_session.OLVItemList.Select(Function(i) i.Checked = CheckState.Checked).SequenceEqual({True, True, True, False, _expected, _expected}), "stop mark: rows 5 and 6 not " & If(_expected, "checked", "unchecked"))
            Next
        End Using
    End Sub

    Public Sub TestGroupMoverMovesPackage()
        Dim _session As SFDLSession = OpenThreePackages()
        ' Each entry gives the package, the radio button text chosen in the mover dialog, and the
        ' order expected afterwards. Starting from ABC: B up gives BAC, B down gives ABC, A to the
        ' bottom gives BCA, A to the top gives ABC again.
        For Each _move In {({"B", "Nach oben"}, "BAC"), ({"B", "Nach unten"}, "ABC"), ({"A", "Ganz nach unten"}, "BCA"), ({"A", "Ganz nach oben"}, "ABC")}
            ' Groups are keyed by the rows' GroupSortIndicator, so the first row of the package
            ' finds its group. OnGroupTaskClicked is then called directly, as a header click
            ' would.
            Dim _key As Integer = _session.OLVItemList.First(Function(i) i.PackageName = _move.Item1(0)).GroupSortIndicator
            Using AnswerDialogs(_move.Item1(1), "OK")
                _form.OLV_Download_Items.OnGroupTaskClicked(_form.OLV_Download_Items.OLVGroups.First(Function(g) CInt(g.Key) = _key))
            End Using
            Check(PackageOrder(_session) = _move.Item2, _move.Item1(1) & ": " & PackageOrder(_session))
        Next
    End Sub

    Public Sub TestSettingsDialogSavesWithPluginTab()
        Dim _directory As String = Path.Combine(_work, "neu")
        Dim _tabs As New List(Of String)
        ' One timer handles the settings dialog once: it records the tab titles, puts the new
        ' directory into the box showing the current one, and clicks Save. The second timer
        ' answers any OK message that follows.
        Using _edit = OnDialog(Sub(_dialog)
                           Dim _controls = AllControls(_dialog).ToList
                           _tabs.AddRange(_controls.OfType(Of TabPage).Select(Function(t) t.Text))
                           _controls.OfType(Of TextBox).First(Function(t) t.Text = SettingsHelper.GetSettings.DownloadDirectory).Text = _directory
                           _controls.OfType(Of Button).First(Function(b) b.Text = "Speichern").PerformClick()
                       End Sub), _answer = AnswerDialogs("", "OK")
            _form.EinstellungenToolStripMenuItem.PerformClick()
        End Using
        Check(_tabs.Contains("Speedreport Einstellungen"), "no plug-in tab: " & String.Join(",", _tabs))
        ' Reloading from disk shows that the value was saved, not only changed in memory.
        SettingsHelper.LoadSettings()
        Check(SettingsHelper.GetSettings.DownloadDirectory = _directory, "read back: " & SettingsHelper.GetSettings.DownloadDirectory)
    End Sub

    Public Sub TestResetSettingsWritesDefaults()
        ' 42 is saved first so that the reset shows as a return to the default of a new Settings.
        ' The answerer confirms with Yes and closes the notice with OK.
        SettingsHelper.GetSettings.MaxRetry = 42
        SettingsHelper.SaveSettings(SettingsHelper.GetSettings)
        Using AnswerDialogs("", "Yes|OK")
            _form.EinstellungenZurücksetztenToolStripMenuItem.PerformClick()
        End Using
        SettingsHelper.LoadSettings()
        Check(SettingsHelper.GetSettings.MaxRetry = New Settings().MaxRetry, "not reset")
    End Sub

    Private Function SpeedreportPlugin() As Global.SFDL.PluginInterface.PluginInterface.SFDLLoaderPlugin
        ' Single fails unless exactly one loaded plug-in has this name.
        Return PluginHelper.GetPluginConnectorInstance.Plugins.Single(Function(p) p.GetName = "Speedreport Plugin")
    End Function

    Public Sub TestPluginLoadedSkippedWhenDisabledAndReplacedWhenNew()
        Check(SpeedreportPlugin() IsNot Nothing, "plug-in not loaded")
        Dim _dll As String = Path.Combine(PluginHelper.GetPluginsPath, "SFDLSpeedreportPlugin.dll")
        Dim _disabled As String = Path.Combine(_work, "plugins_disabled")
        Directory.CreateDirectory(_disabled)
        File.Copy(_dll, Path.Combine(_disabled, "SFDLSpeedreportPlugin.dll"))
        ' An empty .disabled file beside the copy must keep the new connector from loading it.
        File.Create(Path.Combine(_disabled, "SFDLSpeedreportPlugin.dll.disabled")).Dispose()
        Dim _connector As New Global.SFDL.Core.PluginConnector
        _connector.LoadPlugins(_disabled)
        Check(_connector.Plugins.Count = 0, "disabled plug-in loaded")
        ' A .new copy and a .delete marker are placed beside the installed DLL. Clearing the
        ' helper's private shared connector by reflection makes the next
        ' GetPluginConnectorInstance build and load a new one, which must apply both: one plug-in
        ' loaded, the DLL kept and both extra files gone.
        File.Copy(_dll, _dll & ".new")
        File.Create(_dll & ".delete").Dispose()
        GetType(PluginHelper).GetField("_plugin_connector", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
        Check(PluginHelper.GetPluginConnectorInstance.Plugins.Count = 1, "plug-in not loaded after .new")
        Check(Not File.Exists(_dll & ".new") AndAlso Not File.Exists(_dll & ".delete") AndAlso File.Exists(_dll), ".new not applied")
        Using OnDialog(Sub(_manager)
                           ' The plug-in manager adds the same DLL again from the disabled folder.
                           ' The answerer clicks whichever of No, OK or Open comes first in each
                           ' dialog's controls, so the replacement is declined and no .new file
                           ' may be left.
                           DirectCast(_manager, frm_pluginmanager).OFD_AddPlugin.FileName = Path.Combine(_disabled, "SFDLSpeedreportPlugin.dll")
                           Using AnswerDialogs("", "No|OK|Open")
                               DirectCast(_manager, frm_pluginmanager).cmd_add_plugin.PerformClick()
                           End Using
                           _manager.Close()
                       End Sub)
            _form.PluginManagerToolStripMenuItem.PerformClick()
        End Using
        Check(Not File.Exists(_dll & ".new"), "plug-in staged though its replacement was declined")
    End Sub

    Public Sub TestSpeedreportSettingsSavedAndReadBack()
        Dim _file As String = Path.Combine(Path.GetDirectoryName(SettingsHelper.GetSettingsPath), "settings_speedreportplugin.xml")
        ' With the file deleted, Load must fall back to the defaults, which SaveSettings then
        ' writes: the template containing "Dateninfo: %%SFDL_DESC%%" and the report shown after
        ' download.
        File.Delete(_file)
        SpeedreportPlugin().Load()
        SpeedreportPlugin().SaveSettings()
        Check(File.ReadAllText(_file).Contains("Dateninfo: %%SFDL_DESC%%") AndAlso File.ReadAllText(_file).Contains("<ShowSpeedreportAfterDownload>true<"), "defaults not saved: " & File.ReadAllText(_file))
        ' The same tab controls are edited, saved, cleared and reloaded. The check passes only if
        ' Load fills the controls held in _tab and the name also lands in the XML file.
        Dim _tab = AllControls(SpeedreportPlugin().GetSettingsTab).ToList
        DirectCast(_tab.First(Function(c) c.Name = "chk_show_speedreport"), CheckBox).Checked = True
        _tab.First(Function(c) c.Name = "txt_speed_var_username").Text = "Tester"
        SpeedreportPlugin().SaveSettings()
        _tab.First(Function(c) c.Name = "txt_speed_var_username").Text = ""
        SpeedreportPlugin().Load()
        Check(_tab.First(Function(c) c.Name = "txt_speed_var_username").Text = "Tester", "not read back")
        Check(File.ReadAllText(_file).Contains("Tester"), "not in settings_speedreportplugin.xml")
    End Sub

    Public Sub TestSpeedreportShowsFinishedSession()
        ServeFiles("a.bin")
        OpenForDownload("report", ServerSFDL("pass", "a.bin"))
        ' RunDownload's answerer collects the report dialog's title and rich text, which must
        ' contain NewSFDL's description "Test" after "Dateninfo: ".
        Dim _texts As List(Of String) = RunDownload()
        Check(_texts.Contains("Speedreport"), "no report")
        Check(_texts.Any(Function(t) t.Contains("Dateninfo: Test") AndAlso t.Contains("heruntergeladen")), "report: " & String.Join("|", _texts))
    End Sub

    Public Sub TestSessionsFinishingTogetherReportedOnce()
        ServeFiles("a.bin", "b.bin")
        ' Two sessions with different descriptions and one served file each. Exactly two reports
        ' are expected, one for each description.
        Dim _first As SFDLFile = ServerSFDL("pass", "a.bin"), _second As SFDLFile = ServerSFDL("pass", "b.bin")
        _first.Description = "Erste"
        _second.Description = "Zweite"
        OpenForDownload("first", _first)
        _form.OpenSFDLHelper({WriteSFDL("second.sfdl", _second)}, False, True)
        Dim _texts As New List(Of String)
        Using AnswerDialogs("", "OK", _texts)
            _form.tbl_start_download.PerformClick()
            Do ' both end before the window handles either
                Threading.Thread.Sleep(500)
            Loop While ThreadHandler.RunningDownloads > 0
            Threading.Thread.Sleep(500)
            WaitFor(Function() Not frm_main.GetDownloadRunning())
        End Using
        Dim _reports As List(Of String) = _texts.Where(Function(t) t.Contains("Dateninfo")).ToList
        Check(_reports.Count = 2 AndAlso _reports.Any(Function(t) t.Contains("Dateninfo: Erste")) AndAlso _reports.Any(Function(t) t.Contains("Dateninfo: Zweite")), "reports: " & String.Join("|", _reports))
    End Sub

    Public Sub TestInstantVideoListsOnlyVideos()
        ' Only the .mkv row is expected, listed by its download path. Nothing is downloaded in
        ' this test.
        Dim _session As SFDLSession = OpenForDownload("video", NewSFDL("127.0.0.1", "film.mkv", "info.txt"))
        Dim _listed As New List(Of String)
        Using OnDialog(Sub(_dialog)
                           ' Single fails if the dialog holds more than one list box.
                           _listed.AddRange(AllControls(_dialog).OfType(Of ListBox).Single.Items.Cast(Of String))
                           _dialog.Close()
                       End Sub)
            _form.cmd_instantvideo.PerformClick()
        End Using
        Check(_listed.SequenceEqual({frm_main.GetDownloadPath(_session.OLVItemList(0))}), "listed: " & String.Join(",", _listed))
    End Sub

End Module
