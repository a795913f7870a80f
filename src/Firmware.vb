''' <summary>
''' Reads a user-chosen firmware file into a 32 KB byte image using S-record style text. Each
''' record's hex characters are either plain ('S' files) or XORed with a per-record pattern ('B'
''' files). LoadFirmware sets user_base for the device type, clears bytes, first and last, reads the
''' file's first character into the shared line buffer, and passes the open stream to Load_CodedS19.
''' That loader decodes one record at a time from line, verifies its checksum, copies type-1 data to
''' bytes at its address minus user_base, and then moves past control characters to the next record.
''' On success first is 0 and last is the exclusive end offset rounded up to a multiple of 128; each
''' failure shows a message box and returns False.
''' </summary>
Module Firmware

    ''' <summary>
    ''' Image buffer indexed by record address minus user_base; its 32768 entries accept addresses
    ''' from user_base up to user_base + &amp;H7FFF.
    ''' </summary>
    Public bytes(32767) As Byte

    ''' <summary>
    ''' Lowest offset written by a type-1 record; loading fails unless it ends at 0.
    ''' </summary>
    Public first As Integer
    ''' <summary>
    ''' One past the highest offset written, later rounded up to a multiple of 128.
    ''' </summary>
    Public last As Integer
    ''' <summary>
    ''' Address that maps to bytes(0); LoadFirmware sets it per device before parsing.
    ''' </summary>
    Public user_base As Integer = &H9000

    ''' <summary>
    ''' Shared record buffer: line(0) holds the leading character, line(1) the type, line(2..3) the
    ''' count, then address, data and checksum as hex text; SkipWhite and the loaders also leave the
    ''' next record's first character in line(0).
    ''' </summary>
    Private line(300) As Byte
    ''' <summary>
    ''' XOR pattern matched to character positions in line; all zeros for plain files.
    ''' </summary>
    Private depattern(511) As Byte

    ''' <summary>
    ''' Parses the two hex characters at buf(idx) and buf(idx+1), high digit first, in either case;
    ''' a character that is not a hex digit counts as 0, so "3F" gives 63 and "G7" gives 7.
    ''' </summary>
    Function FromHex(ByVal idx As Integer, ByVal buf() As Byte) As Integer
        Dim val1 As Byte = 0
        Dim bb As Byte
        bb = buf(idx)

        If bb >= 48 And bb <= 57 Then
            val1 = (bb - 48) << 4
        End If
        If bb >= 65 And bb <= 70 Then
            val1 = (bb - 65 + 10) << 4
        End If
        If bb >= 97 And bb <= 102 Then
            val1 = (bb - 97 + 10) << 4
        End If

        bb = buf(idx + 1)

        If bb >= 48 And bb <= 57 Then
            val1 = val1 + (bb - 48)
        End If
        If bb >= 65 And bb <= 70 Then
            val1 = val1 + (bb - 65 + 10)
        End If
        If bb >= 97 And bb <= 102 Then
            val1 = val1 + (bb - 97 + 10)
        End If

        Return val1
    End Function

    Function LoadFirmware(ByVal deviceType) As Boolean
        Dim fd As New OpenFileDialog
        Select Case deviceType
            Case DEVICE.TRANSMITTER
                fd.Filter = "Transmitter firmware|*.txf"
                ' Bootloader images map from &H8000, the other devices from &H9000.
                user_base = &H9000
            Case DEVICE.RECEIVER
                fd.Filter = "Receiver firmware|*.rxf"
                user_base = &H9000
            Case DEVICE.BOOTUPDATER
                fd.Filter = "bootloader firmware|*.bot"
                user_base = &H8000
            Case Else
                MessageBox.Show("Can't load firmware for this device", "Hermes")
                Return False
        End Select
        If fd.ShowDialog() <> DialogResult.OK Then
            Return False
        End If

        Dim fr As System.IO.FileStream = System.IO.File.OpenRead(fd.FileName())
        ' first starts above any possible offset so the first type-1 record sets it; with no
        ' type-1 record it stays nonzero and the load fails.
        first = 16777215
        last = 0

        ' Clearing the whole image leaves zeros in any gaps between records.
        For i As Integer = 0 To &H7FFF
            bytes(i) = 0
        Next

        If fr.Length < 1000 Then
            fr.Close()
            MessageBox.Show("File corrupted (len)", "Hermes")
            Return False
        End If

        ' The leading character stays in line(0), where Load_CodedS19 takes it as the marker every
        ' later record must repeat.
        fr.Read(line, 0, 1)
        Select Case line(0)
            Case 66 ' "B"	; 	format B - coded - S19-linearni adresovani
                Dim success As Boolean = Load_CodedS19(fr)
                fr.Close()
                Return success

            Case 83 ' "S"	; 	format S - uncoded - S19-linearni adresovani
                ' Plain files share the loader; prepareDecode gives them an all-zero pattern, so
                ' no character changes.
                Dim success As Boolean = Load_CodedS19(fr)
                fr.Close()
                Return success

            Case Else
                ' neznamy format		; chybi format - konec
                fr.Close()
                MessageBox.Show("Unsupported file format!", "hermes")
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Reads single bytes until one is 32 or above, leaving it in line(0), and returns how many
    ''' bytes it consumed including that one.
    ''' </summary>
    Function SkipWhite(ByVal fr As System.IO.FileStream)
        Dim i As Integer = 0

        Do
            ' Zeroing first means end of file leaves line(0) at 0, which matches no start marker,
            ' so the caller's loop ends.
            line(0) = 0
            If fr.Read(line, 0, 1) = 0 Then
                SkipWhite = i
                Exit Function
            End If

            i = i + 1
            If line(0) >= 32 Then
                SkipWhite = i
                Exit Function
            End If
        Loop
    End Function

    ''' <summary>
    ''' Plain-text variant of Load_CodedS19: parses with FromHex directly and skips separators
    ''' inline rather than through SkipWhite, with the same record, checksum, address and length
    ''' checks.
    ''' </summary>
    Function _Load_S19(ByVal fr As System.IO.FileStream) As Boolean
        Dim dtsize As Integer = fr.Length
        Dim flploc As Integer = 1

        While line(0) = 83 ' "S"
            fr.Read(line, 1, 3)
            Dim cnt As Byte = FromHex(2, line)
            If 4 + cnt * 2 > line.Length Then
                MessageBox.Show("File corrupted (len)", "Hermes")
                Return False
            End If
            fr.Read(line, 4, cnt * 2)
            flploc = flploc + cnt * 2 + 3
            Dim crc As Integer = 0

            For i As Integer = 0 To cnt - 1
                Dim datb As Integer = FromHex(2 + i * 2, line)
                crc = crc + datb
            Next

            Dim crcy As Integer = FromHex(2 + cnt * 2, line)
            crc = (crc And 255) Xor 255
            If crc <> crcy Then
                MessageBox.Show("File corrupted (crc)", "Hermes")
                Return False
            End If

            Select Case line(1)
                Case 49 ' "1" 
                    Dim adr As Integer
                    adr = (FromHex(4, line) << 8) + FromHex(6, line)
                    If adr < user_base Or adr > &HFF80 Then
                        MessageBox.Show("File corrupted (addr)", "Hermes")
                        Return False
                    End If
                    adr = adr - user_base
                    If adr < first Then
                        first = adr
                    End If
                    For i As Integer = 0 To cnt - 1 - 3
                        Dim datb As Integer = FromHex(8 + i * 2, line)
                        If adr > &H7FFF Then
                            MessageBox.Show("File corrupted (len)", "Hermes")
                            Return False
                        End If
                        bytes(adr) = datb
                        adr = adr + 1
                    Next
                    If adr > last Then
                        last = adr
                    End If

                Case 48 ' "0"
                Case 57 ' "9"
                    ' end
                Case Else
                    MessageBox.Show("File corrupted (id)", "Hermes")
                    Return False
            End Select

            Do
                ' Consumes control characters such as line breaks, counting them in flploc, until
                ' the next record's first character is in line(0).
                If fr.Read(line, 0, 1) = 0 Then Exit Do
                flploc = flploc + 1
                If line(0) >= 32 Then
                    Exit Do
                End If
            Loop
        End While
        If flploc < dtsize Then
            MessageBox.Show("File corrupted (len)", "Hermes")
            Return False
        End If
        If first Then
            MessageBox.Show("File corrupted (sta)", "Hermes")
            Return False
        End If

        If last And 127 Then
            last = ((last Or 127) + 1)
        End If

        Return True
    End Function

    ''' <summary>
    ''' For format 'B', entry i becomes (lineNr + 66 + i) And 255, so record 0 starts 66, 67, ...
    ''' and wraps to 0 at i = 190, and each later record shifts the sequence by one; any other
    ''' format gets zeros.
    ''' </summary>
    Sub prepareDecode(ByVal format As Byte, ByVal lineNr As Integer)
        If format = Asc("B") Then
            For i As Integer = 0 To 511
                depattern(i) = (lineNr + format + i) And 255
            Next
            Exit Sub
        End If
        For i As Integer = 0 To 511
            depattern(i) = 0
        Next
    End Sub

    ''' <summary>
    ''' idx is a position in line, so each character is XORed with the pattern entry at that same
    ''' position before FromHex parses the pair.
    ''' </summary>
    Function DecodeHex(ByVal idx As Integer, ByVal buf() As Byte) As Integer
        Dim bb(2) As Byte
        bb(0) = buf(idx) Xor depattern(idx)
        bb(1) = buf(idx + 1) Xor depattern(idx + 1)

        Return FromHex(0, bb)
    End Function

    ''' <summary>
    ''' Parses records while each begins with the first record's character; returns True only if
    ''' every record passes, the whole file is consumed and the image starts at offset 0.
    ''' </summary>
    Function Load_CodedS19(ByVal fr As System.IO.FileStream) As Boolean
        Dim dtsize As Integer = fr.Length
        Dim flploc As Integer = 1
        Dim i, datb, adr, crc, len, crcy As Integer
        Dim lineNr As Integer = 0
        ' The leading character is both the marker each record must repeat and the format passed
        ' to prepareDecode.
        Dim begin As Byte = line(0)
        Dim rectype As Byte

        While line(0) = begin
            ' lineNr counts records from 0, so each record gets its own pattern.
            prepareDecode(begin, lineNr)
            lineNr = lineNr + 1
            fr.Read(line, 1, 3)
            len = DecodeHex(2, line)
            ' line holds 301 bytes, so counts above 148 are rejected before reading, since 4 + 149
            ' * 2 = 302.
            If 4 + len * 2 > line.Length Or 4 + len * 2 > depattern.Length Then
                MessageBox.Show("File corrupted (len)", "Hermes")
                Return False
            End If
            fr.Read(line, 4, len * 2)
            ' flploc counts bytes consumed: the leading character, 3 header characters and 2 per
            ' counted byte; it must reach the file length at the end.
            flploc = flploc + len * 2 + 3
            crc = 0

            ' Sums len bytes starting at the count byte itself, so count, address and data are
            ' included and the trailing checksum is not.
            For i = 0 To len - 1
                datb = DecodeHex(2 + i * 2, line)
                crc = crc + datb
            Next
            crcy = DecodeHex(2 + len * 2, line)
            ' The checksum is the ones' complement of the low byte of the sum: count 04, address
            ' 90 00 and data 12 sum to &HA6, so the record must end in &H59.
            crc = (crc And 255) Xor 255
            If crc <> crcy Then
                MessageBox.Show("File corrupted (crc)", "Hermes")
                Return False
            End If

            ' The type character at position 1 is decoded with its own pattern entry; position 0
            ' is never XORed.
            rectype = line(1) Xor depattern(1)
            Select Case rectype
                ' Types 0 and 9 pass the checksum but store nothing.
                Case 48 ' "0"
                Case 57 ' "9"
                ' end
                Case 49 ' "1" 
                    ' Big-endian 16-bit address that must lie between user_base and &HFF80.
                    adr = (DecodeHex(4, line) << 8) + DecodeHex(6, line)
                    If adr < user_base Or adr > &HFF80 Then
                        MessageBox.Show("File corrupted (addr)", "Hermes")
                        Return False
                    End If
                    adr = adr - user_base
                    If adr < first Then
                        first = adr
                    End If
                    ' len counts 2 address bytes and 1 checksum, so len - 3 data bytes are stored,
                    ' each checked against the end of bytes.
                    For i = 0 To len - 1 - 3
                        datb = DecodeHex(8 + i * 2, line)
                        If adr > &H7FFF Then
                            MessageBox.Show("File corrupted (len)", "Hermes")
                            Return False
                        End If
                        bytes(adr) = datb
                        adr = adr + 1
                    Next
                    ' last is exclusive: one past the final byte written.
                    If adr > last Then
                        last = adr
                    End If

                Case Else
                    MessageBox.Show("File corrupted (id)", "Hermes")
                    Return False
            End Select

            flploc += SkipWhite(fr)
        End While
        ' Stopping early, for example at a record that starts with a different character, leaves
        ' flploc below the file length.
        If flploc < dtsize Then
            MessageBox.Show("File corrupted (len)", "Hermes")
            Return False
        End If
        ' A nonzero first, including the untouched seed value, means the image does not start
        ' exactly at user_base.
        If first Then
            MessageBox.Show("File corrupted (sta)", "Hermes")
            Return False
        End If

        ' Rounds up to a multiple of 128: &H1234 Or 127 is &H127F, plus 1 gives &H1280; exact
        ' multiples stay unchanged.
        If last And 127 Then
            last = ((last Or 127) + 1)
        End If

        Return True
    End Function

End Module
