Imports System.Reflection
Imports SFDL.LegacyFile
Imports SFDL.LoaderExtensions

''' <summary>Runs every Public Sub named Test* and prints the count of passed and failed tests.</summary>
Module Program

    Private _work As String = Path.Combine(Path.GetTempPath, "sfdl_tests_" & Process.GetCurrentProcess.Id)
    Private _form As frm_main

    Function Main() As Integer
        Directory.CreateDirectory(_work)
        SettingsHelper.LoadSettings()
        _form = New frm_main
        _form.Show()
        Application.DoEvents()
        Dim _passed As Integer, _failed As Integer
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
        _form.Dispose()
        Console.WriteLine(String.Format("{0} passed, {1} failed", _passed, _failed))
        Return If(_failed = 0, 0, 1)
    End Function

    Private Sub Check(ByVal _condition As Boolean, ByVal _message As String)
        If Not _condition Then Throw New Exception(_message)
    End Sub

    Private Function WriteSFDL(ByVal _name As String, ByVal _file As SFDLFile) As String
        Dim _path As String = Path.Combine(_work, _name)
        Call New SFDL.Core.Tools().XMLSerialize(_file, _path)
        Return _path
    End Function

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

    Public Sub TestStartShowsMainWindowWithMenus()
        Dim _menus = _form.MainMenu.Items.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToList
        Check(_form.Visible, "frm_main not shown")
        Check(_menus.SequenceEqual({"Datei", "Bearbeiten", "Extras", "Hilfe"}), "menus: " & String.Join(",", _menus))
        Check(_form.OLV_Download_Items.GetItemCount = 0, "download list not empty")
    End Sub

    Public Sub TestOpenPlainSFDLFillsListByPackage()
        _form.OpenSFDLHelper({WriteSFDL("plain.sfdl", NewSFDL("127.0.0.1", "a.bin", "b.bin"))}, False, True)
        Dim _session As SFDLSession = frm_main.GetSFDLSessionByKey("plain.sfdl")
        Check(_session IsNot Nothing, "no session")
        Check(_session.OLVItemList.Count = 2, "items: " & _session.OLVItemList.Count)
        Check(_session.OLVItemList.All(Function(i) i.PackageName = "Paket" AndAlso i.Status = OLV_ItemEnums.Status.Wartend), "package/status")
    End Sub

    Public Sub TestOpenBrokenFileAddsNoSession()
        Dim _path As String = Path.Combine(_work, "broken.sfdl")
        File.WriteAllText(_path, "kein SFDL")
        _form.OpenSFDLHelper({_path}, False, True)
        Check(frm_main.GetSFDLSessionByKey("broken.sfdl") Is Nothing, "broken file opened")
    End Sub

End Module
