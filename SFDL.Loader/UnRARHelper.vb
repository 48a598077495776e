' Drives an outside unpacker process for RAR archives. UnRARExecutableExists checks that the
' configured program can be found, GetFirstVolumes chooses the archives to start from, and DoUnRAR
' runs the program for one archive. DoUnRAR tries passwords until a run exits with code 0 and
' reports the outcome through the UnRARInfo it is given and the DoUnRARResult it returns.
Imports System.Text.RegularExpressions

''' <summary>Unpacks RAR archives with the outside unpacker the settings name (command line: -f -o dir [-p password] archive).</summary>
Public Module UnRARHelper

    Public Function UnRARExecutableExists() As Boolean
        Dim _executable As String = SettingsHelper.GetSettings.UnRARExecutable
        ' A rooted path is checked as given; a bare name is looked for in each PATH folder as is
        ' and with .exe, so unar also matches unar.exe.
        If Path.IsPathRooted(_executable) Then Return File.Exists(_executable)
        Return Environment.GetEnvironmentVariable("PATH").Split(Path.PathSeparator).Any(Function(d) File.Exists(Path.Combine(d, _executable)) OrElse File.Exists(Path.Combine(d, _executable & ".exe")))
    End Function

    ''' <summary>The archives to unpack: every .rar except the second and later parts of a .partN.rar set.</summary>
    Public Function GetFirstVolumes(ByVal _directory As String) As List(Of String)
        Return Directory.GetFiles(_directory, "*.rar", SearchOption.AllDirectories).Where(Function(f)
                                                                                              ' Example: film.part01.rar parses to 1 and is kept,
                                                                                              ' film.part02.rar is dropped, and film.rar has no
                                                                                              ' part number and is kept.
                                                                                              Dim _part As Match = Regex.Match(f, "\.part(\d+)\.rar$", RegexOptions.IgnoreCase)
                                                                                              Return Not _part.Success OrElse Integer.Parse(_part.Groups(1).Value) = 1
                                                                                          End Function).OrderBy(Function(f) f).ToList
    End Function

    ''' <summary>Unpacks one archive set, first without a password, then with each password of the settings.</summary>
    Friend Function DoUnRAR(ByVal _info As UnRARInfo) As DoUnRARResult
        Dim _result As New DoUnRARResult
        If Not File.Exists(_info.FileName) Then Throw New FileNotFoundException(My.Resources.StringMessages.UnRARFileMissingException, _info.FileName)
        ' For a .partN.rar name, VolumeFileName gets every file of that set in the same folder,
        ' not just the first volume.
        Dim _set As Match = Regex.Match(_info.FileName, "^(.*)\.part\d+\.rar$", RegexOptions.IgnoreCase)
        If _set.Success Then
            _result.VolumeFileName.AddRange(Directory.GetFiles(Path.GetDirectoryName(_info.FileName), Path.GetFileName(_set.Groups(1).Value) & ".part*.rar"))
        Else
            _result.VolumeFileName.Add(_info.FileName)
        End If
        ' The empty entry comes first, so an archive without a password never touches the list;
        ' each try starts a new process.
        For Each _password In {String.Empty}.Concat(SettingsHelper.GetSettings.UnRARPasswordList)
            ' Example: extract folder C:\out, password abc and archive a.rar give -f -o "C:\out"
            ' -p "abc" "a.rar"; without a password the -p part is left out.
            Dim _arguments As String = String.Format("-f -o ""{0}"" {1}""{2}""", _info.ExtractDirectory, If(_password = String.Empty, String.Empty, "-p """ & _password & """ "), _info.FileName)
            Using _process As Process = Process.Start(New ProcessStartInfo(SettingsHelper.GetSettings.UnRARExecutable, _arguments) With {.UseShellExecute = False, .CreateNoWindow = True, .RedirectStandardInput = True, .RedirectStandardOutput = True})
                ' Closing standard input makes any prompt read end-of-input instead of waiting,
                ' and reading standard output to the end before WaitForExit keeps a full pipe from
                ' stalling the process.
                _process.StandardInput.Close()
                _process.StandardOutput.ReadToEnd()
                _process.WaitForExit()
                If _process.ExitCode = 0 Then
                    _info.Password = _password
                    ' An archive that opened without a password leaves Password empty and both
                    ' flags False.
                    _info.PasswordRequired = _password <> String.Empty
                    _info.PasswordFound = _info.PasswordRequired
                    _result.Success = True
                    Return _result
                End If
            End Using
        Next
        ' Reached when every try exited non-zero, for any reason, so the result keeps Success
        ' False.
        _info.ErrorOccured = True
        _info.ErrorMessage = My.Resources.StringMessages.UnRARNoPasswordFoundException
        Return _result
    End Function

End Module
