' The jobs run one at a time: each owns the window's thread, a serial port and the counter.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Form1 made and shown on the test's thread as the program makes it. Each dialog that opens over
''' it is answered with its default button, as a person would, and a message box's text kept:
''' a modal dialog would otherwise hang the test.
''' </summary>
Public Class Window
    Implements IDisposable

    Public ReadOnly Form As New Form1
    Public ReadOnly Messages As New List(Of String)
    Private ReadOnly answering As New Timer With {.Interval = 100}

    Public Sub New()
        AddHandler answering.Tick, AddressOf AnswerDialogs
        answering.Start()
        Form.Show()
        Application.DoEvents()
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each dialog In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot Form).ToList()
            Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            If message IsNot Nothing Then Messages.Add(message.GetValue(dialog))
            CType(dialog.AcceptButton, Button).PerformClick()
        Next
    End Sub

    ''' <summary>
    ''' 导入升级文件, with the file's name typed into the open dialog.
    ''' </summary>
    Public Sub Import(ByVal path As String)
        Form.OpenFileDialog1.FileName = path
        Form.But_dkwj.PerformClick()
    End Sub

    ''' <summary>
    ''' Clicks a menu item with the program's working directory set to directory, as if it had
    ''' been started there, then sets it back.
    ''' </summary>
    Public Sub ClickFrom(ByVal directory As String, ByVal item As ToolStripItem)
        Dim started = Environment.CurrentDirectory
        Environment.CurrentDirectory = directory
        Try
            item.PerformClick()
        Finally
            Environment.CurrentDirectory = started
        End Try
    End Sub

    ''' <summary>
    ''' The folder of stand-ins, where the README starts the program.
    ''' </summary>
    Public Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "..", "..", "..", "..", "stubs"))

    Public Sub Dispose() Implements IDisposable.Dispose
        answering.Stop()
        Form.Close()
        Form.Dispose()
    End Sub
End Class

''' <summary>
''' The counter's stand-in on port number, started as the README starts it; its power switch is
''' typed on its input.
''' </summary>
Public Class Counter
    Implements IDisposable

    Private ReadOnly running As Process
    Private ReadOnly printed As New Concurrent.BlockingCollection(Of String)

    Public Sub New(ByVal number As Integer, Optional ByVal code As String = "0100123456")
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppContext.BaseDirectory, "Counter.exe") & """ " & number & " " & code & " TEST-MODEL") With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        running = Process.Start(start)
        AddHandler running.OutputDataReceived, Sub(sender, e) If e.Data IsNot Nothing Then printed.Add(e.Data)
        running.BeginOutputReadLine()
        WaitFor("counter on port")
    End Sub

    Private Sub WaitFor(ByVal start As String)
        Dim line As String = Nothing
        While printed.TryTake(line, 10000) AndAlso Not line.StartsWith(start)
        End While
    End Sub

    ''' <summary>
    ''' Types "on" or "off" and waits until the counter has taken it.
    ''' </summary>
    Public Sub Switch(ByVal power As String)
        running.StandardInput.WriteLine(power)
        WaitFor("power " & power)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        running.StandardInput.Close()
        running.WaitForExit(5000)
    End Sub
End Class

Public Module UpgradeFiles
    ''' <summary>
    ''' Writes an upgrade file: hex text whose pairs 176 to 384 are the 209-byte parameter area
    ''' (code in 1-10, model in 31-50, the program's checksum text in 201-204) and whose other
    ''' pairs are the program, programLength bytes. Returns its path.
    ''' </summary>
    Public Function WriteUpgradeFile(ByVal name As String, ByVal code As String, ByVal programLength As Integer) As String
        Dim program = Enumerable.Range(0, programLength).Select(Function(i) CByte((7 * i + 3) Mod 256)).ToArray()
        Dim parameters = Enumerable.Repeat(CByte(32), 209).ToArray()
        Dim sum = 0
        For Each b In program
            sum += b
            If sum > 65535 Then sum -= 65535
        Next
        Text.Encoding.ASCII.GetBytes(code).CopyTo(parameters, 0)
        Text.Encoding.ASCII.GetBytes("TEST-MODEL").CopyTo(parameters, 30)
        Text.Encoding.ASCII.GetBytes(Hex(sum)).CopyTo(parameters, 200)
        Dim bytes = program.Take(176).Concat(parameters).Concat(program.Skip(176))
        Dim filePath = Path.Combine(Path.GetTempPath(), name)
        File.WriteAllText(filePath, String.Concat(bytes.Select(Function(b) b.ToString("X2"))))
        Return filePath
    End Function
End Module
