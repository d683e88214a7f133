' Stand-in for the banknote counter, a device that cannot be had here. It starts socat for a raw
' linked pair of pseudo-terminals, one end linked at /dev/ttyUSB<N> so that the updater finds it
' as port N, and on the other end it speaks the protocol that Form1 speaks: the info frame, the
' reset into its boot loader, and in the boot loader the link, erase, program blocks and the
' parameter block. Its power switch is typed on its console: "off" and "on".
' Usage: mono Counter.exe [N] [code, ten characters] [model]; it ends at the end of its input.
Module Counter
    ''' <summary>
    ''' Milliseconds before each answer, as the device takes to reply.
    ''' </summary>
    Private Const AnswerPause As Integer = 100
    ''' <summary>
    ''' How long the boot loader waits for ten &amp;HAC before it starts the program.
    ''' </summary>
    Private Const BootWait As Integer = 5000

    Private ReadOnly incoming As New BlockingCollection(Of Byte)
    Private ReadOnly power As New Object
    Private line As FileStream
    ''' <summary>
    ''' 209 bytes, laid out as the upgrade file's parameter area: 1-4 version, 5-10 software
    ''' number, 31-50 model (1-based).
    ''' </summary>
    Private parameters(208) As Byte
    ''' <summary>
    ''' How many program blocks were written since the last erase.
    ''' </summary>
    Private programBlocks As Integer
    ''' <summary>
    ''' "off", "program" (its program runs) or "boot" (its boot loader runs).
    ''' </summary>
    Private state As String = "program"
    Private linked As Boolean
    ''' <summary>
    ''' A byte taken to look at and put back, or -1.
    ''' </summary>
    Private pushedBack As Integer = -1
    Private bootUntil As DateTime

    Sub Main(ByVal args As String())
        Dim number = If(args.Length > 0, args(0), "1")
        Dim code = If(args.Length > 1, args(1), "0100123456")
        Dim model = If(args.Length > 2, args(2), "TEST-MODEL")
        For i = 0 To 208
            parameters(i) = 32
        Next
        Encoding.Default.GetBytes(Left(code, 10)).CopyTo(parameters, 0)
        Encoding.Default.GetBytes(Left(model, 20)).CopyTo(parameters, 30)

        Dim link = "/dev/ttyUSB" & number
        Dim own = Path.Combine(Path.GetTempPath(), "counter-ttyUSB" & number)
        Dim socat = Process.Start("socat", "pty,raw,echo=0,link=" & link & " pty,raw,echo=0,link=" & own)
        Dim started = DateTime.Now
        While Not (File.Exists(link) And File.Exists(own)) And DateTime.Now < started.AddSeconds(5)
            Thread.Sleep(50)
        End While
        line = New FileStream(own, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Dim reader As New Thread(AddressOf Receive) With {.IsBackground = True}
        reader.Start()
        Dim server As New Thread(AddressOf Serve) With {.IsBackground = True}
        server.Start()
        AddHandler Console.CancelKeyPress, Sub() Finish(socat, link, own)
        Console.WriteLine("counter on port " & number & " (" & link & "), running its program: " & Describe(parameters))
        Console.WriteLine("type off or on; end of input ends it")

        Dim typed = Console.ReadLine()
        While typed IsNot Nothing
            Select Case Trim(typed)
                Case "off"
                    SyncLock power
                        state = "off"
                    End SyncLock
                    Console.WriteLine("power off")
                Case "on"
                    PowerOn()
                Case Else
                    Console.WriteLine("unknown: " & typed)
            End Select
            typed = Console.ReadLine()
        End While
        Finish(socat, link, own)
    End Sub

    Private Sub Finish(ByVal socat As Process, ByVal link As String, ByVal own As String)
        If Not socat.HasExited Then socat.Kill()
        File.Delete(link)
        File.Delete(own)
        Console.WriteLine("counter ended")
        Environment.Exit(0)
    End Sub

    ''' <summary>
    ''' Switched on, the boot loader announces itself with &amp;HAF then &amp;HFA, one byte at a
    ''' time, and waits for the link before it starts the program.
    ''' </summary>
    Private Sub PowerOn()
        SyncLock power
            Console.WriteLine("power on: boot loader")
            Dim stale As Byte
            While incoming.TryTake(stale)
            End While
            pushedBack = -1
            state = "boot"
            linked = False
            Send(&HAF)
            Thread.Sleep(100)
            Send(&HFA)
            bootUntil = DateTime.Now.AddMilliseconds(BootWait)
        End SyncLock
    End Sub

    ''' <summary>
    ''' Reads the line until socat ends.
    ''' </summary>
    Private Sub Receive()
        Dim chunk(4095) As Byte
        Try
            Do
                Dim count = line.Read(chunk, 0, chunk.Length)
                For i = 0 To count - 1
                    incoming.Add(chunk(i))
                Next
            Loop
        Catch ex As IOException
        End Try
    End Sub

    Private Sub Send(ByVal ParamArray bytes As Byte())
        SyncLock line
            line.Write(bytes, 0, bytes.Length)
            line.Flush()
        End SyncLock
        Console.WriteLine("  -> " & HexText(bytes, 8) & If(bytes.Length > 8, " ... (" & bytes.Length & " bytes)", ""))
    End Sub

    Private Sub Answer(ByVal ParamArray bytes As Byte())
        Thread.Sleep(AnswerPause)
        Send(bytes)
    End Sub

    Private Function HexText(ByVal bytes As Byte(), ByVal most As Integer) As String
        Return String.Join(" ", bytes.Take(most).Select(Function(b) b.ToString("X2")))
    End Function

    Private Function Describe(ByVal block As Byte()) As String
        Return "version " & Encoding.Default.GetString(block, 0, 4) & ", number " & Encoding.Default.GetString(block, 4, 6) &
            ", model " & Trim(Encoding.Default.GetString(block, 30, 20))
    End Function

    ''' <summary>
    ''' The next byte within the time given, or -1.
    ''' </summary>
    Private Function NextByte(ByVal milliseconds As Integer) As Integer
        Dim b As Byte
        If pushedBack >= 0 Then
            b = pushedBack
            pushedBack = -1
            Return b
        End If
        If incoming.TryTake(b, milliseconds) Then Return b
        Return -1
    End Function

    ''' <summary>
    ''' The next count bytes, or Nothing when the line goes quiet for a second before they come.
    ''' </summary>
    Private Function NextBytes(ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        For i = 0 To count - 1
            Dim b = NextByte(1000)
            If b < 0 Then Return Nothing
            bytes(i) = b
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Takes commands one byte at a time. Ten equal bytes make the info request (&amp;HEA) or the
    ''' link request (&amp;HAC); the host may send a request twice, so copies that came in during
    ''' the pause before the answer are dropped.
    ''' </summary>
    Private Sub Serve()
        Dim last As Integer = -1
        Dim run As Integer
        Do
            Dim b = NextByte(100)
            SyncLock power
                If state = "boot" And Not linked And DateTime.Now > bootUntil Then
                    state = "program"
                    Console.WriteLine("boot loader not linked: the program starts")
                End If
                If b < 0 Or state = "off" Then Continue Do
                If b = last Then run += 1 Else run = 1
                last = b
                Select Case b
                    Case &HEA, &HAC
                        If run = 10 Then
                            run = 0
                            Thread.Sleep(AnswerPause)
                            Dim copy = NextByte(0)
                            While copy = b
                                copy = NextByte(0)
                            End While
                            pushedBack = copy
                            If b = &HEA Then InfoRequest() Else LinkRequest()
                        End If
                    Case &HFC
                        Command(b, NextBytes(3))
                    Case &HCA
                        Command(b, NextBytes(1))
                    Case 58, 63, 62
                        If state = "boot" Then Block(b, NextBytes(513)) Else Console.WriteLine("<- " & b & " ignored: not in the boot loader")
                    Case Else
                        Console.WriteLine("<- " & b.ToString("X2") & " ignored")
                End Select
            End SyncLock
        Loop
    End Sub

    Private Sub InfoRequest()
        Console.WriteLine("<- info request")
        If state <> "program" Then Return
        Dim frame(289) As Byte
        parameters.CopyTo(frame, 0)
        For i = 209 To 289
            frame(i) = &HFF
        Next
        Send(frame)
    End Sub

    Private Sub LinkRequest()
        Console.WriteLine("<- link request")
        If state = "program" Then
            Send(&HCA, &H1)
        Else
            linked = True
            Send(&HCF, &HCF)
        End If
    End Sub

    Private Sub Command(ByVal first As Byte, ByVal rest As Byte())
        If rest Is Nothing Then
            Console.WriteLine("<- " & first.ToString("X2") & " cut short")
            Return
        End If
        Console.WriteLine("<- " & first.ToString("X2") & " " & HexText(rest, 3))
        If first = &HFC AndAlso rest(0) = &H2 AndAlso rest(1) = &HFF AndAlso rest(2) = &HCF AndAlso state = "program" Then
            Console.WriteLine("reset: boot loader")
            state = "boot"
            linked = False
            bootUntil = DateTime.Now.AddMilliseconds(BootWait)
        ElseIf first = &HCA AndAlso rest(0) >= &HC1 AndAlso rest(0) <= &HC4 AndAlso state = "boot" Then
            Console.WriteLine("erase " & rest(0).ToString("X2") & ": program area cleared")
            programBlocks = 0
            Answer(&HCF, &H1)
        End If
    End Sub

    ''' <summary>
    ''' A program block (header 58 full, 63 last) or the parameter block (header 62): 512 data
    ''' bytes and a checksum byte, (header + data) Mod 256. The parameter block's first 209 bytes
    ''' become the parameters, and the new program starts.
    ''' </summary>
    Private Sub Block(ByVal header As Byte, ByVal rest As Byte())
        If rest Is Nothing Then
            Console.WriteLine("<- block " & header & " cut short")
            Return
        End If
        Dim sum As Integer = header
        For i = 0 To 511
            sum += rest(i)
        Next
        If sum Mod 256 <> rest(512) Then
            Console.WriteLine("<- block " & header & ": wrong checksum " & rest(512).ToString("X2") & ", expected " & (sum Mod 256).ToString("X2"))
            Answer(&HCF, &HA4)
        ElseIf header = 62 Then
            Array.Copy(rest, parameters, 209)
            Console.WriteLine("<- parameter block: " & Describe(parameters) & "; the program starts (" & programBlocks & " blocks)")
            Answer(&HCF, &H1)
            state = "program"
        Else
            programBlocks += 1
            Console.WriteLine("<- program block " & programBlocks & If(header = 63, " (last)", ""))
            Answer(&HCF, &H1)
        End If
    End Sub
End Module
