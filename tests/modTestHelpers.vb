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

End Module
