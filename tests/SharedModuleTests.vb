''' <summary>
''' Calls the shared module's helpers directly. It covers password round trips, error reporting into
''' strError under the caller's name, and timestamp sorting of ALERT names. It also covers
''' tab-terminated file and folder lists and the discovery of units, tracker lines and common names.
''' Tests that leave strError set clear it, so later tests start without a stale message.
''' </summary>
Public Class SharedModuleTests

    <Fact>
    Sub PasswordsRoundTripAndAnEmptyPasswordStillGivesALine()
        Dim strLine As String = "", strPassword As String = "x"
        ' The line holds the 16-byte IV plus one padded AES block, so even an empty password gives
        ' non-empty text.
        Assert.True(EncryptString("test", "", strLine))
        Assert.NotEqual("", strLine)
        Assert.True(DecryptString("test", strLine, strPassword))
        Assert.Equal("", strPassword)
        ' Non-ASCII letters and " /" survive because the text is UTF-8 encoded before encryption
        ' and the result is Base64.
        Assert.True(EncryptString("test", "pässwörd /x", strLine))
        Assert.DoesNotContain("pässwörd", strLine)
        Assert.True(DecryptString("test", strLine, strPassword))
        Assert.Equal("pässwörd /x", strPassword)
    End Sub

    <Fact>
    Sub ABadPasswordLineIsReportedToTheCaller()
        Dim strPassword As String = ""
        strError = ""
        ' Invalid Base64 throws inside DecryptString. The helper catches it, adds "caller:
        ' message" to strError and returns False.
        Assert.False(DecryptString("frmMain.EditAlerts", "not base64!", strPassword))
        Assert.StartsWith("frmMain.EditAlerts: ", strError)
        strError = ""
    End Sub

    <Fact>
    Sub AlertFilesSortByTheirTimestamps()
        Dim strSorted As String = ""
        ' Leading, doubled and trailing tabs give empty entries, which SortFiles drops. The rest
        ' sort ordinally by the text before the first space, so 20261214235959 comes before
        ' 20261215000000.
        Dim strList As String = vbTab & "20261215093000 Unit2 ALERT B*x" & vbTab & "20261214235959 Unit1 ALERT A*y" & vbTab & vbTab & "20261215000000 Unit1 ALERT C*z" & vbTab
        SortFiles("test", strList, False, strSorted)
        Assert.Equal("20261214235959 Unit1 ALERT A*y" & vbTab & "20261215000000 Unit1 ALERT C*z" & vbTab & "20261215093000 Unit2 ALERT B*x" & vbTab, strSorted)
        SortFiles("test", strList, True, strSorted)
        Assert.StartsWith("20261215093000 Unit2", strSorted)
        Dim dteDate As Date
        Assert.True(ConvertTimestampToDate("test", "20261214235959", dteDate))
        Assert.Equal(New Date(2026, 12, 14, 23, 59, 59), dteDate)
    End Sub

    <Fact>
    Sub FileListsAreNamesInOrderEachFollowedByATab()
        Dim strFolder As String = NewDataFolder()
        Dim strList As String = ""
        For Each strName In {"b ALERT 2.txt", "a ALERT 1.txt", "Snapshot.txt"}
            File.WriteAllText(Path.Combine(strFolder, strName), "")
        Next
        Directory.CreateDirectory(Path.Combine(strFolder, "Unit1"))
        ' Only names containing " ALERT " match, so Snapshot.txt stays out; the names come back
        ' sorted, each followed by a tab.
        Assert.True(GetFilesWithSearch("test", strCurrentDirectory, "* ALERT *", strList))
        Assert.Equal("a ALERT 1.txt" & vbTab & "b ALERT 2.txt" & vbTab, strList)
        Assert.True(GetDirectories("test", strCurrentDirectory, strList))
        Assert.Equal("Unit1" & vbTab, strList)
        Assert.True(DeleteFiles("test", strCurrentDirectory, "* ALERT *"))
        Assert.Equal({"Snapshot.txt"}, Directory.GetFiles(strFolder).Select(Function(s) Path.GetFileName(s)))
        ' A missing folder makes GetDirectories fail, empty the list and add a message to
        ' strError.
        Assert.False(GetDirectories("test", strCurrentDirectory & "missing\", strList))
        Assert.Equal("", strList)
        strError = ""
    End Sub

    <Fact>
    Sub TrackerDataIsReadFromUnitsWithFieldsTxt()
        Dim strFolder As String = NewDataFolder()
        Directory.CreateDirectory(Path.Combine(strFolder, "Unit1", "[0000001]@Press"))
        ' [0000002] lacks the "@" part the pattern requires and NoUnit has no Fields.txt, so only
        ' [0000001]@Press is found.
        Directory.CreateDirectory(Path.Combine(strFolder, "Unit1", "[0000002]"))
        Directory.CreateDirectory(Path.Combine(strFolder, "NoUnit", "[0000003]@Saw"))
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "Fields.txt"), "")
        ' The blank line between the entries is dropped by the split.
        File.WriteAllText(Path.Combine(strFolder, "Unit1", "CommonNames.txt"), "[0000001] --> Press 1" & vbCrLf & vbCrLf & "[0000002] --> Press 2" & vbCrLf)
        GetAllTrackerUnits("test", strCurrentDirectory)
        Assert.Equal("Unit1" & vbTab, strAllUnits)
        GetAllTrackerLines("test", strCurrentDirectory, strAllUnits)
        Assert.Equal({"Unit1\[0000001]@Press"}, strAllTrackerLines)
        GetAllTrackerCommonNames("test", strCurrentDirectory, strAllUnits)
        Assert.Equal("[0000001] --> Press 1" & vbTab & "[0000002] --> Press 2" & vbTab, strAllCommonNames)
    End Sub

End Class
