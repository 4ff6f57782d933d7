' Stand-in for the handheld's network tool NetworkConfig.exe, which frmConnections runs from
' \Program Files\DALSALORApps\NetworkConfig\ to apply the chosen Wi-Fi type: it appends the
' arguments it was given, one line a run, to NetworkConfig.log beside itself there and exits.
' The folder is named as the device path (MONO_IOMAP=all), since Mono started from that
' backslash path gives this program the working folder as its base folder.
Module NetworkConfig

    Sub Main(ByVal args As String())
        System.IO.File.AppendAllText("\Program Files\DALSALORApps\NetworkConfig\NetworkConfig.log", String.Join(" ", args) & vbLf)
    End Sub
End Module
