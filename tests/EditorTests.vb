''' <summary>
''' xUnit tests that drive the real main window and channel editor end to end. Each test opens a
''' copied card through the folder dialog, acts on the editor from a Dialogs step, and checks the
''' grid text, App.Channels or the files written to the card folder. Open chains the folder pick
''' ahead of a test's own steps, so the first step runs once the editor is on top. Later steps
''' answer, in order, the message boxes or folder dialogs that the first step raises. The
''' constructor and Dispose give each test its own pair of card folders, as xUnit builds a new
''' instance for every test.
''' </summary>
Public Class EditorTests
    Implements IDisposable
    ' A card folder under Personal, where the folder dialog shows it.
    Private ReadOnly card As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "memch-test-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' A second card holding the dv10 copy, which the import test picks.
    ''' </summary>
    Private ReadOnly other As String = card & "-dv10"

    Sub New()
        IO.Directory.CreateDirectory(card)
        IO.Directory.CreateDirectory(other)
        ' The copies are named memch.csv, the name the open button reads, so tests can overwrite
        ' them without touching cards/.
        IO.File.Copy("cards/dv1.csv", card & "/memch.csv")
        IO.File.Copy("cards/dv10.csv", other & "/memch.csv")
    End Sub

    ''' <summary>
    ''' Deletes both folders recursively, including any memch.bak a test made.
    ''' </summary>
    Sub Dispose() Implements IDisposable.Dispose
        IO.Directory.Delete(card, True)
        IO.Directory.Delete(other, True)
    End Sub

    ' Opens the card from the main window as a user does; the steps run once the editor is up.
    Private Sub Open(ParamArray steps() As Func(Of Form, Action))
        Using main As New frmMain
            App.frmMain = main
            main.Show()
            ' The answers are queued before the click because PerformClick blocks, first in the
            ' folder dialog and then in the editor's ShowDialog. The steps must therefore end the
            ' editor, or Open never returns.
            Answer({PickFolder(IO.Path.GetFileName(card))}.Concat(steps))
            main.btnOpenSDCard.PerformClick()
        End Using
    End Sub

    ''' <summary>
    ''' Joins the cell values with |, as in 00|00|0145.50000|HAM FM
    ''' |12.5kHz|FM|15KHz|00|1+2|OFF.
    ''' </summary>
    Private Function Row(editor As frmChannelEditor, i As Integer) As String
        Return String.Join("|", editor.Grid.Rows(i).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
    End Function

    <Fact>
    Sub OpenShowsHeaderAndEveryChannel()
        Dim shown As New List(Of String)
        Open(InEditor(Sub(editor)
                          shown.Add(editor.Label1.Text & "/" & editor.Label2.Text & "/" & editor.Label3.Text & "/" & editor.btnImportFromDV.Text)
                          shown.AddRange(Enumerable.Range(0, editor.Grid.RowCount).Select(Function(i) Row(editor, i)))
                          editor.Close()
                      End Sub))
        ' Five rows for the dv1 card, since the extra App.Channels element is not shown. The
        ' fourth tag keeps its comma.
        Assert.Equal({"TYPE FILE: SD-BACKUP MEMORY CH AR-DV1/FIRMWARE : 1.10/DATE/TIME: 2026/12/01 10:00:00/IMPORT FROM DV10",
                      "00|00|0145.50000|HAM FM     |12.5kHz|FM|15KHz|00|1+2|OFF",
                      "00|01|0118.10000|AIR        |8.33kHz|AM|5.5KHz|00|1+2|OFF",
                      "00|02|0014.20000|DX USB     |1kHz|USB|1.8KHz|00|1+2|OFF",
                      "00|03|0007.03000|CW, 40M    |0.1kHz|CW|200Hz|00|1+2|OFF",
                      "00|04|0446.10000|REPEATER DMR|7.5kHz|DMR|15KHz|07|2|ON"}, shown)
    End Sub

    <Fact>
    Sub EditsLandInTheChannels()
        Dim restored As String = Nothing
        Dim ifList As Object = Nothing
        ' The two Reply steps answer, with OK, the two message boxes that this step's actions
        ' bring up.
        Open(InEditor(Sub(editor)
                          ' 145.125 is stored padded as 0145.12500.
                          Edit(editor, 2, 0, "145.125")
                          Edit(editor, 2, 1, "1300.5")
                          ' Read right after the edit: 1300.5 is not kept, and the cell shows the
                          ' old 0118.10000 again.
                          restored = editor.Grid(2, 1).Value
                          ' This text has 13 characters, and the channel keeps the first 12.
                          Edit(editor, 3, 0, "THIRTEEN CHRS")
                          Edit(editor, 4, 0, "7.5kHz")
                          ' Choosing DMR also changes row 1's IF cell, read next as 15KHz, and
                          ' sets the MC2 codes 1, 0, 006 and 3 asserted below.
                          Edit(editor, 5, 1, "DMR")
                          ifList = editor.Grid(6, 1).Value
                          Edit(editor, 5, 3, "CW")
                          Edit(editor, 6, 2, "2.6KHz")
                          ' Row 3 gets colour code 12, then slot 2+1 stored as 1, then protection
                          ' ON stored as 1.
                          Edit(editor, 7, 3, "12")
                          Edit(editor, 8, 3, "2+1")
                          Edit(editor, 9, 3, "ON")
                          editor.Close()
                      End Sub), Reply(DialogResult.OK), Reply(DialogResult.OK))
        Assert.Equal("0118.10000", restored)
        Assert.Equal("15KHz", ifList)
        ' App.Channels keeps the edits after the editor has closed, so the assertions read the
        ' parsed fields.
        Dim c() As MemoryChannel = App.Channels
        Assert.Equal({"0145.12500", "THIRTEEN CHR", "007.50", "0118.10000"}, {c(0).FrequencyRx, c(0).MemoryTag, c(0).FrequencyStep, c(1).FrequencyRx})
        Assert.Equal({"1", "0", "006", "3"}, {c(1).DigitalModeEnable, c(1).AnalogReceiveMode, c(1).DigitalDecodeMode, c(1).IFBandWidth})
        Assert.Equal({"0", "1", "12", "1", "1"}, {c(2).IFBandWidth, c(3).IFBandWidth, c(3).DMRColorCode, c(3).DMRSlotSelection, c(3).WriteProtect})
    End Sub

    <Fact>
    Sub WriteAndCloseSavesTheCardWithABackup()
        Dim reopened As String = Nothing
        Open(InEditor(Sub(editor)
                          Edit(editor, 5, 0, "USB")
                          ' Writing also ends the editor, as no Close follows.
                          editor.btnWriteFile.PerformClick()
                      End Sub))
        ' The card's previous memch.csv is kept unchanged as memch.bak.
        Assert.Equal(IO.File.ReadAllText("cards/dv1.csv"), IO.File.ReadAllText(card & "/memch.bak"))
        Dim expected As String() = IO.File.ReadAllLines("cards/dv1.csv")
        Dim written As String() = IO.File.ReadAllLines(card & "/memch.csv")
        ' Substring(32) skips SD-BACKUP,MEMORY CH,AR-DV1,1.10, (10+10+7+5 = 32 characters),
        ' leaving the written date/time, which must fall within the last minute.
        Assert.InRange(Date.ParseExact(written(0).Substring(32), "yyyy/MM/dd HH:mm:ss", Nothing), Now.AddMinutes(-1), Now)
        ' Only the header time and the first channel's MC2 line differ from the copied card.
        expected(0) = "SD-BACKUP,MEMORY CH,AR-DV1,1.10," & written(0).Substring(32)
        ' USB is written as mode code 4 with IF code 0, and the tag goes back in quotes with
        ' Chr(4) after the name, the form that opening strips.
        expected(3) = "MC2,0,0,0,0,0,0,4,000,0,0,0,0,1,0,0,0,0,0,""HAM FM" & Chr(4) & "     """
        Assert.Equal(expected, written)
        ' Opening again parses the saved file, so this row shows what was written, including the
        ' 2.6KHz IF that came with USB.
        Open(InEditor(Sub(editor)
                          reopened = Row(editor, 0)
                          editor.Close()
                      End Sub))
        Assert.Equal("00|00|0145.50000|HAM FM     |12.5kHz|USB|2.6KHz|00|1+2|OFF", reopened)
    End Sub

    <Fact>
    Sub CancelAndCloseAsksFirst()
        Dim openAfterNo As Boolean
        ' The first Cancel is answered No and must leave the editor visible; the second is
        ' answered Yes and closes it.
        Open(InEditor(Sub(editor)
                          editor.btnCancel.PerformClick()
                          openAfterNo = editor.Visible
                          editor.btnCancel.PerformClick()
                      End Sub), Reply(DialogResult.No), Reply(DialogResult.Yes))
        Assert.True(openAfterNo)
        ' Cancelling writes nothing, so no backup appears.
        Assert.False(IO.File.Exists(card & "/memch.bak"))
    End Sub

    <Fact>
    Sub ImportShowsTheOtherCardAndKeepsTheOpenModel()
        Dim shown As New List(Of String)
        ' The first import's folder dialog is closed through its CancelButton, and the second
        ' picks the dv10 card.
        Open(InEditor(Sub(editor)
                          Edit(editor, 3, 0, "KEPT")
                          editor.btnImportFromDV.PerformClick()
                          ' After the cancelled import the edited tag stays and the status label
                          ' is still empty, so this reads just KEPT.
                          shown.Add(editor.Grid(3, 0).Value & editor.StatusLabel.Text)
                          editor.btnImportFromDV.PerformClick()
                          shown.Add(editor.StatusLabel.Text)
                          ' The grid now holds the three dv10 channels in bank 01.
                          shown.AddRange(Enumerable.Range(0, editor.Grid.RowCount).Select(Function(i) Row(editor, i)))
                          editor.btnWriteFile.PerformClick()
                      End Sub), Function(f) If(f.Text <> "Browse For Folder", Nothing, Sub() f.CancelButton.PerformClick()), PickFolder(IO.Path.GetFileName(other)))
        Assert.Equal({"KEPT", " Imported AOR AR-DV10 receiver file",
                      "01|00|0433.50000|PMR|25kHz|A-Auto|200KHz|00|1+2|OFF",
                      "01|01|0027.20000|CB|10kHz|AM|8KHz|00|1+2|ON",
                      "01|02|0150.00000|NEW MODE|12.5kHz|err|200KHz|00|1+2|OFF"}, shown)
        Dim written As String() = IO.File.ReadAllLines(card & "/memch.csv")
        ' The written header is still the open card's AR-DV1 line, not the imported file's.
        Assert.StartsWith("SD-BACKUP,MEMORY CH,AR-DV1,", written(0))
        ' The first channel's MC2 line now carries the imported PMR tag, padded with spaces behind
        ' Chr(4).
        Assert.EndsWith(",""PMR" & Chr(4) & "        """, written(3))
    End Sub
End Class
