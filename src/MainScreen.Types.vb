' Declares part of the MainScreen form: five event-bound labels, fixed numeric command codes, a
' ten-value receive-state sequence and a parameterless callback delegate type.
Partial Class MainScreen
    Inherits System.Windows.Forms.Form

    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents Label21 As System.Windows.Forms.Label
    Private WithEvents Label20 As System.Windows.Forms.Label
    Private WithEvents Label19 As System.Windows.Forms.Label

    ''' <summary>
    ''' Each value is set explicitly and 3, 7 and 10 to 12 are skipped, so every name keeps its
    ''' stated integer code.
    ''' </summary>
    Public Enum COMMAND As Integer
        PCC_INVALID = 0
        PCC_EXIT = 1
        PCC_IDENT = 2
        PCC_WRITE_EPROM_BYTES = 4
        PCC_READ_EPROM_BYTES = 5
        PCC_READ_EPROM_FROM_LEN = 6
        PCC_WRITE_FLASH_BLOCK = 8
        PCC_WRITE_CONFIG0 = 9
        PCC_SCAN = 13
    End Enum

    ''' <summary>
    ''' States run 0 to 9 in the order of the named message parts.
    ''' </summary>
    Public Enum RSTATE As Integer
        IDLE = 0
        GOT_START = 1
        GOT_DEV = 2
        GOT_CMD = 3
        GOT_LEN = 4
        DATA = 5
        GOT_DATA = 6
        GOT_CRC1 = 7
        GOT_CRC2 = 8
        COMPLETED = 9
    End Enum

    ''' <summary>
    ''' Matches any Sub that takes no arguments.
    ''' </summary>
    Public Delegate Sub UpdateCallback()

End Class
