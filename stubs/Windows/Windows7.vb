' Stand-in für Windows 7: gibt My.Computer.Info.OSFullName als Windows 7 aus, damit
' ProgMain.ReadSystemInfos das Programm nicht beendet. Alles andere bleibt die Laufzeit.
' Wird nur auf anderen Systemen als Windows in das Programm kompiliert.
Namespace My

    Partial Friend Class MyComputer
        Public Shadows ReadOnly Property Info As New Windows7Info
    End Class

    Friend Class Windows7Info
        Public ReadOnly Property OSFullName As String = "Microsoft Windows 7 Professional"
    End Class

End Namespace
