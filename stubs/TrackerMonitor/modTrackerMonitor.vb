' Stand-in for Tracker Monitor, another program that can't be had here: one window titled
' "Tracker Monitor v" & its version that, while shown, keeps the marker
' "IN USE- Tracker Monitor by <machine> (<user>).txt" in the folder it was started in, and removes it
' when closed. Nothing more.
Module modTrackerMonitor

    Sub Main()
        Dim strMarker As String = Path.Combine(Directory.GetCurrentDirectory(), "IN USE- Tracker Monitor by " & Environment.MachineName & " (" & Environment.UserName & ").txt")
        Dim frmMonitor As New Form With {.Text = "Tracker Monitor v" & Application.ProductVersion}
        AddHandler frmMonitor.Shown, Sub() File.WriteAllText(strMarker, "")
        AddHandler frmMonitor.FormClosed, Sub() File.Delete(strMarker)
        Application.Run(frmMonitor)
    End Sub

End Module
