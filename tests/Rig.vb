Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' A virtual serial line (a socat pty pair) with the module stand-in on its far end; type -1 leaves
''' the far end silent. The stand-in's log lines are collected in Log.
''' </summary>
Public Class ModuleLine
    Implements IDisposable

    Public Const Port As String = "/dev/ttyUSB-hermes-test"
    Public Const Far As String = "/tmp/hermes-test-module"
    Public Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(ModuleLine).Assembly.Location), "../../../.."))
    Public ReadOnly Log As New List(Of String)
    Private ReadOnly socat As Process
    Private ReadOnly stub As Process

    Public Sub New(type As Integer, Optional serial As Integer = 1000, Optional moduleType As Integer = 0)
        File.Delete(Port)
        File.Delete(Far)
        socat = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & Far)
        WaitFor(Function() File.Exists(Far))
        If type < 0 Then Return
        Dim args = String.Join(" ", Root & "/stubs/bin/Debug/net48/HermesStubs.exe", Far, type, serial, moduleType, "0123456789ABCDEF01234567")
        stub = New Process With {.StartInfo = New ProcessStartInfo("mono", args) With {.UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler stub.OutputDataReceived, Sub(s, e)
                                                 If e.Data IsNot Nothing Then SyncLock Log : Log.Add(e.Data) : End SyncLock
                                             End Sub
        stub.Start()
        stub.BeginOutputReadLine()
        WaitFor(Function() Log.Count > 0)
    End Sub

    ''' <summary>
    ''' Stops the stand-in, so the module falls silent on a line that stays up.
    ''' </summary>
    Public Sub Silence()
        stub.Kill()
        stub.WaitForExit()
    End Sub

    Public Shared Sub WaitFor(condition As Func(Of Boolean))
        Dim until = Now.AddSeconds(10)
        While Not condition() AndAlso Now < until
            Threading.Thread.Sleep(50)
        End While
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each p In {stub, socat}
            If p IsNot Nothing AndAlso Not p.HasExited Then p.Kill() : p.WaitForExit()
        Next
        File.Delete(Port)
        File.Delete(Far)
    End Sub
End Class

Public Module Rig

    ''' <summary>
    ''' The main window, shown and connected to the port of the line, as a user would.
    ''' </summary>
    Public Function Connected() As MainScreen
        ' Each window's serial worker loops for as long as the process lives, so the pool must not
        ' run out of threads for the next window's worker.
        Threading.ThreadPool.SetMinThreads(64, 64)
        Dim form As New MainScreen
        form.Show()
        form.COMPort.Text = ModuleLine.Port
        form.BtnConnect.PerformClick()
        Return form
    End Function

    ''' <summary>
    ''' Runs action while a WinForms timer, ticking inside each modal loop, reads every modal box that
    ''' opens and answers it with the next reply: a DialogResult closes a message box, a String is
    ''' typed into a file dialog as its file name, an Action(Of Form) works any other dialog. With no
    ''' reply left, OK. Returns the texts of the boxes seen.
    ''' </summary>
    Public Function Answering(action As Action, ParamArray replies As Object()) As List(Of String)
        Dim seen As New List(Of String)
        Dim handled As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f)).ToList()
                    handled.Add(box)
                    Dim reply = If(seen.Count < replies.Length, replies(seen.Count), DialogResult.OK)
                    Dim text = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(box)
                    seen.Add(If(text, box.Text))
                    ' Answered after this tick, so that a box the answer opens gets a tick of its own.
                    box.BeginInvoke(Sub() Answer(box, reply))
                Next
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Return seen
    End Function

    Private Sub Answer(box As Form, reply As Object)
        If TypeOf reply Is DialogResult Then
            box.DialogResult = reply
        ElseIf TypeOf reply Is String Then
            Dim all = Descendants(box)
            all.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = reply
            all.OfType(Of Button).First(Function(b) b.Text = "Open" Or b.Text = "Save").PerformClick()
        Else
            CType(reply, Action(Of Form))(box)
        End If
    End Sub

    Private Function Descendants(parent As Control) As List(Of Control)
        Dim all As New List(Of Control)
        For Each c As Control In parent.Controls
            all.Add(c)
            all.AddRange(Descendants(c))
        Next
        Return all
    End Function

    ''' <summary>
    ''' A new empty folder, made the working folder, for the files of one test.
    ''' </summary>
    Public Function FreshFolder() As String
        Environment.CurrentDirectory = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())).FullName
        Return Environment.CurrentDirectory
    End Function
End Module

Public Module Files

    ''' <summary>
    ''' Sets an attribute of the Device element of a backup file and, when idx is given, the value
    ''' of that setting.
    ''' </summary>
    Public Sub EditBackup(file As String, attribute As String, value As String, Optional idx As Integer = -1, Optional setting As Integer = 0)
        Dim xml As New Xml.XmlDocument
        xml.Load(file)
        CType(xml.GetElementsByTagName("Device")(0), Xml.XmlElement).SetAttribute(attribute, value)
        If idx >= 0 Then CType(xml.GetElementsByTagName("setting")(idx), Xml.XmlElement).SetAttribute("value", setting.ToString)
        xml.Save(file)
    End Sub

    ''' <summary>
    ''' A firmware file of count bytes (byte i is i And 255) from address start, 16 bytes a record,
    ''' framed by S0 and S9 records. Format "S" is plain; "B" codes each record after its first
    ''' character with the pattern (record number + 66 + position) And 255.
    ''' </summary>
    Public Function S19(format As Char, start As Integer, count As Integer, Optional recordType As Char = "1"c) As Byte()
        Dim records As New List(Of String) From {"0030000FC"}
        For a = 0 To count - 1 Step 16
            Dim data = Enumerable.Range(a, Math.Min(16, count - a)).Select(Function(i) CByte(i And 255)).ToList()
            Dim adr = start + a
            data.InsertRange(0, {CByte(data.Count + 3), CByte(adr >> 8), CByte(adr And 255)})
            data.Add(CByte((data.Sum(Function(b) CInt(b)) And 255) Xor 255))
            records.Add(recordType & String.Concat(data.Select(Function(b) b.ToString("X2"))))
        Next
        records.Add("9030000FC")
        Dim file As New List(Of Byte)
        For n = 0 To records.Count - 1
            file.Add(AscW(format))
            For i = 1 To records(n).Length
                Dim ch = AscW(records(n)(i - 1))
                file.Add(If(format = "B"c, (ch Xor (n + 66 + i)) And 255, ch))
            Next
            file.AddRange({13, 10})
        Next
        Return file.ToArray()
    End Function
End Module
