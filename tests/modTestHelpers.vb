<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Helpers shared by the tests: a fresh data folder to run in, and waiting while the form's timers run.
''' </summary>
Module modTestHelpers

    Function NewDataFolder() As String
        Dim strFolder As String = Path.Combine(Path.GetTempPath(), "TrackerAlertsTest" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(strFolder)
        Directory.SetCurrentDirectory(strFolder)
        strCurrentDirectory = Directory.GetCurrentDirectory & "\"
        strError = "" : strIDENTIFIER = ""
        Return strFolder
    End Function

    ''' <summary>Pumps the window's messages until Condition holds; False after intSeconds.</summary>
    Function WaitFor(Condition As Func(Of Boolean), Optional intSeconds As Integer = 10) As Boolean
        Dim dteEnd As Date = Now.AddSeconds(intSeconds)
        Do Until Condition()
            If Now > dteEnd Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function

    Function ShowForm() As frmMain
        Dim frm As New frmMain
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    ''' <summary>A unit "Unit1" whose Fields.txt offers two ALERT lines, and an Alerts.txt with one subscription.</summary>
    Sub WriteUnitAndAlerts(strFolder As String)
        Dim strPassword As String = ""
        Directory.CreateDirectory(Path.Combine(strFolder, "Unit1"))
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "Fields.txt"), "Line1=ALERT Door open" & vbCrLf & "Line2=Count" & vbCrLf & "Line3=ALERT Belt stopped" & vbCrLf)
        EncryptString("test", "secret", strPassword)
        File.WriteAllText(Path.Combine(strFolder, "Alerts.txt"), "127.0.0.1" & vbCrLf & "2525" & vbCrLf & "False" & vbCrLf & "ops@example.com" & vbCrLf & strPassword & vbCrLf & vbCrLf &
                          "boss@example.com /Unit1 ALERT Door open /Mon Tue @0830 /Mon Tue @1700" & vbCrLf)
    End Sub

    ''' <summary>Tracker Monitor's stand-in, started in the data folder, once its window is shown.</summary>
    Function StartTrackerMonitor(strFolder As String) As Process
        Dim strTitles As String = ""
        Dim TrackerMonitor As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "TrackerMonitor.exe") & """") With {.WorkingDirectory = strFolder, .UseShellExecute = False})
        Assert.True(WaitFor(Function() GetProcessWindowTitles("test", strTitles) AndAlso strTitles.Contains("Tracker Monitor v") AndAlso Directory.GetFiles(strFolder, "IN USE- Tracker Monitor*").Length = 1, 30))
        Return TrackerMonitor
    End Function

    ''' <summary>The local SMTP server (Debian's python3-aiosmtpd), storing mails in the maildir strMaildir; returns its port.</summary>
    Function StartSmtpServer(strMaildir As String, ByRef SmtpServer As Process) As Integer
        Dim Listener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        Listener.Start()
        Dim intPort As Integer = CType(Listener.LocalEndpoint, Net.IPEndPoint).Port
        Listener.Stop()
        SmtpServer = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m aiosmtpd -n -l 127.0.0.1:" & intPort & " -c aiosmtpd.handlers.Mailbox """ & strMaildir & """") With {.UseShellExecute = False})
        Assert.True(WaitFor(Function()
                                Try
                                    Using Client As New Net.Sockets.TcpClient("127.0.0.1", intPort)
                                    End Using
                                    Return True
                                Catch ex As Exception
                                    Return False
                                End Try
                            End Function, 30))
        Return intPort
    End Function

End Module
