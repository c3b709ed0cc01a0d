''' <summary>
''' Shows the channels held in App.Channels in a grid, writes each finished cell edit back into that
''' array, and can save the array to memch.csv or reload it from another folder's memch.csv. Load
''' fills the lookup tables first; GridChannelPopulate then turns the stored codes into display
''' text, and CellEndEdit uses the same tables to turn the text back into codes. Grid row i is
''' channel i, and every handler relies on that. The IF width is stored as a position, so each width
''' list must keep the order of the matching DataSource array. Import saves Device before parsing
''' and restores it afterwards.
''' </summary>
Public Class frmChannelEditor
    ''' <summary>
    ''' Maps the stored step text to its label. GridChannelPopulate looks a step up by key, and
    ''' CellEndEdit looks it up in reverse by scanning the values. A stored step that is not a key
    ''' makes Item throw while the grid is filled.
    ''' </summary>
    Dim dStep As New Dictionary(Of String, String)
    ''' <summary>
    ''' The IF width lists (FM, AM, SSB, CW) give the position that CellEndEdit stores as
    ''' IFBandWidth. Their order must match the arrays given as DataSource in GridChannelPopulate
    ''' and CellValidated.
    ''' </summary>
    Dim lIFFM As New List(Of String)
    Dim lIFAM As New List(Of String)
    Dim lIFSS As New List(Of String)
    Dim lIFCW As New List(Of String)
    ''' <summary>
    ''' The position in this list is stored as DMRSlotSelection.
    ''' </summary>
    Dim lDmrSlot As New List(Of String)
    ''' <summary>
    ''' The position is stored as WriteProtect: "OFF" is 0 and "ON" is 1.
    ''' </summary>
    Dim lProtect As New List(Of String)
    '-------------------------------------------------------------------------------
    Private Sub frmChannelEditor_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Double.TryParse in CellEndEdit uses the current culture, so this makes "." the decimal
        ' separator when a typed frequency is read.
        Application.CurrentCulture = New System.Globalization.CultureInfo("EN-US")
        Me.Icon = My.Resources.Resource.AppIcon
        ' Keys must match FrequencyStep exactly, so they are zero-padded to six characters:
        ' "012.50" is found, but "12.50" would not be.
        dStep.Add("000.01", "10Hz")
        dStep.Add("000.05", "50Hz")
        dStep.Add("000.10", "0.1kHz")
        dStep.Add("000.50", "0.5kHz")
        dStep.Add("001.00", "1kHz")
        dStep.Add("002.00", "2kHz")
        dStep.Add("005.00", "5kHz")
        dStep.Add("006.25", "6.25kHz")
        dStep.Add("007.50", "7.5kHz")
        dStep.Add("008.33", "8.33kHz")
        dStep.Add("009.00", "9kHz")
        dStep.Add("010.00", "10kHz")
        dStep.Add("012.50", "12.5kHz")
        dStep.Add("015.00", "15kHz")
        dStep.Add("020.00", "20kHz")
        dStep.Add("025.00", "25kHz")
        dStep.Add("030.00", "30kHz")
        dStep.Add("050.00", "50kHz")
        dStep.Add("100.00", "100kHz")
        dStep.Add("250.00", "250kHz")
        dStep.Add("500.00", "500kHz")
        lIFFM.Add("200KHz")
        lIFFM.Add("100KHz")
        lIFFM.Add("30KHz")
        lIFFM.Add("15KHz")
        lIFFM.Add("6KHz")
        lIFAM.Add("15KHz")
        lIFAM.Add("8KHz")
        lIFAM.Add("5.5KHz")
        lIFAM.Add("3.8KHz")
        lIFSS.Add("2.6KHz")
        lIFSS.Add("1.8KHz")
        lIFCW.Add("500Hz")
        lIFCW.Add("200Hz")
        lDmrSlot.Add("1+2")
        lDmrSlot.Add("2+1")
        lDmrSlot.Add("1")
        lDmrSlot.Add("2")
        lProtect.Add("OFF")
        lProtect.Add("ON")
        '-------------------------------------------------------------------------------
        If App.ChannelsHD.Device = "AR-DV1" Then
            btnImportFromDV.Text = "IMPORT FROM DV10"
        Else
            btnImportFromDV.Text = "IMPORT FROM DV1"
        End If
        Label1.Text = "TYPE FILE: " & App.ChannelsHD.Title & " " & App.ChannelsHD.Type & " " & App.ChannelsHD.Device
        Label2.Text = "FIRMWARE : " & App.ChannelsHD.Firmware
        Label3.Text = "DATE/TIME: " & App.ChannelsHD.DateTime
        ' Must run after the tables above are filled, because it reads dStep.
        GridChannelPopulate()
        Me.CenterToParent()
    End Sub
    '-------------------------------------------------------------------------------
    Private Sub GridChannelPopulate()
        Grid.Rows.Clear()
        ' Stops one short of the last element, so the final entry of App.Channels gets no row.
        ' WriteFileChannels uses the same bound, and the row index equals the channel index.
        For i As Integer = 0 To App.Channels.Count() - 2
            Grid.Rows.Add()
            Grid.Item(0, i).Value = App.Channels(i).NumBank 'setta colonna 0
            Grid.Item(1, i).Value = App.Channels(i).NumChannel 'setta colonna 1
            Grid.Item(2, i).Value = App.Channels(i).FrequencyRx 'setta colonna 2
            Grid.Item(3, i).Value = App.Channels(i).MemoryTag 'setta colonna 3
            Grid.Item(4, i).Value = dStep.Item(App.Channels(i).FrequencyStep) 'setta colonna 4
            Dim ifIndex As Integer
            ' Joins one digit of mode enable, one of analog mode, three of decode mode and then
            ' the width. For example "1", "0", "006", "2" gives "100062", which DecodeMode reads
            ' as DMR.
            Dim modeKey As String = App.Channels(i).DigitalModeEnable & App.Channels(i).AnalogReceiveMode & App.Channels(i).DigitalDecodeMode & App.Channels(i).IFBandWidth
            Grid.Item(5, i).Value = DecodeMode(modeKey)
            Dim strMode As String
            Dim dgvcbxCtrl As DataGridViewComboBoxCell = Grid("colIFBand", i)
            ' IFBandWidth is a position in the mode's list of widths, read from the DataSource the
            ' cell was given (Mono keeps the column's items in Items). It throws if it is past the
            ' end of the list.
            ifIndex = Convert.ToInt32(App.Channels(i).IFBandWidth)
            strMode = Grid.Item(5, i).Value
            If strMode = "FM" Or strMode = "DMR" Or strMode = "Aut1" Or strMode = "A-Auto" Or strMode = "DSTAR" Or strMode = "YAESU" Or strMode = "T-TC" Or strMode = "D-CR" Or strMode = "dPMR" Or strMode = "ALINCO" Or strMode = "P25" Or strMode = "T-DM" Then
                dgvcbxCtrl.DataSource = {"200KHz", "100KHz", "30KHz", "15KHz", "6KHz"}
            End If
            If strMode = "AM" Then
                dgvcbxCtrl.DataSource = {"15KHz", "8KHz", "5.5KHz", "3.8KHz"}
            End If
            If strMode = "SAH" Or strMode = "SAL" Then
                dgvcbxCtrl.DataSource = {"15KHz", "8KHz", "5.5KHz", "3.8KHz"}
            End If
            If strMode = "LSB" Or strMode = "USB" Then
                dgvcbxCtrl.DataSource = {"2.6KHz", "1.8KHz"}
            End If
            If strMode = "CW" Then
                dgvcbxCtrl.DataSource = {"500Hz", "200Hz"}
            End If
            ' Takes the cell's own array if one was set, otherwise the column's items. For
            ' example, FM with IFBandWidth 3 shows "15KHz".
            dgvcbxCtrl.Value = If(dgvcbxCtrl.DataSource, dgvcbxCtrl.Items)(ifIndex)
            'DGV colonna 7-------------------------------------- DMR Color Code 
            dgvcbxCtrl = Grid("colCCode", i)
            ' The stored number is used directly as an index into the column's items, so it must
            ' be less than the item count. The same holds for slot and protect below.
            dgvcbxCtrl.Value = dgvcbxCtrl.Items(Convert.ToInt32(App.Channels(i).DMRColorCode))
            'DGV colonna 8-------------------------------------- DMR Slot
            dgvcbxCtrl = Grid("colDmrSlot", i)
            dgvcbxCtrl.Value = dgvcbxCtrl.Items(Convert.ToInt32(App.Channels(i).DMRSlotSelection))
            'DGV colonna 9-------------------------------------- Protect
            dgvcbxCtrl = Grid("colProtect", i)
            dgvcbxCtrl.Value = dgvcbxCtrl.Items(Convert.ToInt32(App.Channels(i).WriteProtect))
        Next
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Function DecodeMode(dataMode As String) As String
        ' The first five characters pick the mode and the sixth is the IF width digit. Input
        ' shorter than six characters makes Substring throw, and a code that matches no case
        ' returns "err".
        Dim modeCode As String
        Dim modeName As String = ""
        Dim ifDigit As String = dataMode.Substring(5, 1)
        modeCode = dataMode.Substring(0, 5)
        Select Case modeCode
            Case "00000"
                ' "00000" stands for both FM and A-Auto, and only the width digit tells them
                ' apart: "000003" is FM, while "000002" is A-Auto.
                If ifDigit = "3" Then
                    modeName = "FM"
                Else
                    modeName = "A-Auto"
                End If
            Case "10128"
                modeName = "Aut1"
            Case "10008"
                modeName = "T-TC"
            Case "01000"
                modeName = "AM"
            Case "04000"
                modeName = "USB"
            Case "05000" 'cambiato il marzo 2023
                modeName = "LSB"
            Case "06000"
                modeName = "CW"
            Case "10000"
                modeName = "DSTAR"
            Case "10001"
                modeName = "YAESU"
            Case "10006"
                modeName = "DMR"
            Case "10003"
                modeName = "D-CR"
            Case "10005"
                modeName = "dPMR"
            Case "10002"
                modeName = "ALINCO"
            Case "10004"
                modeName = "P25"
            Case "10007"
                modeName = "T-DM"
        End Select
        Return If(modeName = "", "err", modeName)
    End Function
    '--------------------------------------------------------------------------------------------------
    Private Function EncodeMode(strMode As Object) As String
        Dim modeCode As String = ""
        Select Case strMode
            Case "Aut1"
                modeCode = "10128"
            Case "T-TC"
                modeCode = "10008"
            Case "FM"
                modeCode = "00000"
            Case "A-Auto"
                modeCode = "00000"
            Case "AM"
                modeCode = "01000"
            Case "USB"
                modeCode = "04000"
            Case "LSB"
                modeCode = "05000"
            Case "CW"
                modeCode = "06000"
            Case "DSTAR"
                modeCode = "10000"
            Case "YAESU"
                modeCode = "10001"
            Case "DMR"
                modeCode = "10006"
            Case "D-CR"
                modeCode = "10003"
            Case "dPMR"
                modeCode = "10005"
            Case "ALINCO"
                modeCode = "10002"
            Case "P25"
                modeCode = "10004"
            Case "T-DM"
                modeCode = "10007"
        End Select
        Return If(modeCode = "", "Err", modeCode)
    End Function
    '--------------------------------------------------------------------------------------------------
    Private Sub Grid_CellValidated(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellValidated
        ' A mode change swaps the IF list and resets the width, shown and stored: FM-like modes to
        ' index 3 (15KHz), AM to index 2 (5.5KHz), SSB and CW to index 0.
        If e.ColumnIndex = 5 Then
            Dim dgvcbxCtrl As DataGridViewComboBoxCell = Grid("colIFBand", e.RowIndex)
            ' Mono raises CellValidated while it commits the edit, before Value is set; the edited
            ' value is the new mode there as on .NET.
            Dim strMode As String = Grid.Item(e.ColumnIndex, e.RowIndex).EditedFormattedValue
            ' Leaving the cell with the stored mode unchanged keeps the width.
            If strMode = DecodeMode(App.Channels(e.RowIndex).DigitalModeEnable & App.Channels(e.RowIndex).AnalogReceiveMode & App.Channels(e.RowIndex).DigitalDecodeMode & App.Channels(e.RowIndex).IFBandWidth) Then Return
            If strMode = "FM" Or strMode = "DMR" Or strMode = "Aut1" Or strMode = "A-Auto" Or strMode = "DSTAR" Or strMode = "YAESU" Or strMode = "T-TC" Or strMode = "D-CR" Or strMode = "dPMR" Or strMode = "ALINCO" Or strMode = "P25" Or strMode = "T-DM" Then
                dgvcbxCtrl.DataSource = {"200KHz", "100KHz", "30KHz", "15KHz", "6KHz"}
                ' The entry shown and the index stored must name the same width, because
                ' GridChannelPopulate maps the stored index back through this array.
                dgvcbxCtrl.Value = dgvcbxCtrl.DataSource(3)
                App.Channels(e.RowIndex).IFBandWidth = 3
            End If
            If strMode = "AM" Or strMode = "SAH" Or strMode = "SAL" Then
                dgvcbxCtrl.DataSource = {"15KHz", "8KHz", "5.5KHz", "3.8KHz"}
                dgvcbxCtrl.Value = dgvcbxCtrl.DataSource(2)
                App.Channels(e.RowIndex).IFBandWidth = 2
            End If
            If strMode = "LSB" Or strMode = "USB" Then
                dgvcbxCtrl.DataSource = {"2.6KHz", "1.8KHz"}
                dgvcbxCtrl.Value = dgvcbxCtrl.DataSource(0)
                App.Channels(e.RowIndex).IFBandWidth = 0
            End If
            If strMode = "CW" Then
                dgvcbxCtrl.DataSource = {"500Hz", "200Hz"}
                dgvcbxCtrl.Value = dgvcbxCtrl.DataSource(0)
                App.Channels(e.RowIndex).IFBandWidth = 0
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles Grid.CellBeginEdit
        ' Saves the value from before the edit in Grid.Tag so that CellEndEdit can put it back
        ' when a frequency is rejected.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Grid.Tag = Grid.CurrentCell.Value
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub Grid_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles Grid.CellEndEdit
        ' Bank and channel (columns 0 and 1) are never written back to App.Channels.
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 2 Then
            If e.ColumnIndex = 2 Then
                Dim valF = 0.0
                ' If parsing fails, valF stays 0, which is below 0.1. For example, typing "abc"
                ' brings the warning and restores the old value.
                Double.TryParse(Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value, valF)
                If valF < 0.1 Or valF > 1300 Then
                    MessageBox.Show("Error: Range correct from 0.1 KHz to 1300 MHz", "Invalid Value!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Grid.Tag
                Else
                    ' Four whole digits and five decimals, with a "." decimal point from en-GB.
                    ' For example, 145.5 becomes "0145.50000", and this text is what FrequencyRx
                    ' receives.
                    Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = valF.ToString("0000.00000", System.Globalization.CultureInfo.CreateSpecificCulture("en-GB"))
                    App.Channels(e.RowIndex).FrequencyRx = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()
                End If
            End If
            If e.ColumnIndex = 3 Then
                ' After the warning, a tag longer than 12 characters is cut to its first 12.
                If Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value().Length > 12 Then
                    MessageBox.Show("Error: Maximum TAG length is 12", "Invalid Lenght!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.Substring(0, 12)
                End If
                App.Channels(e.RowIndex).MemoryTag = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()
            End If
            If e.ColumnIndex = 4 Then
                ' The labels are all distinct, so at most one matches. If none matches,
                ' FrequencyStep keeps its old value.
                For Each n As String In dStep.Keys
                    If dStep.Item(n) = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Then
                        App.Channels(e.RowIndex).FrequencyStep = n
                    End If
                Next
            End If
            If e.ColumnIndex = 5 Then
                Dim str As String
                ' Splits the five-character code 1/1/3: "10006" gives "1", "0" and "006".
                ' IFBandWidth is left unchanged here.
                str = EncodeMode(Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value())
                App.Channels(e.RowIndex).DigitalModeEnable = str.Substring(0, 1)
                App.Channels(e.RowIndex).AnalogReceiveMode = str.Substring(1, 1)
                App.Channels(e.RowIndex).DigitalDecodeMode = str.Substring(2, 3)
            End If
            If e.ColumnIndex = 6 Then
                ' Stores the position of the chosen width in the current mode's list. Text missing
                ' from that list gives -1, and a mode in none of the lists leaves i at 0.
                Dim strIFBand As String = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()
                Dim strMode As String = Grid.Rows(e.RowIndex).Cells(5).Value()
                Dim i As Integer
                If strMode = "FM" Or strMode = "DMR" Or strMode = "Aut1" Or strMode = "A-Auto" Or strMode = "DSTAR" Or strMode = "YAESU" Or strMode = "T-TC" Or strMode = "D-CR" Or strMode = "dPMR" Or strMode = "ALINCO" Or strMode = "P25" Or strMode = "T-DM" Then
                    i = lIFFM.IndexOf(strIFBand)
                End If
                If strMode = "AM" Or strMode = "SAH" Or strMode = "SAL" Then
                    i = lIFAM.IndexOf(strIFBand)
                End If
                If strMode = "LSB" Or strMode = "USB" Then
                    i = lIFSS.IndexOf(strIFBand)
                End If
                If strMode = "CW" Then
                    i = lIFCW.IndexOf(strIFBand)
                End If
                App.Channels(e.RowIndex).IFBandWidth = i
            End If
            If e.ColumnIndex = 7 Then
                App.Channels(e.RowIndex).DMRColorCode = Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value()
            End If
            If e.ColumnIndex = 8 Then
                ' Slot and protect are stored as positions in their lists; for example, "ON"
                ' stores 1.
                App.Channels(e.RowIndex).DMRSlotSelection = lDmrSlot.IndexOf(Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value())
            End If
            If e.ColumnIndex = 9 Then
                App.Channels(e.RowIndex).WriteProtect = lProtect.IndexOf(Grid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value())
            End If
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub WriteFileChannels()
        ' Builds the whole file in memory: a header line, Row2, three lines (MC1, MC2, MC3) per
        ' channel, and then RowEnd.
        Dim sFileTextOrg As New List(Of String)
        ' Copies the current file to memch.bak before rewriting it, replacing any earlier backup.
        If My.Computer.FileSystem.FileExists(App.FilePath & "memch.csv") = True Then
            My.Computer.FileSystem.CopyFile(App.FilePath & "memch.csv", App.FilePath & "memch.bak", True)
        End If
        ' The new timestamp goes into the header line and also stays in ChannelsHD.
        App.ChannelsHD.DateTime = Format(DateTime.Now(), "yyyy/MM/dd HH:mm:ss")
        sFileTextOrg.Add(App.ChannelsHD.Title & "," & App.ChannelsHD.Type & "," & App.ChannelsHD.Device & "," & App.ChannelsHD.Firmware & "," & App.ChannelsHD.DateTime)
        sFileTextOrg.Add(App.ChannelsHD.Row2)
        Dim i As Integer
        Dim sFile As String = ""
        For i = 0 To App.Channels.GetLength(0) - 2
            ' The field order here is the file's column order, so moving a field moves its column.
            sFile = App.Channels(i).RowNameMc1 & "," & App.Channels(i).NumBank & "," & App.Channels(i).NumChannel & "," & App.Channels(i).FrequencyRx & "," & App.Channels(i).FrequencyStep & "," & App.Channels(i).Adjust & "," & App.Channels(i).Offset & "," & App.Channels(i).Dummy1 & "," & App.Channels(i).CwPitch & "," & App.Channels(i).VoiceDescramblerFrequency & "," & App.Channels(i).DCREncryptionCode & "," & App.Channels(i).VoiceSquelch & "," & App.Channels(i).SelectSquelch & "," & App.Channels(i).AGC & "," & App.Channels(i).Dummy2
            sFileTextOrg.Add(sFile)
            ' The line ends with a comma so that the quoted tag appended below becomes the last
            ' field.
            sFile = App.Channels(i).RowNameMc2 & "," & App.Channels(i).AutoNotch & "," & App.Channels(i).NoiseRedirection & "," & App.Channels(i).DMRSlotSelection & "," & App.Channels(i).SquelchType & "," & App.Channels(i).DigitalDataOutput & "," & App.Channels(i).DigitalModeEnable & "," & App.Channels(i).AnalogReceiveMode & "," & App.Channels(i).DigitalDecodeMode & "," & App.Channels(i).IFBandWidth & "," & App.Channels(i).ToneSquelchFrequency & "," & App.Channels(i).VoiceDescrambler & "," & App.Channels(i).DCSCode & "," & App.Channels(i).ChannelRegisteredFlg & "," & App.Channels(i).Dummy3 & "," & App.Channels(i).PassChannel & "," & App.Channels(i).Dummy4 & "," & App.Channels(i).WriteProtect & "," & App.Channels(i).Dummy5 & ","
            'DV1,DV10 all together
            Dim memTag As String = ""
            ' A tag shorter than 12 characters gets a terminator, Chr(4) for AR-DV1 or Chr(13) for
            ' AR-DV10, and is then padded with spaces to 12. For example, "AIR" on AR-DV1 becomes
            ' "AIR", Chr(4) and eight spaces. For any other device the tag is written empty.
            If App.Channels(i).MemoryTag.Length < 12 Then
                If App.ChannelsHD.Device = "AR-DV1" Then
                    memTag = (Trim(App.Channels(i).MemoryTag) & Chr(4)).PadRight(12)
                ElseIf App.ChannelsHD.Device = "AR-DV10" Then
                    memTag = (Trim(App.Channels(i).MemoryTag) & Chr(13)).PadRight(12)
                End If
            Else
                memTag = Trim(App.Channels(i).MemoryTag)
            End If
            'End DV1,DV10
            sFile = sFile & Chr(34) & memTag & Chr(34)
            sFileTextOrg.Add(sFile)
            sFile = App.Channels(i).RowNameMC3 & "," & App.Channels(i).DMRColorCode & "," & App.Channels(i).DMRMuteByColorCode & "," & App.Channels(i).TTCSlotNumber & "," & App.Channels(i).APCOP25NACCode & "," & App.Channels(i).APCOP25MuteByNACCode & "," & App.Channels(i).Dummy7 & "," & App.Channels(i).NXDNRanCode & "," & App.Channels(i).NXDNMuteByRanCode & "," & App.Channels(i).Dummy8
            sFileTextOrg.Add(sFile)
        Next
        sFileTextOrg.Add(App.ChannelsHD.RowEnd)
        System.IO.File.WriteAllLines(App.FilePath & "memch.csv", sFileTextOrg)
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Closes unless the user answers No. Edits already copied into App.Channels stay in memory
        ' but are not written to the file.
        If MessageBox.Show("You want to exit without saving the data?", "CLOSE FORM", MessageBoxButtons.YesNo) <> DialogResult.No Then
            Me.Close()
        End If
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub btnWriteFile_Click(sender As Object, e As EventArgs) Handles btnWriteFile.Click
        WriteFileChannels()
        Me.Close()
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub frmChannelEditor_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Load fills these tables with Add, and Dictionary.Add throws on a duplicate key. Clearing
        ' them here lets Load run again on the same instance.
        dStep.Clear()
        lIFFM.Clear()
        lIFAM.Clear()
        lIFSS.Clear()
        lIFCW.Clear()
        lDmrSlot.Clear()
        lProtect.Clear()
        StatusLabel.Text = ""
    End Sub
    '--------------------------------------------------------------------------------------------------
    Private Sub btnImportFromDV_Click(sender As Object, e As EventArgs) Handles btnImportFromDV.Click
        Dim openDevice As String
        Dim openFolder As New FolderBrowserDialog
        Dim strLine As String
        ' In MC2 lines, the first occurrence of the literal text "reg" is replaced by a carriage
        ' return.
        Dim rx As New System.Text.RegularExpressions.Regex("reg")
        ' On Cancel nothing is read and the grid is left as it is.
        If openFolder.ShowDialog = DialogResult.OK Then
            ' Reads memch.csv from the chosen folder and detects the encoding from a byte order
            ' mark, if there is one. Only lines with the listed prefixes are kept.
            Dim sr As IO.StreamReader = New IO.StreamReader(openFolder.SelectedPath & "\memch.csv", True)
            App.flMemoryChannel.Clear()
            While sr.Peek <> -1
                strLine = sr.ReadLine()
                If strLine.StartsWith("MC1") Or strLine.StartsWith("MC2") Or strLine.StartsWith("MC3") Or strLine.StartsWith("SD-BACKUP") Or strLine.StartsWith("MC0") Or strLine.StartsWith("MC9") Then
                    ' MC2 lines have their quotes and Chr(4) terminators removed.
                    If strLine.StartsWith("MC2") Then
                        strLine = rx.Replace(strLine, vbCr, 1)
                        strLine = Replace(strLine, Chr(34), "") 'virgolette
                        strLine = Replace(strLine, Chr(4), "") 'Carattere in coda per DV1
                    End If
                    App.flMemoryChannel.Add(strLine)
                End If
            End While
            sr.Close()
        Else
            Return
        End If
        ' Device is saved before parsing and restored after it, so the status text names the
        ' imported device while later saves keep the device of the opened file.
        openDevice = App.ChannelsHD.Device
        App.frmMain.MemoryChannelsParse()
        ' GridChannelPopulate clears the rows again itself, and then rebuilds the grid from
        ' App.Channels.
        Grid.Rows.Clear()
        GridChannelPopulate()
        StatusLabel.Text = " Imported AOR " & App.ChannelsHD.Device & " receiver file"
        App.ChannelsHD.Device = openDevice
    End Sub
End Class
