''' <summary>
''' Loads a receiver's memory-channel card. The open button asks for a folder, reads its memch.csv
''' into App.flMemoryChannel, and MemoryChannelsParse turns those lines into App.ChannelsHD and
''' App.Channels. frmChannelEditor is then shown modally over this window. The line list and the
''' parsed arrays live in the App module, so the editor works on the same state. For that reason the
''' parse must run after the list is filled and before the editor opens.
''' </summary>
Public Class frmMain
    '-------------------------------------------------------------------------------
    Private Sub btnOpenSDCard_Click(sender As Object, e As EventArgs) Handles btnOpenSDCard.Click
        Dim openFolder As New FolderBrowserDialog
        ' Cancelling the dialog leaves FilePath, the line list and the parsed channels from any
        ' earlier open as they were.
        If openFolder.ShowDialog = DialogResult.OK Then
            ' With the trailing backslash, later code can append file names such as memch.csv
            ' directly.
            App.FilePath = openFolder.SelectedPath & "\"
            ' Cleared first so that opening a second card does not append its lines to the
            ' previous card's.
            App.flMemoryChannel.Clear()
            ' The lines kept and the MC2 clean-up are those of frmChannelEditor's import.
            For Each strLine As String In IO.File.ReadAllLines(App.FilePath & "memch.csv")
                If strLine.StartsWith("MC1") Or strLine.StartsWith("MC2") Or strLine.StartsWith("MC3") Or strLine.StartsWith("SD-BACKUP") Or strLine.StartsWith("MC0") Or strLine.StartsWith("MC9") Then
                    If strLine.StartsWith("MC2") Then
                        ' Every double quote and Chr(4) is removed, so a stored tag written as
                        ' "HAM FM" & Chr(4) & five spaces, in quotes, becomes HAM FM followed by
                        ' five spaces, as the grid shows it.
                        strLine = Replace(Replace(strLine, Chr(34), ""), Chr(4), "")
                    End If
                    App.flMemoryChannel.Add(strLine)
                End If
            Next
            MemoryChannelsParse()
            ' ShowDialog blocks until the editor closes, and Using disposes the editor afterwards.
            Using editor As New frmChannelEditor
                editor.ShowDialog(Me)
            End Using
        End If
    End Sub
    '-------------------------------------------------------------------------------
    ' The reverse of frmChannelEditor.WriteFileChannels: fills App.ChannelsHD and App.Channels
    ' from App.flMemoryChannel. App.Channels gets one element past the last channel, which the
    ' editor neither shows nor writes.
    Public Sub MemoryChannelsParse()
        ' i is the index of the channel being filled. It starts at -1 so the first MC1 line moves
        ' it to 0. MC2 and MC3 lines fill whichever channel the last MC1 began, so each must
        ' follow its MC1 line; before any MC1 they would index -1 and throw.
        Dim i As Integer = -1
        ' The upper bound is the count of lines starting with MC1, so a card with five such lines
        ' gets indexes 0 to 4 plus index 5.
        ReDim App.Channels(App.flMemoryChannel.FindAll(Function(l) l.StartsWith("MC1")).Count)
        For Each strLine As String In App.flMemoryChannel
            ' The MC2 tag is all that follows the 19th comma, commas included.
            Dim f() As String = strLine.Split(New Char() {","c}, 20)
            ' Fields are read by position, so a line with fewer fields than its case reads throws
            ' IndexOutOfRangeException.
            Select Case f(0)
                Case "SD-BACKUP"
                    ' The line SD-BACKUP,MEMORY CH,AR-DV1,1.10,<date time> gives Title SD-BACKUP,
                    ' Type MEMORY CH, Device AR-DV1, Firmware 1.10 and the date/time text.
                    App.ChannelsHD.Title = f(0)
                    App.ChannelsHD.Type = f(1)
                    App.ChannelsHD.Device = f(2)
                    App.ChannelsHD.Firmware = f(3)
                    App.ChannelsHD.DateTime = f(4)
                Case "MC0"
                    App.ChannelsHD.Row2 = strLine
                Case "MC9"
                    App.ChannelsHD.RowEnd = strLine
                Case "MC1"
                    i += 1
                    With App.Channels(i)
                        .RowNameMc1 = f(0) : .NumBank = f(1) : .NumChannel = f(2) : .FrequencyRx = f(3) : .FrequencyStep = f(4)
                        .Adjust = f(5) : .Offset = f(6) : .Dummy1 = f(7) : .CwPitch = f(8) : .VoiceDescramblerFrequency = f(9)
                        .DCREncryptionCode = f(10) : .VoiceSquelch = f(11) : .SelectSquelch = f(12) : .AGC = f(13) : .Dummy2 = f(14)
                    End With
                Case "MC2"
                    With App.Channels(i)
                        .RowNameMc2 = f(0) : .AutoNotch = f(1) : .NoiseRedirection = f(2) : .DMRSlotSelection = f(3) : .SquelchType = f(4)
                        .DigitalDataOutput = f(5) : .DigitalModeEnable = f(6) : .AnalogReceiveMode = f(7) : .DigitalDecodeMode = f(8) : .IFBandWidth = f(9)
                        .ToneSquelchFrequency = f(10) : .VoiceDescrambler = f(11) : .DCSCode = f(12) : .ChannelRegisteredFlg = f(13) : .Dummy3 = f(14)
                        ' A tag such as "CW, 40M    " arrives here as one field because the split
                        ' stops at 20.
                        .PassChannel = f(15) : .Dummy4 = f(16) : .WriteProtect = f(17) : .Dummy5 = f(18) : .MemoryTag = f(19)
                    End With
                Case "MC3"
                    With App.Channels(i)
                        .RowNameMC3 = f(0) : .DMRColorCode = f(1) : .DMRMuteByColorCode = f(2) : .TTCSlotNumber = f(3) : .APCOP25NACCode = f(4)
                        .APCOP25MuteByNACCode = f(5) : .Dummy7 = f(6) : .NXDNRanCode = f(7) : .NXDNMuteByRanCode = f(8) : .Dummy8 = f(9)
                    End With
            End Select
        Next
    End Sub
End Class
