Module App
    ' The SD-BACKUP header line; Row2 and RowEnd keep the MC0 and MC9 lines whole.
    Public Structure MemoryChannelHeader
        Dim Title, Type, Device, Firmware, DateTime, Row2, RowEnd As String
    End Structure
    ' One channel: its MC1, MC2 and MC3 lines, fields kept as text in the file's order.
    Public Structure MemoryChannel
        Dim RowNameMc1, NumBank, NumChannel, FrequencyRx, FrequencyStep, Adjust, Offset, Dummy1, CwPitch, VoiceDescramblerFrequency, DCREncryptionCode, VoiceSquelch, SelectSquelch, AGC, Dummy2 As String
        Dim RowNameMc2, AutoNotch, NoiseRedirection, DMRSlotSelection, SquelchType, DigitalDataOutput, DigitalModeEnable, AnalogReceiveMode, DigitalDecodeMode, IFBandWidth, ToneSquelchFrequency, VoiceDescrambler, DCSCode, ChannelRegisteredFlg, Dummy3, PassChannel, Dummy4, WriteProtect, Dummy5, MemoryTag As String
        Dim RowNameMC3, DMRColorCode, DMRMuteByColorCode, TTCSlotNumber, APCOP25NACCode, APCOP25MuteByNACCode, Dummy7, NXDNRanCode, NXDNMuteByRanCode, Dummy8 As String
    End Structure
    Public ChannelsHD As MemoryChannelHeader
    Public Channels() As MemoryChannel
    ' The open card's folder, ending in "\".
    Public FilePath As String
    Public flMemoryChannel As New List(Of String)
    Public frmMain As frmMain
    '-------------------------------------------------------------------------------
    Public Sub Main()
        Application.EnableVisualStyles()
        frmMain = New frmMain
        Application.Run(frmMain)
    End Sub
End Module
