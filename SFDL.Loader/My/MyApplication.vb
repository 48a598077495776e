Imports System.IO
Imports SFDL.Core
Imports SFDL.Logging

Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' With this set, a second launch raises StartupNextInstance in the running instance
            ' instead of running Startup again.
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frm_main
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            For Each command As String In e.CommandLine

                ' The match is a case-insensitive prefix, so "/LOG" and "/logfile" both match, and
                ' InitialFileLog runs once for each matching argument.
                If command.ToLower.StartsWith("/log") Then
                    _logger.InitialFileLog()
                End If

            Next

            SettingsHelper.LoadSettings()

        End Sub

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            Try

                Dim paths As New List(Of String)

                For Each command As String In e.CommandLine

                    Try

                        ' This prefix check is case-sensitive, unlike the "/log" check.
                        If command.StartsWith("sfdl://") Then

                            ' The link is replaced by the plugin's result, and a null or empty
                            ' result means no plugin handled it.
                            command = ProgressClicknLoadPlugins(command)

                            If String.IsNullOrEmpty(command) Then
                                ' Jumps to the PluginNotFoundException handler, which only logs,
                                ' so no message box appears for an unhandled link.
                                Throw New PluginNotFoundException
                            Else

                                If Not File.Exists(command) Then Continue For

                                paths.Add(command)

                                ' Skips the plain-file check below, so a resolved path is never
                                ' added twice.
                                Continue For

                            End If

                        End If

                        If File.Exists(command) Then

                            paths.Add(command)

                        End If

                    Catch ex2 As PluginNotFoundException

                        _logger.WriteLog("Form Main - Load", "Kein passendes ClicknLoad Plugin gefunden!", LogType.ERROR)

                    Catch ex As Exception

                        _logger.WriteLog("Form Main - Load", "Konnte Startparameter nicht verarbeiten! - " & ex.Message, LogType.WARNING)

                        MessageBox.Show("Fehler" & vbCrLf & _
                                          "Fehlermeldung: " & ex.Message, _
                                          "Fehler", _
                                          MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End Try


                Next

                ' This call still happens when no argument produced a file, passing an empty
                ' array.
                frm_main.OpenSFDLHelper(paths.ToArray, False, False)

            Catch ex As Exception

                MessageBox.Show("Fehler" & vbCrLf & _
                                  "Fehlermeldung: " & ex.Message, _
                                  "Fehler", _
                                  MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try

        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException

        End Sub
    End Class

End Namespace
