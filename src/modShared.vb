Module modShared
    ' Purpose : Members shared by the program: the data folder, the error message, the IN USE marker,
    ' file helpers, the password encryption and the tracker data that Tracker Monitor writes.
    ' Each helper takes strCalledFrom first; on an exception it adds "strCalledFrom: message" to
    ' strError and returns False.

    ''' <summary>The folder the program runs in (the data folder), with a trailing "\".</summary>
    Public strCurrentDirectory As String = Directory.GetCurrentDirectory & "\"
    ''' <summary>The message tmrError shows and logs; "" when none.</summary>
    Public strError As String = ""
    ''' <summary>This program's IN USE marker file name; "" until edit mode sets it.</summary>
    Public strIDENTIFIER As String = ""
    ''' <summary>The tracker units (sub-folders holding Fields.txt), each followed by a tab.</summary>
    Public strAllUnits As String = ""
    ''' <summary>Every entry of the units' common-names files, each followed by a tab.</summary>
    Public strAllCommonNames As String = ""
    ''' <summary>The tracker-line folders of the units, as "unit\line".</summary>
    Public strAllTrackerLines As New List(Of String)

    Private Const COMMONNAMESFILE As String = "CommonNames.txt"
    Private Const DATEPATHFORMAT As String = "yyyyMMdd"
    Private Const TIMESTAMPFORMAT As String = "yyyyMMddHHmmss"
    ' AES key of the password line in Alerts.txt: the same on every machine that reads the file.
    Private ReadOnly bytKey() As Byte = {&H5A, &H1C, &H93, &H2E, &H77, &HB0, &H4D, &HE8, &H31, &H6F, &HA2, &H0B, &HD4, &H58, &H9E, &H27,
                                         &HC3, &H12, &H8A, &H65, &HF9, &H3B, &H40, &HDE, &H07, &H96, &H2C, &H71, &HBF, &H54, &HE3, &H1A}

    Private Function AddError(strCalledFrom As String, ex As Exception) As Boolean
        strError &= strCalledFrom & ": " & ex.Message & vbNewLine
        Return False
    End Function

    Public Function InUseFileCreate(strCalledFrom As String) As Boolean
        Try
            If strIDENTIFIER <> "" AndAlso Not File.Exists(strCurrentDirectory & strIDENTIFIER) Then
                File.WriteAllText(strCurrentDirectory & strIDENTIFIER, Now() & vbNewLine)
            End If
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Public Function InUseFileDelete(strCalledFrom As String) As Boolean
        Try
            If strIDENTIFIER <> "" Then File.Delete(strCurrentDirectory & strIDENTIFIER)
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>
    ''' The names (without path) of the files in strPath that match strPattern, in name order, each
    ''' followed by a tab.
    ''' </summary>
    Public Function GetFilesWithSearch(strCalledFrom As String, strPath As String, strPattern As String, ByRef strList As String) As Boolean
        Try
            strList = JoinNames(Directory.GetFiles(strPath, strPattern))
            Return True
        Catch ex As Exception
            strList = ""
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>The names of the sub-folders of strPath, in name order, each followed by a tab.</summary>
    Public Function GetDirectories(strCalledFrom As String, strPath As String, ByRef strList As String) As Boolean
        Try
            strList = JoinNames(Directory.GetDirectories(strPath))
            Return True
        Catch ex As Exception
            strList = ""
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Private Function JoinNames(strPaths() As String) As String
        Dim strNames() As String = Array.ConvertAll(strPaths, Function(s) Path.GetFileName(s))
        Array.Sort(strNames, StringComparer.OrdinalIgnoreCase)
        Return String.Concat(Array.ConvertAll(strNames, Function(s) s & vbTab))
    End Function

    Public Function DeleteFiles(strCalledFrom As String, strPath As String, strPattern As String) As Boolean
        Try
            For Each strFile In Directory.GetFiles(strPath, strPattern)
                File.Delete(strFile)
            Next 'strFile
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Public Function ReadFile(strCalledFrom As String, strPath As String, ByRef strText As String) As Boolean
        Try
            strText = File.ReadAllText(strPath)
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Public Function GetFileLength(strCalledFrom As String, strPath As String, ByRef lngLength As Long) As Boolean
        Try
            lngLength = New FileInfo(strPath).Length
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>
    ''' Encrypts the password line of Alerts.txt: Base64 of a random IV followed by the AES cipher
    ''' text, so the line is never empty, not even for an empty password.
    ''' </summary>
    Public Function EncryptString(strCalledFrom As String, strIn As String, ByRef strOut As String) As Boolean
        Try
            Using AesCrypto As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
                AesCrypto.Key = bytKey
                AesCrypto.GenerateIV()
                Dim bytIn() As Byte = Text.Encoding.UTF8.GetBytes(strIn)
                Dim bytCipher() As Byte = AesCrypto.CreateEncryptor().TransformFinalBlock(bytIn, 0, bytIn.Length)
                strOut = Convert.ToBase64String(AesCrypto.IV.Concat(bytCipher).ToArray())
            End Using
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Public Function DecryptString(strCalledFrom As String, strIn As String, ByRef strOut As String) As Boolean
        Try
            Dim bytIn() As Byte = Convert.FromBase64String(strIn)
            Using AesCrypto As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
                AesCrypto.Key = bytKey
                AesCrypto.IV = bytIn.Take(16).ToArray()
                strOut = Text.Encoding.UTF8.GetString(AesCrypto.CreateDecryptor().TransformFinalBlock(bytIn, 16, bytIn.Length - 16))
            End Using
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>Waits intSeconds seconds while the window stays responsive.</summary>
    Public Function Delay(strCalledFrom As String, intSeconds As Integer) As Boolean
        Dim dteEnd As Date = Now().AddSeconds(intSeconds)
        Try
            Do While Now() < dteEnd
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            Loop
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>The titles of the running processes' shown main windows, tab-separated.</summary>
    Public Function GetProcessWindowTitles(strCalledFrom As String, ByRef strTitles As String) As Boolean
        Try
            strTitles = ""
            For Each ProcessItem In Process.GetProcesses()
                If ProcessItem.MainWindowHandle <> IntPtr.Zero AndAlso ProcessItem.MainWindowTitle <> "" Then
                    strTitles &= ProcessItem.MainWindowTitle & vbTab
                End If
            Next 'ProcessItem
            ' Under Mono on X, Process gives no window titles; the X server's shown windows do.
            If strTitles = "" AndAlso Environment.OSVersion.Platform = PlatformID.Unix Then
                Dim ptrDisplay As IntPtr = XOpenDisplay(IntPtr.Zero)
                If ptrDisplay <> IntPtr.Zero Then
                    strTitles = GetXWindowTitles(ptrDisplay, XDefaultRootWindow(ptrDisplay))
                    XCloseDisplay(ptrDisplay)
                End If
            End If
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    Private Structure structXWindowAttributes
        Dim x, y, width, height, border_width, depth As Integer
        Dim visual, root As IntPtr
        Dim [class], bit_gravity, win_gravity, backing_store As Integer
        Dim backing_planes, backing_pixel As IntPtr
        Dim save_under As Integer
        Dim colormap As IntPtr
        Dim map_installed, map_state As Integer
        Dim all_event_masks, your_event_mask, do_not_propagate_mask As IntPtr
        Dim override_redirect As Integer
        Dim screen As IntPtr
    End Structure

    Private Declare Function XOpenDisplay Lib "libX11.so.6" (ptrName As IntPtr) As IntPtr
    Private Declare Function XDefaultRootWindow Lib "libX11.so.6" (ptrDisplay As IntPtr) As IntPtr
    Private Declare Function XQueryTree Lib "libX11.so.6" (ptrDisplay As IntPtr, ptrWindow As IntPtr, ByRef ptrRoot As IntPtr, ByRef ptrParent As IntPtr, ByRef ptrChildren As IntPtr, ByRef intCount As Integer) As Integer
    Private Declare Function XGetWindowAttributes Lib "libX11.so.6" (ptrDisplay As IntPtr, ptrWindow As IntPtr, ByRef Attributes As structXWindowAttributes) As Integer
    Private Declare Function XFetchName Lib "libX11.so.6" (ptrDisplay As IntPtr, ptrWindow As IntPtr, ByRef ptrName As IntPtr) As Integer
    Private Declare Function XFree Lib "libX11.so.6" (ptrData As IntPtr) As Integer
    Private Declare Function XCloseDisplay Lib "libX11.so.6" (ptrDisplay As IntPtr) As Integer

    ''' <summary>
    ''' The titles of the shown (map_state IsViewable) children of ptrWindow, each followed by a tab. An
    ''' untitled one, such as a window manager's frame, is searched for the titled window inside it.
    ''' </summary>
    Private Function GetXWindowTitles(ptrDisplay As IntPtr, ptrWindow As IntPtr) As String
        Dim ptrRoot, ptrParent, ptrChildren, ptrChild, ptrName As IntPtr
        Dim intCount As Integer
        Dim Attributes As New structXWindowAttributes
        Dim strTitles As String = ""
        If XQueryTree(ptrDisplay, ptrWindow, ptrRoot, ptrParent, ptrChildren, intCount) = 0 Then Return ""
        For intI = 0 To intCount - 1
            ptrChild = Runtime.InteropServices.Marshal.ReadIntPtr(ptrChildren, intI * IntPtr.Size)
            If XGetWindowAttributes(ptrDisplay, ptrChild, Attributes) <> 0 AndAlso Attributes.map_state = 2 Then
                If XFetchName(ptrDisplay, ptrChild, ptrName) <> 0 AndAlso ptrName <> IntPtr.Zero Then
                    strTitles &= Runtime.InteropServices.Marshal.PtrToStringAnsi(ptrName) & vbTab
                    XFree(ptrName)
                Else
                    strTitles &= GetXWindowTitles(ptrDisplay, ptrChild)
                End If
            End If
        Next 'intI
        If ptrChildren <> IntPtr.Zero Then XFree(ptrChildren)
        Return strTitles
    End Function

    ''' <summary>strAllUnits = the sub-folders of strPath that hold Fields.txt, each followed by a tab.</summary>
    Public Function GetAllTrackerUnits(strCalledFrom As String, strPath As String) As Boolean
        Dim strList As String = ""
        strAllUnits = ""
        If Not GetDirectories(strCalledFrom, strPath, strList) Then Return False
        For Each strUnit In strList.Split(vbTab)
            If strUnit <> "" AndAlso File.Exists(strPath & strUnit & "\Fields.txt") Then strAllUnits &= strUnit & vbTab
        Next 'strUnit
        Return True
    End Function

    ''' <summary>
    ''' strAllTrackerLines = the tracker-line folders of the units, named "[" + 7 characters + "]@…",
    ''' as "unit\line".
    ''' </summary>
    Public Function GetAllTrackerLines(strCalledFrom As String, strPath As String, strAllUnits As String) As Boolean
        Dim strList As String = ""
        strAllTrackerLines.Clear()
        For Each strUnit In strAllUnits.Split(vbTab)
            If strUnit <> "" Then
                If Not GetDirectories(strCalledFrom, strPath & strUnit & "\", strList) Then Return False
                For Each strLine In strList.Split(vbTab)
                    If strLine Like "[[]???????]@*" Then strAllTrackerLines.Add(strUnit & "\" & strLine)
                Next 'strLine
            End If
        Next 'strUnit
        Return True
    End Function

    ''' <summary>
    ''' strAllCommonNames = every line of each unit's CommonNames.txt, each followed by a tab. An entry
    ''' begins with the key that a line's Snapshot.txt holds first, e.g. "[0000001] --> Press 1".
    ''' </summary>
    Public Function GetAllTrackerCommonNames(strCalledFrom As String, strPath As String, strAllUnits As String) As Boolean
        Dim strText As String = ""
        strAllCommonNames = ""
        For Each strUnit In strAllUnits.Split(vbTab)
            If strUnit <> "" AndAlso File.Exists(strPath & strUnit & "\" & COMMONNAMESFILE) Then
                If Not ReadFile(strCalledFrom, strPath & strUnit & "\" & COMMONNAMESFILE, strText) Then Return False
                For Each strEntry In strText.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries)
                    If strEntry.Trim() <> "" Then strAllCommonNames &= strEntry & vbTab
                Next 'strEntry
            End If
        Next 'strUnit
        Return True
    End Function

    ''' <summary>The name of a tracker line's folder for the day of dteDate.</summary>
    Public Function DatePathByDate(strCalledFrom As String, dteDate As Date, ByRef strPath As String) As Boolean
        strPath = dteDate.ToString(DATEPATHFORMAT, Globalization.CultureInfo.InvariantCulture)
        Return True
    End Function

    ''' <summary>The timestamp that begins an ALERT file name, up to its first space.</summary>
    Public Function ExtractTimestampPrefix(strCalledFrom As String, strName As String, ByRef strTimestamp As String) As Boolean
        strTimestamp = strName.Split(" "c)(0)
        Return True
    End Function

    Public Function ConvertTimestampToDate(strCalledFrom As String, strTimestamp As String, ByRef dteDate As Date) As Boolean
        Try
            dteDate = Date.ParseExact(strTimestamp, TIMESTAMPFORMAT, Globalization.CultureInfo.InvariantCulture)
            Return True
        Catch ex As Exception
            Return AddError(strCalledFrom, ex)
        End Try
    End Function

    ''' <summary>Sorts a tab-separated list of ALERT file names by their timestamps.</summary>
    Public Function SortFiles(strCalledFrom As String, strList As String, bolDescending As Boolean, ByRef strSorted As String) As Boolean
        Dim strTimestamp As String = ""
        Dim strNames As IEnumerable(Of String) = strList.Split({vbTab}, StringSplitOptions.RemoveEmptyEntries)
        Dim KeyOf As Func(Of String, String) = Function(s)
                                                   ExtractTimestampPrefix(strCalledFrom, s, strTimestamp)
                                                   Return strTimestamp
                                               End Function
        strNames = If(bolDescending, strNames.OrderByDescending(KeyOf, StringComparer.Ordinal), strNames.OrderBy(KeyOf, StringComparer.Ordinal))
        strSorted = String.Concat(strNames.Select(Function(s) s & vbTab))
        Return True
    End Function

End Module
