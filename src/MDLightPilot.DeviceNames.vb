' Adds and renames the entries in the WLAN_DEVICES list and keeps the hidden device file at
' pathLP_DEVICES matched to them. Each line of that file has the form "name|address". Adding a
' device writes "name|-". Renaming first sends the new name to the device through
' SendLikeWLAN_STRING, then rewrites the file with the new name and Form1.IP_TO_CONNECT. Both
' handlers call EndColorMirroring before they change anything, and both refuse names that contain
' '|' or ','.
Imports System.Threading
Imports System.Timers
Imports System
Imports System.IO
Imports System.IO.Ports
Imports Microsoft.Win32

Partial Public Class MDLightPilot
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetTextCallBack(text As String)

    ''' <summary>
    ''' A name is accepted only if it is not empty, not already in the list, and contains one of the
    ''' type words. For example, "aerolight Küche" passes, while "Küche" alone gets the "must
    ''' contain device type" message.
    ''' </summary>
    Private Sub AddDevice_Click(sender As Object, e As EventArgs)
        Dim DeviceName As String = InputBox("Bitte gewünschten Gerätenamen eingeben", "Gerätenamen aufnehmen")
        Dim RightInputText As Boolean = True
        EndColorMirroring()
        ' Cancelling the InputBox returns an empty string, so nothing happens and no message is
        ' shown.
        If DeviceName <> "" And Not WLAN_DEVICES.Items.Contains(DeviceName) Then
            If InStr(1, DeviceName, "smartlight") > 0 Or InStr(1, DeviceName, "aerolightPro") > 0 Or InStr(1, DeviceName, "aerolight") > 0 Or InStr(1, DeviceName, "aerolightCompact") > 0 Or InStr(1, DeviceName, "LaserLight") > 0 Then
                ' The two checks run one after the other, so a name that breaks both rules shows
                ' both error balloons.
                If InStr(1, DeviceName, "|") > 0 Or InStr(1, DeviceName, ",") > 0 Then
                    notifyIcon1.ShowBalloonTip(1500, "HouseBasic", "Gerätename darf kein '|' und ',' enthalten", ToolTipIcon.[Error])
                    RightInputText = False
                End If
                If DeviceName.Length > NameLenghtMax Then
                    notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Maximale Länge von " & NameLenghtMax & " Zeichen überschritten", ToolTipIcon.[Error])
                    RightInputText = False
                End If

                If RightInputText Then
                    WLAN_DEVICES.Items.Add(DeviceName)
                    Me.Refresh()

                    ' If the file does not exist, the name is added to the list only and is not
                    ' saved.
                    If File.Exists(pathLP_DEVICES) Then
                        Dim newFileText As String = ""
                        ' All lines are read before the delete, because the file is recreated
                        ' empty and then fully overwritten by WriteAllText.
                        Dim lines() As String = File.ReadAllLines(pathLP_DEVICES)
                        File.Delete(pathLP_DEVICES)

                        File.Create(pathLP_DEVICES).Close()

                        For Each line As String In lines
                            newFileText &= line
                            newFileText &= vbNewLine
                        Next
                        ' The address field is "-" for now; a later rename writes
                        ' Form1.IP_TO_CONNECT in its place.
                        newFileText &= DeviceName & "|-" & vbNewLine
                        File.WriteAllText(pathLP_DEVICES, newFileText)
                        Dim FileInfoo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
                        ' The Hidden attribute is set again because deleting and recreating the
                        ' file drops the old attributes.
                        FileInfoo.Attributes = FileInfoo.Attributes Or IO.FileAttributes.Hidden
                    End If

                    notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerätename wurde zur Liste hinzugefügt", ToolTipIcon.Info)

                End If

            Else
                notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerätename muss Gerätetyp (bspw. aerolight) enthalten", ToolTipIcon.[Error])
            End If

        End If
    End Sub

    ''' <summary>
    ''' Nothing happens unless CheckIfDeviceIsExisting accepts the current selection.
    ''' </summary>
    Private Sub RenameDevice_Click(sender As Object, e As EventArgs) Handles RenameDevice.Click
        If CheckIfDeviceIsExisting() = False Then
            Exit Sub
        End If
        EndColorMirroring()
        Dim DeviceName As String = InputBox("Bitte gewünschten Gerätenamen ohne MD-Gerätename eingeben", "Gerätenamen ändern")
        Dim RightInputText As Boolean = True
        If DeviceName <> "" Then
            If InStr(1, DeviceName, "|") > 0 Or InStr(1, DeviceName, ",") > 0 Then
                notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerätename darf kein '|' und ',' enthalten", ToolTipIcon.[Error])
                RightInputText = False
            End If
            ' This limit is a fixed 55 characters rather than NameLenghtMax, and it is checked
            ' before the type prefix is added.
            If DeviceName.Length > 55 Then
                notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Maximale Länge von " & 55 & " Zeichen überschritten", ToolTipIcon.[Error])
                RightInputText = False
            End If

            If RightInputText Then
                Dim newFileText As String = ""
                Dim NameString As String = DeviceName
                ' Only the text sent to the device has its umlauts replaced; the list and the file
                ' keep them. For example, "Küche" is sent as "XKueche".
                NameString = Replace(NameString, "ö", "oe")
                NameString = Replace(NameString, "ä", "ae")
                NameString = Replace(NameString, "ü", "ue")
                ' The command is sent twice, and the two Sleep calls block the calling thread for
                ' 2.5 seconds in all.
                SendLikeWLAN_STRING("X" & NameString, NormalUserID, NOReceiveData, method)
                Threading.Thread.Sleep(2000)
                SendLikeWLAN_STRING("X" & NameString, NormalUserID, NOReceiveData, method)
                Threading.Thread.Sleep(500)


                Dim StringSplitArray() As String
                ' The first space-separated word of the current selection becomes the prefix. For
                ' example, renaming "aerolight (Flur)" to "Küche" gives "aerolight (Küche)".
                StringSplitArray = Split(WLAN_DEVICES.Text, " ")
                DeviceName = StringSplitArray(0) & " (" & DeviceName & ")"

                If Not WLAN_DEVICES.Items.Contains(DeviceName) Then
                    WLAN_DEVICES.Items.Add(DeviceName)
                    Me.Refresh()
                End If

                If File.Exists(pathLP_DEVICES) Then
                    Dim lines() As String = File.ReadAllLines(pathLP_DEVICES)
                    File.Delete(pathLP_DEVICES)
                    File.Create(pathLP_DEVICES).Close()


                    For Each line As String In lines
                        ' This drops the old entry's line and its "Sound" line, and any line
                        ' already held under the new name.
                        Dim LineName As String = Split(line, "|")(0)
                        If LineName <> WLAN_DEVICES.Text And LineName <> WLAN_DEVICES.Text & " Sound" And LineName <> DeviceName And LineName <> DeviceName & " Sound" Then
                            newFileText &= line & vbNewLine
                        End If
                    Next
                    ' A smartlight gets a second " Sound" line with the same address.
                    newFileText &= DeviceName & "|" & Form1.IP_TO_CONNECT & vbNewLine
                    If InStr(1, DeviceName, "smartlight") > 0 Then
                        newFileText &= DeviceName & " Sound" & "|" & Form1.IP_TO_CONNECT & vbNewLine
                    End If
                    File.WriteAllText(pathLP_DEVICES, newFileText)
                    Dim FileInfoo As FileInfo = My.Computer.FileSystem.GetFileInfo(pathLP_DEVICES)
                    FileInfoo.Attributes = FileInfoo.Attributes Or IO.FileAttributes.Hidden
                End If

                ' The old entry is removed unless it already carries the new name.
                If WLAN_DEVICES.Text <> DeviceName Then WLAN_DEVICES.Items.Remove(WLAN_DEVICES.Text)
                WLAN_DEVICES.SelectedItem = DeviceName

                ' The version check is started 10 ms from now so that it runs right after the
                ' rename.
                Me.CheckDeviceVersion_NOW.Interval = 10
                Me.CheckDeviceVersion_NOW.Start()
                notifyIcon1.ShowBalloonTip(1500, "LightPilot", "Gerätename wurde umbenannt", ToolTipIcon.Info)
            End If
        End If
    End Sub


End Class
