''' <summary>
''' Holds an in-memory copy of the first 256-byte configuration block and converts between radio
''' channel numbers and the frequency words stored in it. The enums give the byte offset of each
''' setting, and the bit masks that pack several options into one byte. The channel conversions
''' depend on the band nibble of pcc_moduleType, so that value must be set before SetCfg0_Chan or
''' ChanFreqFromCfg0 is called. Both functions use the same band base values, so a channel that is
''' written reads back unchanged.
''' </summary>
Module ModuleEprom
    Public pcc_eeprom_ver As Integer = 0

    Public Enum RCPROTO
        RCP_SBUS = &H0
        RCP_CPPM = &H1
    End Enum

    ''' <summary>
    ''' The RSSI output byte is packed: the low nibble selects a channel, bits 4 to 6 hold the mode,
    ''' and bit 7 flags link quality.
    ''' </summary>
    Public Enum RSSI
        RSSI_CHAN_MASK = &HF
        RSSI_MODE_MASK = &H70
        RSSI_LQ_MASK = &H80
        RSSI_NONE = &H0
        RRSI_CHAN = &H10
        RSSI_PWM = &H20
        RSSI_LQ = &H80
    End Enum

    Public Enum FAILSAFE
        FSM_NORC = &H0
        FSM_STORED = &H1
    End Enum

    Public Enum LINK
        LM_LoRa = &H0
        LM_FSK = &H1
    End Enum

    Public Enum TXPWR
        TXP_1000mW = 0
        TXP_700mW = 1
        TXP_500mW = 2
        TXP_300mW = 3
        TXP_200mW = 4
        TXP_120mW = 5
        TXP_80mW = 6
        TXP_40mW = 7
        TXP_20mW = 8
        TXP_10mW = 9
    End Enum

    Public Enum TXPWRSEL
        ''' <summary>
        ''' The low nibble holds a zero-based channel index, so &amp;H0 is channel 1 and &amp;HF is
        ''' channel 16. Bit 4 selects M1 instead.
        ''' </summary>
        TXP_SEL_CH_MASK = &HF
        TXP_SEL_CH1 = &H0
        TXP_SEL_CH16 = &HF
        TXP_SEL_M1 = &H10
        TXP_SEL_CH = &H0
    End Enum

    Public Enum DEVICE
        UNKNOWN = &H0
        TRANSMITTER = &H1
        RECEIVER = &H2

        BOOTUPDATER = &HFF
    End Enum

    Public deviceType As Integer = 0

    Public pcc_moduleType As Byte

    Public Enum MODULETYPE
        ''' <summary>
        ''' The low nibble gives the board variant and the high nibble the band; each E32 value is
        ''' the two combined, for example E32_868T20D = &amp;H10 Or &amp;H01.
        ''' </summary>
        MODULE30D = &H0
        MODULE20D = &H1
        BOARDMASK = &HF
        MODULE433MHz = &H0
        MODULE868MHz = &H10
        MODULE915MHz = &H20
        MODULE2400MHz = &H30
        FREQMASK = &HF0
        E32_433T30D = &H0
        E32_433T20D = &H1
        E32_868T30D = &H10
        E32_868T20D = &H11
        E32_915T30D = &H20
        E32_915T20D = &H21
    End Enum

    ''' <summary>
    ''' Indexes into this buffer match the EPROM offsets below 256.
    ''' </summary>
    Private configEE0(255) As Byte

    Function GetCfg0_u8(ByVal idx As Byte) As Byte
        Return configEE0(idx)
    End Function
    Sub SetCfg0_u8(ByVal idx As Byte, ByVal v As Byte)
        configEE0(idx) = v
    End Sub

    ''' <summary>
    ''' Values are big-endian, with the high byte at idx. idx must be at most 254 so that idx + 1
    ''' stays inside the buffer.
    ''' </summary>
    Function getCfg0_u16(ByVal idx As Byte) As UInt16
        Return ((Convert.ToUInt16(configEE0(idx + 0)) << 8) + configEE0(idx + 1))
    End Function
    Sub SetCfg0_u16(ByVal idx As Byte, ByVal v As UInt16)
        configEE0(idx + 0) = (v >> 8) And &HFF
        configEE0(idx + 1) = v And &HFF
    End Sub

    ''' <summary>
    ''' Each hop uses 3 bytes, so hop runs from 0 to 7. The MSB and MID bytes form a 16-bit word
    ''' scaled by 15.625, and the LSB is ignored. Example: bytes &amp;H66 and &amp;H80 give 408000 +
    ''' 2000 = 410000, which is channel 0 on the 433 band. A MID byte of &amp;H88 gives 410125,
    ''' which is channel 1. Any band not listed leaves chan at 0.
    ''' </summary>
    Function ChanFreqFromCfg0(ByVal hop As UInt16) As UInt16
        Dim freq As UInt32
        Dim chan As Integer = 0

        freq = GetCfg0_u8(EPROM.Freq0MSB + hop * 3) * 4000
        freq += GetCfg0_u8(EPROM.Freq0MID + hop * 3) * 125 / 8
        Select Case (pcc_moduleType And MODULETYPE.FREQMASK)
            Case MODULETYPE.MODULE433MHz
                ' The "/" division gives a fractional quotient, which is rounded when it is stored
                ' in chan.
                chan = (freq - 410000) / 125
            Case MODULETYPE.MODULE868MHz
                chan = (freq - 850000) / 125
            Case MODULETYPE.MODULE915MHz
                chan = (freq - 900000) / 125
        End Select
        ' The result is clamped to 0 to 255, so frequencies below the band base read as channel 0.
        If chan < 0 Then
            chan = 0
        End If
        If chan > 255 Then
            chan = 255
        End If
        Return chan
    End Function

    ''' <summary>
    ''' This is the inverse of ChanFreqFromCfg0: each channel adds 8 to the 16-bit word, which is
    ''' 125 after scaling. Example: channel 1 on 868 gives &amp;HD488. Any unlisted band keeps the
    ''' 433 base &amp;H6680.
    ''' </summary>
    Sub SetCfg0_Chan(ByVal hop As Integer, ByVal chan As Integer)
        Dim freq As UInt16 = &H6680
        Select Case (pcc_moduleType And MODULETYPE.FREQMASK)
            Case MODULETYPE.MODULE433MHz
                freq = &H6680 + chan * 8
            Case MODULETYPE.MODULE868MHz
                freq = &HD480 + chan * 8
            Case MODULETYPE.MODULE915MHz
                freq = &HE100 + chan * 8
        End Select
        SetCfg0_u8(EPROM.Freq0MSB + hop * 3, (freq >> 8) And &HFF)
        SetCfg0_u8(EPROM.Freq0MID + hop * 3, freq And &HFF)
        SetCfg0_u8(EPROM.Freq0LSB + hop * 3, 0)
    End Sub


    ''' <summary>
    ''' Byte offsets into the configuration. Frequencies take 3 bytes per hop and failsafe values
    ''' take 2 bytes per channel. A second block starts at 256.
    ''' </summary>
    Public Enum EPROM
        EE0 = 0
        versionEE0 = 0
        validEE0 = 1
        ownerEE0 = 2
        RCProtocol = 21

        Freq0LSB = 22
        Freq0MID = 23
        Freq0MSB = 24

        Freq1LSB = 25
        Freq2LSB = 28
        Freq3LSB = 31
        Freq4LSB = 34
        Freq5LSB = 37
        Freq6LSB = 40
        Freq7LSB = 43

        RxRSSIOutMode = 48
        RxTelemMode = 49
        TelemetrySpeed = 50
        RxTelemPower = 51
        TxPowerMin = 52
        TxPowerMid = 53
        TxPowerMax = 54
        TxPowerSel = 55
        LinkMode = 56

        PairCode0 = 57
        PairCode1 = 58
        PairCode2 = 59

        ''' <summary>
        ''' Sixteen two-byte failsafe channel values fill offsets 60 to 91.
        ''' </summary>
        RxCH1Fail = 60
        RxCH2Fail = 62
        RxCH3Fail = 64
        RxCH4Fail = 66
        RxCH5Fail = 68
        RxCH6Fail = 70
        RxCH7Fail = 72
        RxCH8Fail = 74
        RxCH9Fail = 76
        RxCH10Fail = 78
        RxCH11Fail = 80
        RxCH12Fail = 82
        RxCH13Fail = 84
        RxCH14Fail = 86
        RxCH15Fail = 88
        RxCH16Fail = 90
        RxCHFlagsFail = 92
        RxFailTimeout = 93
        RxFailMode = 94

        lastEE0 = &HFF

        EE1 = 256
        versionEE1 = 256
        validEE1 = 257
        ownerEE1 = 258
        Serial0 = 259
        Serial1 = 260
        Serial2 = 261
        verMajor = 262
        verMinor = 263
        verRev = 264
        deviceType = 265
        USARTspeed = 266
        moduleType = 267

        EE2 = 512
    End Enum
End Module
