''' <summary>
''' Keeps one semicolon-separated text file per device type, named register.&lt;device&gt;, in a
''' fixed folder. Register asks GetNextSerial for a number by scanning that file, then
''' RegisterSerial appends a line with that number. OpenDB only checks that the folder exists.
''' Errors are shown in a message box and signalled by the return value.
''' </summary>
Public Class DeviceRegister
    ''' <summary>
    ''' The trailing backslash is needed because file names are joined directly onto this string.
    ''' </summary>
    Private path As String = "c:\garrolio_register\"
    Public opened As Boolean = False
    Public exists As Boolean = False
    Private lastnum As Integer = 0

    ''' <summary>
    ''' Sets exists and returns 2 when the folder is missing, otherwise 0.
    ''' </summary>
    Public Function OpenDB(ByVal fname As String) As Integer
        exists = False
        If Not My.Computer.FileSystem.DirectoryExists(path) Then
            Return 2
        End If
        exists = True
        Return 0
    End Function

    Public Sub CloseDB()

    End Sub

    Public Function GetNextSerial(ByVal device) As String
        Dim last As Integer = 0
        Dim Line As String
        Dim data() As String
        Dim num As Integer
        Dim rd As System.IO.StreamReader
        Try
            rd = FileIO.FileSystem.OpenTextFileReader(path + "register." + device)
        Catch ex As Exception
            MessageBox.Show("can't open register file (rd): " + device)
            Return "0"
        End Try

        While Not rd.EndOfStream
            Line = rd.ReadLine()
            data = Line.Split(";"c)
            Try
                ' Field 1 holds the serial. Lines with fewer fields throw and are skipped, and Val
                ' yields 0 for non-numeric text.
                num = Val(data(1))
                If num > last Then
                    last = num
                End If
            Catch exx As Exception

            End Try
        End While

        rd.Close()

        ' Serials start at 1000. An empty file gives 1000, and a highest serial of 1000 gives
        ' 1001.
        If last < 1000 Then
            last = 1000
        Else
            last = last + 1
        End If
        GetNextSerial = last.ToString
    End Function

    Public Function RegisterSerial(ByVal device As String, ByVal serial As String, ByVal ArmID As String, ByVal HWid As Integer, ByVal person As String, ByVal info As String) As Boolean
        Dim line As String
        Dim wr As System.IO.StreamWriter
        Try
            ' True appends, creating the file if it is absent.
            wr = FileIO.FileSystem.OpenTextFileWriter(path & "register." & device, True)
        Catch ex As Exception
            MessageBox.Show("can't open register file (wr): " & device)
            Return False
        End Try
        Dim dd As Date = Now

        ' The serial is the second field, which GetNextSerial reads back.
        line = device & ";" & serial & ";" & ArmID & ";" & HWid.ToString & ";" & person & ";" & info & ";" & dd.ToString & ";" & ""
        Try
            wr.WriteLine(line)
        Catch ex As Exception
            MessageBox.Show("Can't write register:" & device)
            wr.Close()
            Return False
        End Try
        wr.Close()
        Return True
    End Function

    Public Function Register(ByVal device As String, ByVal ArmID As String, ByVal HWid As Integer, ByVal person As String, ByVal info As String) As String
        Dim serial As String = GetNextSerial(device)
        ' A read failure returns "0", so nothing is written.
        If CInt(Val(serial)) < 1000 Then
            Return ""
        End If
        If RegisterSerial(device, serial, ArmID, HWid.ToString, person, info) Then
            Return serial
        End If
        Return ""
    End Function

End Class
