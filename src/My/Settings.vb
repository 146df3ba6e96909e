Namespace My

    ''' <summary>
    ''' Eine Umgebungsvariable ZALRIVIK_&lt;Name&gt; ersetzt die gespeicherte Einstellung, so kann ein
    ''' Lauf z.B. die Geräteadressen auf 127.0.0.1 richten (ZALRIVIK_IP_Multicast=127.0.0.1).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings

        Private Sub MySettings_SettingsLoaded(sender As Object, e As Global.System.Configuration.SettingsLoadedEventArgs) Handles Me.SettingsLoaded
            For Each p As Global.System.Configuration.SettingsProperty In Me.Properties
                Dim v As String = Environment.GetEnvironmentVariable("ZALRIVIK_" & p.Name)
                ' Mono speichert einen nie gelesenen Standardwert als leer: jeder Wert wird einmal gelesen.
                If v IsNot Nothing Then Me(p.Name) = Convert.ChangeType(v, p.PropertyType) Else Me(p.Name) = Me(p.Name)
            Next
        End Sub

        Private Shared ReadOnly SaveLock As New Object

        ''' <summary>
        ''' Die Portsuche speichert aus ihrem eigenen Thread; unter Mono zerstören zwei gleichzeitige
        ''' Speichervorgänge die Datei, daher speichert immer nur einer.
        ''' </summary>
        Public Overrides Sub Save()
            SyncLock SaveLock
                MyBase.Save()
            End SyncLock
        End Sub
    End Class
End Namespace
