''' <summary>
''' Runs Form1's serial jobs against counter processes linked through socat: reading the counter's
''' info, upgrading it, refusing mismatched files and repairing it through the boot loader. Each
''' Counter is built before its Window, and each Using disposes them in reverse order, so the window
''' closes first.
''' </summary>
Public Class SerialJobTests
    <Fact>
    Public Sub ReadsTheCounterOnTheChosenPort()
        ' Port 5 is the highest, so reading from port 2 checks that the chosen port is the one
        ' used. The code 0100222222 gives version 0100 and number 222222.
        Using chosen As New Counter(2, "0100222222"), highest As New Counter(5), window As New Window
            window.Form.Cmb_comm.SelectedItem = "/dev/ttyUSB2"
            window.Form.Button3.PerformClick()
            Assert.StartsWith("当前版本：0100", window.Form.Txt_sbxx.Text)
            Assert.StartsWith("软件编号：222222", window.Form.TextBox8.Text)
            Assert.StartsWith("主导机型：TEST-MODEL", window.Form.TextBox9.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ACounterThatDoesNotAnswerCannotBeRead()
        Using counter As New Counter(1), window As New Window
            ' Switched off, the counter drops every byte it gets, so no info frame comes back and
            ' exactly one message box is expected.
            counter.Switch("off")
            window.Form.Button3.PerformClick()
            Assert.Equal("连接设备失败!", window.Form.Txb_xxck.Text)
            Assert.Equal({"连接设备失败！"}, window.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub UpgradesTheCounter()
        Using counter As New Counter(1), window As New Window
            ' The expected progress value of 3 fits 1300 bytes in 512-byte blocks: 512 + 512 +
            ' 276. The parameter block then leaves the counter at version 0200.
            window.Import(WriteUpgradeFile("upgrade.XH", "0200123456", 1300))
            window.Form.But_sdxz.PerformClick()
            Assert.Contains("程 序 升 级 成 功", window.Form.Txb_xxck.Text)
            Assert.Equal(3, window.Form.ProgressBar1.Value)
            window.Form.Button3.PerformClick()
            Assert.StartsWith("当前版本：0200", window.Form.Txt_sbxx.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesAnotherSoftwareNumberAndALowerVersion()
        ' The number 654321 differs from the counter's 123456. Each Using starts a fresh counter
        ' and window on port 1.
        Using counter As New Counter(1, "0200123456"), window As New Window
            window.Import(WriteUpgradeFile("number.XH", "0300654321", 700))
            window.Form.But_sdxz.PerformClick()
            Assert.Equal({"软件编号不一致，请核对升级文件后再升级"}, window.Messages)
        End Using
        Using counter As New Counter(1, "0200123456"), window As New Window
            ' The log holds no erase, so the lower version 0100 is refused before any erase.
            window.Import(WriteUpgradeFile("lower.XH", "0100123456", 700))
            window.Form.But_sdxz.PerformClick()
            Assert.Equal({"当前版本高于文件版本，请核对后再升级"}, window.Messages)
            Assert.DoesNotContain("擦除", window.Form.Txb_xxck.Text)
        End Using
    End Sub

    <Fact>
    Public Sub OkOnTheSameVersionPromptStopsTheUpgradeAndFreesThePort()
        ' Window presses the prompt's default button, which must stop the upgrade. The later read
        ' must succeed with no further message, so the port was freed.
        Using counter As New Counter(1, "0050123456"), window As New Window
            window.Import(WriteUpgradeFile("50123456.XH", "0050123456", 700))
            window.Form.But_sdxz.PerformClick()
            Assert.DoesNotContain("擦除", window.Form.Txb_xxck.Text)
            window.Form.Button3.PerformClick()
            Assert.Equal({"本机软件已是最高版本，不建议升级！" & vbNewLine & "如需继续升级请选择【取消】"}, window.Messages)
            Assert.StartsWith("当前版本：0050", window.Form.Txt_sbxx.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ABlockAnsweredWithAWrongChecksumEndsTheUpgrade()
        ' line is the form's end, /dev/ttyUSB1, so what is written to it reaches the counter.
        Using counter As New Counter(1), window As New Window, line As New FileStream("/dev/ttyUSB1", FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            window.Import(WriteUpgradeFile("noise.XH", "0200123456", 1300))
            ' Noise on the line before the first block: a stray header byte that the counter
            ' takes as the start of a block, so the block it checks is one byte off.
            AddHandler window.Form.Txb_xxck.TextChanged,
                Sub()
                    If window.Form.Txb_xxck.Text.EndsWith("芯片所选区域擦除成功！" & vbCrLf) Then
                        ' The counter answers the mismatch with &HCF &HA4, which must end the
                        ' upgrade with the checksum message.
                        line.WriteByte(58)
                        line.Flush()
                    End If
                End Sub
            window.Form.But_sdxz.PerformClick()
            Assert.Equal({"芯片烧写数据接收校验和失败"}, window.Messages)
            Assert.Contains("下载应用程序失败", window.Form.Txb_xxck.Text)
        End Using
    End Sub

    <Fact>
    Public Sub RepairsOnlyWhenTheCounterIsSwitchedOn()
        ' counterEnd is the counter's end of the pair, so what is written to it reaches the form.
        Using counter As New Counter(1), window As New Window, counterEnd As New FileStream(Path.Combine(Path.GetTempPath(), "counter-ttyUSB1"), FileMode.Open, FileAccess.Write, FileShare.ReadWrite)
            window.Import(WriteUpgradeFile("repair.XH", "0200123456", 1300))
            window.Form.RB_xbxz.PerformClick()
            ' The counter runs its program and never sends &HAF &HFA, so this first repair times
            ' out.
            window.Form.But_sjxf.PerformClick()
            Assert.Equal("点钞机电源长时间未开启，升级失败", window.Form.Txb_xxck.Text)

            ' Only the first byte of the pair that a counter sends when switched on: no link.
            Dim atThePrompt As Action = Sub()
                                            counterEnd.WriteByte(&HAF)
                                            counterEnd.Flush()
                                        End Sub
            AddHandler window.Form.Txb_xxck.TextChanged,
                Sub()
                    If window.Form.Txb_xxck.Text = "请在5秒内开启点钞机电源！" Then atThePrompt()
                End Sub
            window.Form.But_sjxf.PerformClick()
            Assert.Equal("点钞机电源长时间未开启，升级失败", window.Form.Txb_xxck.Text)

            ' The handler's lambda captures the variable atThePrompt, so this reassignment is what
            ' it calls at the next prompt. PowerOn then sends &HAF &HFA and waits 5000 ms for the
            ' link.
            atThePrompt = Sub() counter.Switch("on")
            window.Form.But_sjxf.PerformClick()
            Assert.Contains("程 序 修 复 成 功", window.Form.Txb_xxck.Text)
        End Using
    End Sub
End Class
