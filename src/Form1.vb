Imports System.IO
Public Class Form1
    ''' <summary>
    ''' Port number as text, taken from the digits that end a port name. It is "0" when no port was
    ''' found, and the start, repair and read buttons check that with CDbl before opening anything.
    ''' </summary>
    Private dkh As String
    ''' <summary>
    ''' Byte count waiting in the receive buffer when the last receive event fired. Delay zeroes it
    ''' on entry and treats any nonzero value as a reply.
    ''' </summary>
    Private js_cnt As Integer
    Private ARR_FS() As Byte
    ''' <summary>
    ''' Last reply shorter than 30 bytes or, while smxx is True, the 290-byte information block. The
    ''' reply checks read its first two bytes.
    ''' </summary>
    Private ARR_JS() As Byte
    Private ARR_JS_SJ() As Byte
    ''' <summary>
    ''' Link handshake state, used only while xzjs_z is "链接". 0 waits for &amp;HAF, 1 waits for
    ''' &amp;HFA, and 2 means the pair arrived, which ends Delay.
    ''' </summary>
    Private xzjs_w As Byte
    ''' <summary>
    ''' Mode text. "链接" switches OnComm to the single-byte handshake and makes Delay wait for state
    ''' 2 instead of for any data.
    ''' </summary>
    Private xzjs_z As String
    ''' <summary>
    ''' Eleven-byte scratch array filled by GBKEncodeURI. ISP_EEP sends its first ten bytes at the
    ''' start of the settings block.
    ''' </summary>
    Private rjbh_z(0 To 10) As Byte
    Private title_z As String
    ''' <summary>
    ''' Delay keeps waiting only while this is True; XZZCCX and sjjc set it before talking to the
    ''' device.
    ''' </summary>
    Private xzzt_w As Boolean
    Private cxxzcs As Integer
    Private yssj As Integer
    Private rjxym As String
    ''' <summary>
    ''' While True, OnComm keeps a 290-byte reply. sjjc sets it only for the span of its information
    ''' request.
    ''' </summary>
    Private smxx As Boolean
    ''' <summary>
    ''' Trimmed ten-character code read from the device. cxxz compares it, as a hex number, with the
    ''' number in the file name.
    ''' </summary>
    Private rjbh As String
    ''' <summary>
    ''' 0 lets XZZCCX run its code and version checks and the download. XZZCCX sets it to 1 when
    ''' either check refuses, and Button3_Click holds it at 1 while only reading.
    ''' </summary>
    Private bz_tc As Byte
    Private dzzs As Integer
    Private cjms As String
    Private dzsd As String
    ''' <summary>
    ''' Raw Input of the last receive event; in binary mode this is a Byte array.
    ''' </summary>
    Private Buffer As Object
    Private sjzcw As Integer
    Private sbxlh As String
    ''' <summary>
    ''' First characters of the file's parameter area, set by LoadFile. rjdm1 holds the same field
    ''' from the device reply, and XZZCCX compares the first and the last four characters of the
    ''' two.
    ''' </summary>
    Private rjdm As String
    Private rjdm1 As String
    ''' <summary>
    ''' Set by XZZCCX: 0 when the device's last four code characters lie between TextBox3 and
    ''' TextBox6, 1 otherwise. A value of 1 lets both the code check and the version check pass.
    ''' </summary>
    Private TXZ As Byte
    Private Const BUFFERLEN As Integer = 65535
    ''' <summary>
    ''' Program bytes from the file, in file order, without the parameter range. HexFile_Lenght
    ''' counts the valid ones.
    ''' </summary>
    Dim Hex_File_Data_Buffer(0 To BUFFERLEN) As Byte           '程序区
    ''' <summary>
    ''' Parameter bytes: file bytes 176 to 384, which is 209 of them, stored at indices 0 to 208.
    ''' dm_zh reads its text fields from here.
    ''' </summary>
    Dim YD_File_Data_Buffer(0 To 209) As Byte           '参数区
    Dim YD_File_Lenght As Integer              '参数区
    Dim HexFile_Lenght As Long
    Dim Hex_File_Name As String
    ''' <summary>
    ''' Last index that ISP_XZ copies from the program buffer into a short final block. The value
    ''' 512 marks a full block.
    ''' </summary>
    Private xzhsl As Integer
    ''' <summary>
    ''' Set True by sjjc only after a 290-byte reply. But_sdxz_Click closes the port and stops while
    ''' it is False.
    ''' </summary>
    Private ljzt As Boolean
    ''' <summary>
    ''' Steps for a forced repair, shown by Button2.
    ''' </summary>
    Private sbts As String = "1、保持第一二步骤不动,请关闭点钞机电源！" & vbCrLf & vbCrLf & "2、选中[升级失败选定],点击强制升级修复按钮!" & vbCrLf & vbCrLf & "3、开启点钞机电源！！" & vbCrLf & vbCrLf & "4、如果点钞机开机后没反应，请拔插数据线反复操作几次！"

    Const RecordLenght As Integer = 0             '数据长度
    Const LoadOffset_H As Integer = 1             '偏移量高位
    Const LoadOffset_L As Integer = 2             '偏移量低位
    Const RecordType As Integer = 3               '记录类型

    Private Declare Sub Sleep Lib "kernel32" (ByVal dwMilliseconds As Long)

    ''' <summary>
    ''' Reply timeout, in milliseconds, after each block sent by ISP_XZ and ISP_EEP.
    ''' </summary>
    Private Const xzsj_z As Integer = 2000
    ''' <summary>
    ''' Adds every serial port name to Cmb_comm and preselects the highest-numbered one, storing its
    ''' number in dkh. Callers clear the list first, because each call only adds.
    ''' </summary>
    Private Sub BindPort() '串口检测
        Try
            Dim highestPort, portName, digitCount As String
            highestPort = 0
            For Each portName In System.IO.Ports.SerialPort.GetPortNames()
                Cmb_comm.Items.Add(portName)
                digitCount = Len(portName) - Len(portName.TrimEnd("0123456789".ToCharArray()))
                ' Keeps the highest port number, the digits that end the name: "COM12" gives 12,
                ' "/dev/ttyUSB1" gives 1. A name without them throws, ending the scan at the catch
                ' message.
                If CInt(Strings.Right(portName, digitCount)) > highestPort Then highestPort = CInt(Strings.Right(portName, digitCount))
            Next

            ' The shown text is rebuilt as "Com" plus the number, so "/dev/ttyUSB1" shows "Com1";
            ' only dkh is used to open the port.
            If highestPort <> 0 Then
                dkh = highestPort
                Cmb_comm.Text = "Com" & highestPort
                Me.Label8.Text = "已为您自动选择端口"
                Me.Label9.Text = "点下三角下拉列表可自行选择"
                Me.Label8.ForeColor = Color.Blue
                Me.Label9.ForeColor = Color.Blue
            Else
                Me.Label8.Text = "没有找到端口"
                Me.Label9.Text = "请检查数据线和USB驱动安装"
                Me.Label9.ForeColor = Color.Red
                Me.Label8.ForeColor = Color.Red
                Cmb_comm.Text = "无通信口"
                dkh = 0
            End If
        Catch ex As Exception
            MessageBox.Show("找不到通讯口！", "提示")
        End Try
    End Sub
    ''' <summary>
    ''' Sets the special options' visibility from CheckBox3, the same way CheckBox3_CheckedChanged
    ''' does, then scans the ports.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        sjzcw = 0
        If CheckBox3.Checked = True Then
            CheckBox1.Visible = True
            CheckBox2.Visible = True
            ChB_ccdw.Visible = True
        Else
            CheckBox1.Visible = False
            CheckBox2.Visible = False
            ChB_ccdw.Visible = False
        End If
        Cmb_comm.Items.Clear()
        BindPort()
    End Sub
    ''' <summary>
    ''' Pumps the message queue sj + 1 times, so the time taken depends on the pending messages, not
    ''' on sj alone.
    ''' </summary>
    Sub yanshi(ByVal sj As Integer)
        For i = 0 To sj
            Application.DoEvents()
        Next
    End Sub
    ''' <summary>
    ''' Opens MSComm1 on port dkh at 115200 baud, no parity, 8 data bits and 1 stop bit, in binary
    ''' mode, with receive events off (RThreshold 0) until a caller raises it. On Error Resume Next
    ''' lets every setting run, and an error from any of them is read through Err.Number at the end.
    ''' On error the port is closed, the port list is re-enabled and the function returns False.
    ''' </summary>
    Public Function cksz() As Boolean
        Err.Clear()
        On Error Resume Next
        MSComm1.CommPort = dkh '连接的端口号
        ' 设置数据传输速率、数据校验位、数据位、停止位          
        MSComm1.Settings = "115200,N,8,1"
        ' 　设置每次读取接收缓冲区数据的字节数   
        MSComm1.InputLen = 0
        '　设置接收缓冲区大小
        MSComm1.InBufferSize = 1024
        '　设置输出缓冲区大小
        MSComm1.OutBufferSize = 1024
        '　设置接收到几个字节数据触发OnComm事件
        MSComm1.RThreshold = 0
        ' 设置读取的数据类型为二进制 ,vbCommInputModeBinary字符串，介于 00 到 FF（十六进制）的字节
        MSComm1.InputMode = MSCommLib.InputModeConstants.comInputModeBinary
        '开启通讯口
        MSComm1.PortOpen = True
        If Err.Number = 0 Then
            cksz = True
        Else
            Cmb_comm.Enabled = True
            MSComm1.PortOpen = False
            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "通信口状态异常，请重新拔插数据线！"
            cksz = False
        End If
    End Function
    '事件A: 发送事件，发送缓冲区中的数据。
    '事件B: 接收事件，接收缓冲区中接收到的数据。
    '事件C: Cd变化事件，Cd载波线［Carrier Detect］信号发生变化。
    '事件D: CTS(清除发送线)变化事件，CTS线［Clear To Send］的状态发生变化。
    '事件E: DSR(数据设备准备好)变化事件，DSR线［Data Set
    'Ready］的状态发生变化。
    '事件F: 通讯错误事件，硬件检测到通讯错误时产生。
    '事件G: Ring事件，为软件提供语音邮箱实现的途径
    '事件错误代码 常量 描述
    'OnComm事件接收缓冲区中可用的字符数，控件为每个字符都触发一次事件,可在本函数中捕获事件。         


    Private Sub MSComm1_OnComm(ByVal sender As Object, ByVal e As System.EventArgs) Handles MSComm1.OnComm
        ' Only receive events are handled. The count is read before Input, and Input takes the
        ' whole buffer because InputLen is 0, so js_cnt matches the bytes just taken. Replies of
        ' 30 to 289 bytes, or of more than 290, still set js_cnt, which ends Delay, but are not
        ' stored.
        Select Case MSComm1.CommEvent
            Case MSCommLib.CommEventConstants.comEvReceive
                js_cnt = MSComm1.InBufferCount
                Buffer = MSComm1.Input 'comInputModeBinary时返回字节数组，comInputModeText时返回字符串。默认为comInputModeText
                If js_cnt < 30 Then
                    ARR_JS = Buffer
                    ' Handshake bytes count only when they arrive one per event; two bytes read
                    ' together are skipped. Example: AF, AF, FA goes from 0 to 1, back to 0, and
                    ' stays 0. State 2 is never left here; XZZCCX resets it to 0.
                    If xzjs_z = "链接" Then
                        If js_cnt = 1 Then
                            Select Case xzjs_w
                                Case 0
                                    If ARR_JS(0) = &HAF Then
                                        xzjs_w = 1
                                    End If

                                Case 1
                                    If ARR_JS(0) = &HFA Then
                                        xzjs_w = 2
                                    Else
                                        xzjs_w = 0

                                    End If

                            End Select

                        End If
                    End If

                Else
                    ' The 290-byte information block requested by sjjc. It is kept in both ARR_JS
                    ' and ARR_JS_SJ only while smxx is True.
                    If js_cnt = 290 Then
                        If smxx = True Then
                            ARR_JS = Buffer
                            ARR_JS_SJ = Buffer
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Takes the trailing digits of the chosen name as dkh, so "COM7" gives 7, and lets the port be
    ''' opened again.
    ''' </summary>
    Private Sub Cmb_comm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cmb_comm.SelectedIndexChanged
        Dim digitCount As Integer
        digitCount = Len(Cmb_comm.SelectedItem) - Len(Cmb_comm.SelectedItem.TrimEnd("0123456789".ToCharArray()))
        dkh = CInt(Strings.Right(Cmb_comm.SelectedItem, digitCount))
        But_dkck.Enabled = True

    End Sub

    ''' <summary>
    ''' On success, locks the port list and the open button and enables But_ljdk, which both cxxz
    ''' and sjjc require.
    ''' </summary>
    Private Sub dkck() '打开串口
        If cksz() = True Then
            But_dkck.Enabled = False
            Cmb_comm.Enabled = False
            But_ljdk.Enabled = True
            RB_sbsj.Enabled = True
        End If
    End Sub

    Private Sub But_dkck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_dkck.Click '打开串口 
        dkck()
    End Sub
    ''' <summary>
    ''' Pads to two uppercase hex digits: 10 gives "0A" and 255 gives "FF".
    ''' </summary>
    Function Dec2Hex(ByVal DecValue As Byte) As String
        If Len(Hex(DecValue)) > 1 Then
            Dec2Hex = Hex(DecValue)
        Else
            Dec2Hex = "0" + Hex(DecValue)
        End If
    End Function
    ''' <summary>
    ''' Reads cd bytes of the parameter area starting at the 1-based position qs1, so dm_zh(31, 20)
    ''' reads indices 30 to 49. Space bytes (32) are left as zero. The array has cd + 1 elements, so
    ''' the string has cd + 1 characters and the last one is Chr(0).
    ''' </summary>
    Private Function dm_zh(ByVal qs1 As Integer, ByVal cd As Integer) As String
        Dim bytes(0 To cd) As Byte
        Dim i As Integer
        For i = qs1 To qs1 + cd - 1
            If YD_File_Data_Buffer(i - 1) <> 32 Then
                bytes(i - qs1) = YD_File_Data_Buffer(i - 1)
            End If
        Next
        dm_zh = System.Text.Encoding.Default.GetChars(bytes)
    End Function
    ''' <summary>
    ''' Reads a text file holding two hexadecimal characters per byte. Both buffers are zeroed, then
    ''' every byte goes either to the parameter area or to the program area. Returns False on any
    ''' exception while reading or parsing, and the labels may then be partly updated.
    ''' </summary>
    Function LoadFile(ByVal FileName As String) As Boolean
        Dim FilebufferLenght As Long
        Dim Num_Hex_Buffer(0 To 1) As Byte
        If FileName = "" Then
            LoadFile = ""
        Else
            Try
                Dim file As System.IO.FileStream
                file = IO.File.Open(FileName, FileMode.Open)
                FilebufferLenght = file.Length
                Dim bytes(0 To file.Length) As Byte
                file.Read(bytes, 0, file.Length)
                Dim enc As System.Text.Encoding = System.Text.Encoding.Default
                file.Close()
                file = Nothing

                '清空缓冲区
                HexFile_Lenght = 0
                YD_File_Lenght = 0

                For i = 0 To BUFFERLEN  '从第一个列表开始取
                    Hex_File_Data_Buffer(i) = 0 '赋值0
                Next i
                For i = 0 To 209  '从第一个列表开始取
                    YD_File_Data_Buffer(i) = 0 '赋值0
                Next i
                ' Steps two characters at a time, so an odd last character is never read.
                ' Val("&H3A") gives 58.
                For i = 0 To FilebufferLenght - 2 Step 2
                    Num_Hex_Buffer(0) = bytes(i)
                    Num_Hex_Buffer(1) = bytes(i + 1)
                    ' Character pairs starting at positions 352 to 768 are bytes 176 to 384, the
                    ' parameter area. A 2000-character file gives 1000 bytes: 209 parameter bytes
                    ' and 791 program bytes.
                    If i < 2 * 176 Or i >= 2 * 385 Then
                        Hex_File_Data_Buffer(HexFile_Lenght) = Val("&H" & enc.GetChars(Num_Hex_Buffer))
                        HexFile_Lenght += 1
                    Else
                        YD_File_Data_Buffer(YD_File_Lenght) = Val("&H" & enc.GetChars(Num_Hex_Buffer))
                        YD_File_Lenght += 1

                    End If
                Next i
                Lab_wjdx.Text = "文件大小：" & HexFile_Lenght
                ' Fixed fields of the parameter area: 1–4 version, 5–10 code, 31–50 model, then
                ' further 20-character fields and a 30-character field at 171. sjjc reads the
                ' device reply at the same offsets through dm_zh2.
                Lab_rjdm.Text = "文件版本：" & dm_zh(1, 4)
                Lab_jqlx.Text = "软件编号：" & dm_zh(5, 6)
                rjdm = dm_zh(1, 10)
                Txb_xxck.Text = Txb_xxck.Text & vbNewLine & "文件信息导入成功！"
                Lab_jqxh.Text = "主导机型：" & dm_zh(31, 20)
                Lab_xpxh.Text = "主板型号：" & dm_zh(71, 20)
                Lab_zbxh.Text = "芯片型号：" & dm_zh(91, 20)
                Lab_zxxh.Text = "主显型号：" & dm_zh(111, 20)
                Lab_fxxh.Text = "附显型号：" & dm_zh(131, 20)
                Lab_wxxh.Text = "外显型号：" & dm_zh(151, 20)
                Lab_xgsj.Text = "修改时间：" & dm_zh(171, 30)
                ' Characters 201–204 hold the text that But_dkwj_Click compares with Hex of its
                ' byte sum. TrimEnd removes the Chr(0) that ends dm_zh's result.
                rjxym = dm_zh(201, 4).TrimEnd(Chr(0))
                ' Shows the dialog's file name rather than FileName. cxxz later reads the
                ' eight-character number from this label.
                Lab_wjm.Text = OpenFileDialog1.FileName
            Catch ex As Exception
                LoadFile = False
                Exit Function
            End Try
            LoadFile = True
        End If
    End Function

    ''' <summary>
    ''' After a successful load, prints the program area as a hex dump of 16 bytes per row with a
    ''' five-digit hex offset, adds up the bytes as it goes, and enables But_sdxz.
    ''' </summary>
    Private Sub But_dkwj_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_dkwj.Click '读取程序文件Hex    并显示在Rtb_wjnr.Text里
        Dim rowLength As Integer
        Dim loaded As Boolean
        Dim offsetText As String
        Dim rowCount As Integer
        Dim offset As Long
        Dim rows As String
        Dim sum As Integer
        Dim rowBytes As String
        Dim row, pad, column As Integer

        OpenFileDialog1.Filter = "下载文件 (*.XH)|*.XH"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.RestoreDirectory = True
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            loaded = LoadFile(OpenFileDialog1.FileName)
            If loaded = True Then
                sum = 0
                Rtb_wjnr.Text = "地址：  00 01 02 03 04 05 06 07 08 09 0a 0b 0c 0d 0e 0f" & vbNewLine & vbNewLine

                ' Rounds the row count up: 40 bytes give 2 full rows plus a row of 8, so 3 rows.
                rowCount = HexFile_Lenght \ 16
                offset = 0
                If (HexFile_Lenght Mod 16) > 0 Then rowCount = rowCount + 1
                rows = ""
                For row = 0 To rowCount - 1
                    offsetText = ""
                    offset = 16 * row
                    ' Pads the offset to five digits: row 2 has offset 32, Hex "20", printed
                    ' "00020".
                    For pad = 1 To 5 - Len(Hex(offset))
                        offsetText = offsetText & "0"
                    Next pad
                    offsetText = offsetText & Hex(offset) + "   "
                    rows = rows + offsetText
                    If row < rowCount - 1 Then
                        rowLength = 16
                    Else
                        rowLength = HexFile_Lenght Mod 16
                        If rowLength = 0 Then rowLength = 16
                    End If
                    rowBytes = ""
                    For column = 0 To rowLength - 1
                        sum = sum + Hex_File_Data_Buffer(row * 16 + column)
                        ' Subtracts 65535 each time the running sum passes 65535. Example: 65530 +
                        ' 10 = 65540, which becomes 5.
                        If sum > BUFFERLEN Then sum = sum - BUFFERLEN
                        rowBytes = rowBytes & Dec2Hex(Hex_File_Data_Buffer(row * 16 + column)) & " "
                    Next column
                    rows = rows + rowBytes & vbNewLine
                Next row
                Rtb_wjnr.Text = Rtb_wjnr.Text + rows
                Lab_xyh.Text = rjxym

                ' The label keeps the file's text unless that text equals Hex(sum) exactly; only
                ' then does it get the prefix. Hex gives uppercase with no leading zeros, so
                ' "0A3F" does not match "A3F".
                If Lab_xyh.Text = Hex(sum) Then Lab_xyh.Text = "效应和：" & Hex(sum)
                But_sdxz.Enabled = True

                Rtb_wjnr.Select(Rtb_wjnr.TextLength, 1)
                Rtb_wjnr.ScrollToCaret()
            Else
                MsgBox("打开文件失败!")
                But_sdxz.Enabled = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Pumps messages until the time runs out (milliseconds converted to ticks), or xzzt_w turns
    ''' False, or, in normal mode, a receive event sets js_cnt, or, in link mode, xzjs_w reaches 2.
    ''' Zeroing js_cnt first means only data arriving during the wait counts. Returns True whenever
    ''' js_cnt is nonzero, even after a link-mode wait that timed out with stray bytes.
    ''' </summary>
    Function Delay(ByRef Interval As Double) As Boolean
        Dim h_time As DateTime
        Dim hh As Double
        h_time = DateTime.Now
        hh = Interval * TimeSpan.TicksPerMillisecond
        js_cnt = 0
        While (DateTime.Now.Ticks - h_time.Ticks) < hh And xzzt_w = True And (((js_cnt = 0) And (xzjs_z <> "链接")) Or (xzjs_w <> 2 And xzjs_z = "链接"))
            Application.DoEvents()
        End While
        If xzzt_w = False Then Txb_xxck.Text = "按键中断停止" & vbNewLine
        If js_cnt <> 0 Then
            Delay = True
        Else
            Delay = False
        End If
    End Function
    ''' <summary>
    ''' Fixed wait that keeps the form responsive. Unlike Delay, it does not stop on data or on
    ''' xzzt_w.
    ''' </summary>
    Sub Delay2(ByRef Interval As Double)
        Dim h_time As DateTime
        Dim hh As Double
        h_time = DateTime.Now
        hh = Interval * TimeSpan.TicksPerMillisecond
        While (DateTime.Now.Ticks - h_time.Ticks) < hh
            Application.DoEvents()
        End While
        If xzzt_w = False Then Txb_xxck.Text = "按键中断停止" & vbNewLine
    End Sub
    ''' <summary>
    ''' Sends program block idd as three writes: a frame byte, then 512 data bytes, then the low
    ''' byte of the sum of the frame byte and the data bytes. It then waits up to xzsj_z for the
    ''' reply in ARR_JS. Needs xzhsl set by the caller for this block.
    ''' </summary>
    Function ISP_XZ(ByVal idd As Long) As Boolean
        Dim i As Integer
        Dim sum As Long
        Dim oneByte(0 To 0) As Byte
        Dim block(0 To 511) As Byte
        MSComm1.InBufferCount = 0
        MSComm1.InputLen = 0
        sum = 63            '发送帧格式
        oneByte(0) = 63
        ' The frame byte is 58 for a full block and 63 for a short final block.
        If xzhsl = 512 Then
            sum = 58
            oneByte(0) = 58
        End If
        MSComm1.Output = oneByte
        Call Delay2(2)
        For i = 0 To 511
            If xzhsl = 512 Then
                block(i) = Hex_File_Data_Buffer(idd * 512 + i)
            Else
                ' In a short block, indices 0 to xzhsl are copied and the rest are &HFF. With 1300
                ' program bytes the third block has xzhsl 275: it copies bytes 1024 to 1299 and
                ' pads 236 bytes.
                If i <= xzhsl Then block(i) = Hex_File_Data_Buffer(idd * 512 + i) Else block(i) = &HFF
            End If
            sum = sum + block(i)
        Next
        MSComm1.Output = block
        Call Delay2(50)
        ' Example: frame byte 58 plus data summing to 1000 gives 1058, and 1058 Mod 256 = 34 is
        ' sent.
        oneByte(0) = sum Mod 256
        MSComm1.Output = oneByte
        js_cnt = 0
        ' Clearing the first byte keeps an earlier reply from passing the check below.
        ARR_JS(0) = 0
        If Delay(xzsj_z) = False Then
            Txb_xxck.Text = Txb_xxck.Text & "程序烧写未收到返回值，检查连接是否断开!" + vbCrLf
            ISP_XZ = False
        Else
            ' CF 01 and CF AF are accepted. CF A4 and CF A5 show a message and fail. Anything else
            ' fails, including a reply of 30 bytes or more, which OnComm does not store.
            If ARR_JS(0) = &HCF And ARR_JS(1) = &HA4 Then
                MsgBox("芯片烧写数据接收校验和失败")
                ISP_XZ = False
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &H1 Then
                ISP_XZ = True
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &HA5 Then
                MsgBox("数据发送校验和失败")
                ISP_XZ = False
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &HAF Then
                ISP_XZ = True
            Else
                ISP_XZ = False
            End If
        End If
    End Function
    ''' <summary>
    ''' Left-pads with zeros to cd characters: dmtx("1A", 4) gives "001A". Input of cd characters or
    ''' more is returned unchanged.
    ''' </summary>
    Private Function dmtx(ByVal mc As String, ByRef cd As Integer) As String
        Dim i, j As Integer
        i = cd - Len(mc)
        dmtx = ""
        For j = 1 To i
            dmtx = "0" & dmtx
        Next j
        dmtx = dmtx & mc
    End Function
    ''' <summary>
    ''' Writes the GBK bytes of szInput into rjbh_z(0 to cd - 1), dropping extra bytes and padding
    ''' short input with spaces (32). A Chinese character takes two bytes, so "AB中" fills four
    ''' positions. cd must stay within the 11 elements of rjbh_z.
    ''' </summary>
    Sub GBKEncodeURI(ByVal szInput As String, ByVal cd As Integer)
        Dim ByteInput() As Byte
        Dim i As Integer
        ByteInput = System.Text.Encoding.GetEncoding("GBK").GetBytes(szInput)           '字符串的GBK码赋值到ByteInput中
        For i = 0 To cd - 1
            If i < UBound(ByteInput) + 1 Then
                rjbh_z(i) = ByteInput(i)
            Else
                rjbh_z(i) = 32
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sends the settings block after the program: frame byte 62, then the 512-byte array, then the
    ''' low byte of the sum. Layout: 0–9 the code from rjdm in GBK; 10–208 the parameter area at the
    ''' same indices; 241–249 a tag built from BZ; &amp;HFF up to 510. Index 511 stays 0, so it is
    ''' sent but adds nothing to the sum.
    ''' </summary>
    Function ISP_EEP() As Boolean
        Dim i As Integer
        Dim sum As Long
        Dim oneByte(0 To 0) As Byte
        Dim block(0 To 511) As Byte
        Dim BZ(0 To 10) As Byte

        MSComm1.InBufferCount = 0
        MSComm1.InputLen = 0
        sum = 62            '发送帧格式
        oneByte(0) = 62
        MSComm1.Output = oneByte
        GBKEncodeURI(rjdm, 10)
        TextBox7.Text = dm_zh(1, 10)
        ' BZ(0) is 0 and BZ(1) is &H1E. BZ(2) to BZ(5) take the first four characters of the code,
        ' each converted to a number, so a non-digit raises an error that XZZCCX's handler
        ' catches. BZ(6) to BZ(10) stay 0.
        For i = 0 To 10
            If i = 0 Then BZ(i) = &H0
            If i = 1 Then BZ(i) = &H1E
            If i = 2 Then BZ(i) = Mid(TextBox7.Text, 1, 1)
            If i = 3 Then BZ(i) = Mid(TextBox7.Text, 2, 1)
            If i = 4 Then BZ(i) = Mid(TextBox7.Text, 3, 1)
            If i = 5 Then BZ(i) = Mid(TextBox7.Text, 4, 1)
        Next
        For i = 0 To 289
            If i < 10 Then
                block(i) = rjbh_z(i)
            Else
                If i < 209 Then
                    block(i) = YD_File_Data_Buffer(i)
                Else
                    ' Positions 241–249 take BZ(0) to BZ(8). &H1E becomes &H42 and every other
                    ' value becomes 48 plus the value. Version "1205" gives 48, &H42, 49, 50, 48,
                    ' 53, 48, 48, 48.
                    If i > 240 And i < 250 Then
                        If BZ(i - 241) <> &H1E Then
                            block(i) = 48 + BZ(i - 241)
                        Else
                            block(i) = &H42
                        End If

                    Else
                        block(i) = &HFF

                    End If

                End If

            End If
            sum = sum + block(i)
        Next
        For i = 290 To 510
            block(i) = &HFF
            sum = sum + block(i)
        Next
        MSComm1.Output = block
        oneByte(0) = sum Mod 256
        MSComm1.Output = oneByte
        MSComm1.InBufferCount = 0
        ' Raising the threshold to 2 lets the two-byte reply (CF 01 or CF AE on success) raise a
        ' receive event.
        MSComm1.RThreshold = 2
        js_cnt = 0
        ARR_JS(0) = 0
        If Delay(xzsj_z) = False Then
            Txb_xxck.Text = Txb_xxck.Text & "程序烧写未收到返回值，检查连接是否断开!" + vbCrLf
            ISP_EEP = False
        Else
            If ARR_JS(0) = &HCF And ARR_JS(1) = &HA4 Then
                MsgBox("芯片烧写数据接收校验和失败2")
                ISP_EEP = False
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &H1 Then
                ISP_EEP = True
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &HA5 Then
                MsgBox("数据发送校验和失败2")
                ISP_EEP = False
            ElseIf ARR_JS(0) = &HCF And ARR_JS(1) = &HAE Then
                ISP_EEP = True
            Else
                ISP_EEP = False
            End If
        End If
    End Function

    ''' <summary>
    ''' Runs a whole update in order: link or reset, then code and version checks, then erase, then
    ''' program blocks through ISP_XZ, then settings through ISP_EEP. Each step waits on Delay for
    ''' the device's reply, and a missing or wrong reply ends with False and a message. The port
    ''' must already be open.
    ''' </summary>
    Function XZZCCX() As Boolean '串口下载
        Dim IDD As Integer '传输数据标识
        Dim STXZSB As Integer
        Dim linkRequest() As Byte
        If But_dkck.Enabled = True Then
            Call MsgBox("请先开启通信口")
            XZZCCX = False
            Exit Function
        End If
        ' ReDim leaves four zero bytes. ARR_FS keeps them, or the reset frame, unless an erase
        ' option replaces it later.
        ReDim ARR_FS(0 To 3)
        xzzt_w = True
        But_sdxz.Enabled = False
        js_cnt = 0
        Try
            ProgressBar1.Value = 0
            ' Repair mode waits up to 6 s in link mode. RThreshold 1 lets OnComm see single bytes,
            ' so Delay ends once &HAF then &HFA arrive; without that pair the repair fails.
            If RB_xbxz.Checked = True Then
                But_sdxz.Enabled = False
                MSComm1.InBufferCount = 0
                MSComm1.RThreshold = 1
                xzjs_z = "链接"
                xzjs_w = 0
                Txb_xxck.Text = "请在5秒内开启点钞机电源！"
                ' Delay can return True on stray bytes even when the time ran out, so the
                ' handshake state is checked as well.
                If Delay(6000) = False Or xzjs_w <> 2 Then
                    Txb_xxck.Text = "点钞机电源长时间未开启，升级失败"
                    XZZCCX = False
                    Exit Function
                Else
                End If

                '--程序修复模式  有错误 跳入修复模式
                '设备升级连接准备 

                MSComm1.InBufferCount = 0
                ' After the handshake, replies go back to two-byte events and Delay goes back to
                ' its normal mode.
                MSComm1.RThreshold = 2
                xzjs_z = ""
                Txb_xxck.Text = "开始ISP下载" & vbNewLine

            Else
                '设备升级连接准备
                MSComm1.InBufferCount = 0
                MSComm1.RThreshold = 2
                ' Ten &HAC bytes ask the running firmware to link, with up to 20 s to answer. A
                ' two-byte reply of CA 01 triggers FC 02 FF CF and a 2 s wait for the software
                ' reset. Any other two-byte reply continues without a reset, and any other length
                ' stops.
                linkRequest = New Byte() {&HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC}
                MSComm1.Output = linkRequest
                If Delay(20000) = False Then
                    Txb_xxck.Text = Txb_xxck.Text & "设备复位失败1" + vbCrLf
                    XZZCCX = False
                    Exit Function
                End If
                If js_cnt = 2 Then
                    If ARR_JS(0) = &HCA And ARR_JS(1) = &H1 Then
                        js_cnt = 0
                        ARR_JS(0) = 0                   '-----软件复位
                        ReDim ARR_FS(0 To 3)
                        ARR_FS(0) = &HFC '跳转bootload开始下载程序 等待接收程序
                        ARR_FS(1) = &H2
                        ARR_FS(2) = &HFF
                        ARR_FS(3) = &HCF
                        MSComm1.Output = ARR_FS
                        MSComm1.InBufferCount = 0
                        Txb_xxck.Text = "等待设备软件复位" + vbCrLf
                        Call Delay(2000)
                    Else
                    End If
                Else
                    Txb_xxck.Text = "设备升级连接失败，请检查连接是否正常！"
                    XZZCCX = False
                    Exit Function
                End If

                Txb_xxck.Text = "开始ISP升级" & vbNewLine
            End If


            ' TextBox1 and TextBox2 get the first four characters of the file code and the device
            ' code; TextBox4 and TextBox5 get the last four.
            TextBox4.Text = rjdm
            TextBox5.Text = rjdm1
            TextBox1.Text = rjdm
            TextBox2.Text = rjdm1
            TextBox1.Text = Strings.Left(TextBox1.Text, 4)
            TextBox2.Text = Strings.Left(TextBox2.Text, 4)
            TextBox4.Text = Strings.Right(TextBox4.Text, 4)
            TextBox5.Text = Strings.Right(TextBox5.Text, 4)
            ' Compared as text, character by character. Digit strings of equal length order like
            ' numbers, but "10" sorts before "9".
            If (TextBox5.Text >= TextBox3.Text) And (TextBox5.Text <= TextBox6.Text) Then     '符合编号要求
                TXZ = 0
            Else                                       '超出实验的最高编号
                TXZ = 1
            End If

            If bz_tc = 0 Then
                ' The code check passes when the last four characters match, or in repair mode, or
                ' with CheckBox1 unchecked, or when TXZ is 1.
                If TextBox5.Text = TextBox4.Text Or RB_sbsj.Checked = False Or CheckBox1.Checked = False Or TXZ = 1 Then               '软件编号一致，或为修复升级
                    ' The version check passes when the file version is at least the device
                    ' version as text, or when CheckBox2 or CheckBox1 is unchecked, or when TXZ is
                    ' 1.
                    If TextBox1.Text >= TextBox2.Text Or CheckBox2.Checked = False Or CheckBox1.Checked = False Or TXZ = 1 Then   '文件版本不低于机器版本
                        js_cnt = 0
                        linkRequest = New Byte() {&HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC, &HAC}
                        MSComm1.Output = linkRequest
                        MSComm1.InBufferCount = 0
                        If Delay(2000) = False Then
                            Txb_xxck.Text = Txb_xxck.Text & "设备复位失败" + vbCrLf
                            XZZCCX = False
                            Exit Function
                        End If

                        ' A CF CF reply is only logged; the erase goes ahead either way.
                        If ARR_JS(0) = &HCF And ARR_JS(1) = &HCF Then
                            ARR_JS(0) = 0
                            Txb_xxck.Text = Txb_xxck.Text & "开始ISP升级,等待擦除芯片所选区域！" + vbCrLf
                        End If
                        ' The erase command is CA followed by C4, C3, C2 or C1, taken from the
                        ' first checked box in this order. The device then has up to 24 s to
                        ' answer CF 01.
                        If ChB_qpcq.Checked = True Then
                            ARR_FS = New Byte() {&HCA, &HC4}
                            MSComm1.InBufferCount = 0
                        ElseIf ChB_ccdw.Checked = True Then
                            ARR_FS = New Byte() {&HCA, &HC3}
                            MSComm1.InBufferCount = 0
                        ElseIf ChB_ccsb.Checked = True Then
                            ARR_FS = New Byte() {&HCA, &HC2}
                            MSComm1.InBufferCount = 0
                        ElseIf ChB_cccx.Checked = True Then
                            ARR_FS = New Byte() {&HCA, &HC1}
                            MSComm1.InBufferCount = 0

                        End If
                        MSComm1.Output = ARR_FS
                        If Delay(24000) = False Then
                            Txb_xxck.Text = Txb_xxck.Text & "设备程序擦除失败" + vbCrLf
                            XZZCCX = False
                            Exit Function
                        End If
                        If ARR_JS(0) = &HCF And ARR_JS(1) = &H1 Then
                            js_cnt = 0
                            ARR_JS(0) = 0
                        Else
                            XZZCCX = False
                            Exit Function
                        End If
                        '开始烧写
                        Txb_xxck.Text = Txb_xxck.Text & "芯片所选区域擦除成功！" + vbCrLf
                        Call Delay2(500)
                        ProgressBar1.Visible = True
                        ' Rounds the block count up: 1300 bytes give 3 blocks, with xzhsl set to
                        ' 512, 512 and 275.
                        STXZSB = HexFile_Lenght \ 512
                        If (HexFile_Lenght Mod 512) > 0 Then STXZSB = STXZSB + 1
                        ProgressBar1.Visible = True
                        If STXZSB > 1 Then
                            ProgressBar1.Maximum = STXZSB
                        Else
                            ProgressBar1.Maximum = 1
                        End If
                        ProgressBar1.Minimum = 0
                        Txb_xxck.Text = Txb_xxck.Text & "开始应用程序下载..........." + vbCrLf
                        For IDD = 0 To STXZSB - 1        '下载应用程序
                            ' When the length is a multiple of 512, the last block is sent as full
                            ' too.
                            If IDD < STXZSB - 1 Or (HexFile_Lenght Mod 512) = 0 Then
                                xzhsl = 512
                            Else
                                xzhsl = (HexFile_Lenght Mod 512) - 1
                            End If
                            If ISP_XZ(IDD) = False Then
                                Txb_xxck.Text = Txb_xxck.Text & "下载应用程序失败..........." + vbCrLf
                                RB_xbxz.Enabled = True
                                But_xztz.Enabled = True
                                XZZCCX = False
                                Exit Function
                            Else
                                ProgressBar1.Value = IDD + 1
                                Call Delay2(20)
                            End If
                        Next
                        Txb_xxck.Text = Txb_xxck.Text & "开始应用程序结束..........." + vbCrLf
                        Txb_xxck.Select(Txb_xxck.TextLength, 1)
                        Txb_xxck.ScrollToCaret()
                        Txb_xxck.Text = Txb_xxck.Text & "下载应用程序成功..........." + vbCrLf
                        RB_xbxz.Enabled = True


                        ' The settings block goes only after every program block has been
                        ' acknowledged.
                        If ISP_EEP() = False Then
                            Txb_xxck.Text = Txb_xxck.Text & "下载设定值失败..........." + vbCrLf
                            But_xztz.Enabled = True
                            XZZCCX = False
                            Exit Function
                        Else
                            Txb_xxck.Text = Txb_xxck.Text & "下载设定值成功..........." + vbCrLf


                            But_sdxz.Enabled = False
                            But_sjxf.Enabled = False
                            XZZCCX = True
                            Txb_xxck.Text = Txb_xxck.Text & "程序升级成功..........." + vbCrLf
                            Txb_xxck.Select(Txb_xxck.TextLength, 1)
                            Txb_xxck.ScrollToCaret()
                            If RB_sbsj.Checked = True Then
                                Txb_xxck.Text = Txb_xxck.Text & "  ■〓〓〓〓〓〓〓〓〓〓〓〓  程 序 升 级 成 功 〓〓〓〓〓〓〓〓〓〓〓■" + vbCrLf
                                Txb_xxck.Text = Txb_xxck.Text & "    本次更新内容：" & vbCrLf

                            Else
                                Txb_xxck.Text = Txb_xxck.Text & "  ■〓〓〓〓〓〓〓〓〓〓〓〓  程 序 修 复 成 功 〓〓〓〓〓〓〓〓〓〓〓■" + vbCrLf
                                Txb_xxck.Text = Txb_xxck.Text & "    本次更新内容：程序已为最新版本，无需再次升级。" & vbCrLf

                            End If
                            Txb_xxck.Text = Txb_xxck.Text & "    软件版本：" & dm_zh(1, 10)
                            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "    机器型号：" & dm_zh(31, 20)
                            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "    机器类型：" & dm_zh(51, 20)
                            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "  ■〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓〓■"
                            Txb_xxck.SelectionLength = 0
                            Txb_xxck.SelectionStart = Txb_xxck.Text.Length
                            Txb_xxck.ScrollToCaret()
                            ' When this changes the radio choice, its CheckedChanged handlers run
                            ' and set the buttons again, which re-enables But_sdxz.
                            RB_sbsj.Checked = True
                            XZZCCX = True
                            Exit Function
                        End If
                    Else
                        ' A refused version check returns the default False, and bz_tc = 1 keeps
                        ' later calls from running the download until a caller resets it.
                        bz_tc = 1
                        Txb_xxck.Text = Txb_xxck.Text & "当前版本高于文件版本，请核对后再升级" + vbCrLf
                        MsgBox("当前版本高于文件版本，请核对后再升级")
                    End If

                    Exit Function
                Else
                    bz_tc = 1
                    Txb_xxck.Text = Txb_xxck.Text & "软件编号不一致，请核对升级文件后再升级" + vbCrLf
                    MsgBox("软件编号不一致，请核对升级文件后再升级")
                    XZZCCX = False
                    Exit Function
                End If

            End If

        Catch ex As Exception
            MsgBox("升级过程中发生错误！请重新设置升级")
            But_xztz.Enabled = True
        End Try
        ' Reached after a caught exception, or when bz_tc is not 0.
        XZZCCX = False
    End Function

    ''' <summary>
    ''' Needs But_ljdk enabled, which dkck does. In normal mode it offers to stop when the device
    ''' code equals the number in the file name. It then runs XZZCCX and closes the port and clears
    ''' RThreshold whatever the result. Exceptions are swallowed, and the port list is re-enabled in
    ''' every case.
    ''' </summary>
    Private Sub cxxz()
        Try
            If But_ljdk.Enabled = False Then
                MsgBox("请先打开串口！")
                Exit Sub
            End If
            If RB_sbsj.Checked = True Then
                Dim fileNumber As String
                ' Takes the eight characters before the three-character extension: a name ending
                ' 12345678.XH gives 12345678. Both sides are read as hex numbers. OK on the prompt
                ' closes the port and stops the update; Cancel goes on.
                fileNumber = Mid(Lab_wjm.Text, Len(Lab_wjm.Text) - 10, 8)
                If (Val("&H" & Trim(rjbh)) = Val("&H" & Trim(fileNumber))) Then
                    If MsgBox("本机软件已是最高版本，不建议升级！" + vbNewLine + "如需继续升级请选择【取消】", MsgBoxStyle.OkCancel, "升级提示") = MsgBoxResult.Ok Then
                        MSComm1.PortOpen = False
                        Exit Sub
                    End If
                End If
            End If
            XZZCCX()
            But_sdxz.Enabled = True
            But_xztz.Enabled = False
            But_sdxz.Focus()
            MSComm1.PortOpen = False
            MSComm1.RThreshold = 0
        Catch ex As Exception ' 串口接收到产生远行时出错，停止升级
        End Try
        Cmb_comm.Enabled = True
    End Sub

    ''' <summary>
    ''' Normal update: open the port and read the device information with sjjc. With no valid reply
    ''' it closes the port and stops; otherwise it runs cxxz.
    ''' </summary>
    Private Sub But_sdxz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_sdxz.Click '开始修复升级 
        Txb_xxck.Text = "读取机器信息中，请等待......"
        bz_tc = 0
        If CDbl(dkh) <> 0 Then
            dkck()
            sjjc()
            If (bz_tc = 0) Then
                If (ljzt = False) Then
                    Cmb_comm.Enabled = True
                    If MSComm1.PortOpen = True Then MSComm1.PortOpen = False
                    Exit Sub
                End If
                cxxz()

            End If
            If Cmb_comm.Enabled = False Then
                Cmb_comm.Enabled = True
            End If
        Else
            Txb_xxck.Text = Txb_xxck.Text & "通信口不存在，停止升级！"
            MsgBox("通信口未找到，请设置第一步")
        End If
    End Sub

    ''' <summary>
    ''' Full erase disables two other erase options. XZZCCX checks ChB_qpcq first, so its command is
    ''' chosen whenever it is checked.
    ''' </summary>
    Private Sub ChB_qpcq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChB_qpcq.CheckedChanged
        If ChB_qpcq.Checked = True Then
            ChB_ccdw.Enabled = False
            ChB_ccsb.Enabled = False
        Else
            ChB_ccdw.Enabled = True
            ChB_ccsb.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Repair mode: enables But_sjxf and disables device detection and the normal start button.
    ''' </summary>
    Private Sub RB_xbxz_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_xbxz.CheckedChanged
        If RB_sbsj.Checked = True Then
            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "恢复正常升级！"
        End If
        Txb_xxck.SelectionLength = 0
        Txb_xxck.SelectionStart = Txb_xxck.Text.Length
        Txb_xxck.ScrollToCaret()
        But_dkwj.Enabled = True
        But_sjjc.Enabled = False
        But_sdxz.Enabled = False
        But_sjxf.Enabled = True
    End Sub

    ''' <summary>
    ''' Normal mode: enables detection and the start button and disables the repair button.
    ''' </summary>
    Private Sub RB_sbsj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RB_sbsj.CheckedChanged
        If RB_xbxz.Checked = True Then
            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "确认点钞机电源是否已经关闭！"
        End If
        But_dkwj.Enabled = True
        But_sjjc.Enabled = True
        But_sdxz.Enabled = True
        But_sjxf.Enabled = False
    End Sub

    ''' <summary>
    ''' Works like dm_zh but on ARR_JS. It expects the 290-byte reply; a shorter array makes the
    ''' higher offsets raise an error.
    ''' </summary>
    Private Function dm_zh2(ByVal qs1 As Integer, ByVal cd As Integer) As String
        Dim bytes(0 To cd) As Byte
        Dim i As Integer
        For i = qs1 To qs1 + cd - 1
            If ARR_JS(i - 1) <> 32 Then
                bytes(i - qs1) = ARR_JS(i - 1)
            End If

        Next

        dm_zh2 = System.Text.Encoding.Default.GetChars(bytes)

    End Function
    ''' <summary>
    ''' Asks the device for its 290-byte information block by sending ten &amp;HEA bytes twice.
    ''' RThreshold is raised to 290 so that a single event carries the whole block, and the wait
    ''' lasts up to 4 s. On success it fills rjdm1, rjbh and the labels and sets ljzt. smxx is
    ''' cleared at the end, so later short replies only touch ARR_JS.
    ''' </summary>
    Private Sub sjjc()
        If But_ljdk.Enabled = False Then Exit Sub
        ljzt = False '连接状态为假
        Try
            But_sjjc.Enabled = False
            Txt_sbxx.Text = ""
            TextBox8.Text = ""
            TextBox9.Text = ""
            smxx = True
            xzzt_w = True
            ARR_FS = New Byte() {&HEA, &HEA, &HEA, &HEA, &HEA, &HEA, &HEA, &HEA, &HEA, &HEA}
            MSComm1.Output = ARR_FS
            MSComm1.RThreshold = 290
            js_cnt = 0
            MSComm1.Output = ARR_FS
            If Delay(4000) = False Then

                Txb_xxck.Text = "连接设备失败!"
                MsgBox("连接设备失败！")
            Else
                MSComm1.RThreshold = 0

                ' A receive event of any other size also ends Delay, but only exactly 290 bytes
                ' counts as a successful read.
                If js_cnt = 290 Then
                    rjdm1 = dm_zh2(1, 10)

                    rjbh = Trim(rjdm1)
                    But_dkwj.Enabled = True
                    Txt_sbxx.Text = Txt_sbxx.Text & "当前版本：" & dm_zh2(1, 4)
                    TextBox8.Text = "软件编号：" & dm_zh2(5, 6)
                    TextBox9.Text = "主导机型：" & dm_zh2(31, 20)
                    Txb_xxck.Text = Txb_xxck.Text & "机器信息读取成功！" + vbCrLf
                    ljzt = True
                End If
            End If

        Catch ex As Exception ' 串口接收到产生远行时出错，停止升级
            MessageBox.Show("串口打开失败！" + ex.Message, "提示")
        End Try

        smxx = False
        But_sjjc.Enabled = True
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click '刷新串口设置

        ' Clears the list first, because BindPort only adds names.
        Cmb_comm.Items.Clear()
        BindPort()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MsgBox(sbts)
    End Sub

    ''' <summary>
    ''' Repair path: opens the port and runs cxxz without reading the device first, so XZZCCX
    ''' compares against rjdm1 from an earlier read, if there was one. In repair mode RB_sbsj is
    ''' unchecked, which by itself passes the code check.
    ''' </summary>
    Private Sub But_sjxf_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_sjxf.Click
        If CDbl(dkh) <> 0 Then
            But_sjxf.Enabled = False
            dkck()
            cxxz()
            If RB_sbsj.Checked = False Then
                But_sjxf.Enabled = True
            End If
            If Cmb_comm.Enabled = False Then
                Cmb_comm.Enabled = True
            End If
        Else
            Txb_xxck.Text = Txb_xxck.Text & vbCrLf & "通信口不存在，停止升级！"
            MsgBox("端口未找到，请设置第一步")
        End If
    End Sub

    ''' <summary>
    ''' Has no Handles clause, so it runs only if attached with AddHandler.
    ''' </summary>
    Private Sub CB_sjsbxd_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        But_dkwj.Enabled = True
        But_sjjc.Enabled = False
        But_sdxz.Enabled = False
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        But_sdxz.Enabled = True

        But_sjxf.Enabled = False
    End Sub

    ''' <summary>
    ''' Opens a fixed web page through the shell, normally in the default browser; the other page
    ''' items work the same way.
    ''' </summary>
    Private Sub 中融首页ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中融首页ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/index.asp")
    End Sub

    Private Sub 新闻中心ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 新闻中心ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/NewsList.asp")
    End Sub

    Private Sub 产品中心ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 产品中心ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/ProductList.asp?SortID=16")
    End Sub

    Private Sub 服务中心ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 服务中心ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/service.asp?ID=11")
    End Sub

    Private Sub 文件下载ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 文件下载ToolStripMenuItem.Click
        System.Diagnostics.Process.Start("http://www.vendor.example/DownList.asp")
    End Sub

    Private Sub 联系我们ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 联系我们ToolStripMenuItem.Click

        System.Diagnostics.Process.Start("http://www.vendor.example/contact.asp")
    End Sub

    Private Sub 驱动程序ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 驱动程序ToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Starts a driver installer from a folder under the current directory, which can differ from
    ''' the program's own folder. If the file is missing, Shell throws and the message is shown.
    ''' </summary>
    Private Sub PL2303驱动ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PL2303驱动ToolStripMenuItem.Click
        Dim strCurrentDir As String = System.Environment.CurrentDirectory
        Try
            Shell(strCurrentDir + "\USB驱动\PL2303.exe", AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示")
        End Try
    End Sub

    Private Sub CH340驱动ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CH340驱动ToolStripMenuItem.Click
        Dim strCurrentDir As String = System.Environment.CurrentDirectory
        Try
            Shell(strCurrentDir + "\USB驱动\HL-340.exe", AppWinStyle.MinimizedFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示")
        End Try

    End Sub
    Private Sub But_sjjc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_sjjc.Click
    End Sub

    Private Sub 升级辅助工具ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 升级辅助工具ToolStripMenuItem.Click

    End Sub

    ''' <summary>
    ''' Minimizes the form before starting the helper tool and restores it if the start fails.
    ''' </summary>
    Private Sub 升级软件ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 升级软件ToolStripMenuItem.Click
        Dim strCurrentDir As String = System.Environment.CurrentDirectory
        Try
            Me.WindowState = FormWindowState.Minimized
            Shell(strCurrentDir + "\非网络升级辅助工具\非网络升级辅助工具.exe", AppWinStyle.NormalFocus)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示")
            Me.WindowState = FormWindowState.Normal
        End Try
    End Sub

    Private Sub 升级指导手册ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 升级指导手册ToolStripMenuItem.Click
        Dim strCurrentDir As String = System.Environment.CurrentDirectory
        Try

            Process.Start(strCurrentDir + "\非网络升级辅助工具\非网络升级软件使用指导手册.doc")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "提示")
        End Try
    End Sub

    Private Sub But_ljdk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles But_ljdk.Click

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
    End Sub

    ''' <summary>
    ''' Read-only information request: bz_tc is 1 while sjjc runs, then the port is closed and bz_tc
    ''' returns to 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Txb_xxck.Text = "读取机器信息中，请等待......"
        Txt_sbxx.Text = ""

        bz_tc = 1

        If CDbl(dkh) <> 0 Then
            dkck()
            sjjc()
            If MSComm1.PortOpen = True Then MSComm1.PortOpen = False
            bz_tc = 0
            If Cmb_comm.Enabled = False Then
                Cmb_comm.Enabled = True
            End If
        Else
            Txb_xxck.Text = Txb_xxck.Text & "通信口不存在，停止升级！"
            MsgBox("通信口未找到，请设置第一步")
        End If

    End Sub

    ''' <summary>
    ''' Unchecking allows an update whose code differs from the device's, through the code check in
    ''' XZZCCX.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = False Then
            MsgBox("特殊功能：允许不同于机器型号的程序升级，请谨慎使用！")
        End If
    End Sub

    ''' <summary>
    ''' Unchecking allows a file version lower than the device version, through the version check in
    ''' XZZCCX.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = False Then
            MsgBox("特殊功能：允许低于机器原有版本的程序升级，请谨慎使用！")
        End If
    End Sub

    Private Sub ChB_ccdw_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChB_ccdw.CheckedChanged
        If ChB_ccdw.Checked = True Then
            MsgBox("特殊功能：将会还原机器内部参数到出厂设置，已调整过内部参数的请谨慎使用！")
        End If
    End Sub

    ''' <summary>
    ''' Shows or hides the three special options, matching what Form1_Load does at start.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If CheckBox3.Checked = True Then
            CheckBox1.Visible = True
            CheckBox2.Visible = True
            ChB_ccdw.Visible = True
        Else
            CheckBox1.Visible = False
            CheckBox2.Visible = False
            ChB_ccdw.Visible = False
        End If
    End Sub

    Private Sub GroupBox9_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox9.Enter

    End Sub
End Class
