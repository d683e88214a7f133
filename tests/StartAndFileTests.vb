''' <summary>
''' Checks port discovery at start and on refresh, and how an imported upgrade file is shown or
''' refused. No test here waits for the counter to answer.
''' </summary>
Public Class StartAndFileTests
    <Fact>
    Public Sub FindsTheHighestNumberedPortAtStartAndOnRefresh()
        Using window As New Window
            Assert.Equal("没有找到端口", window.Form.Label8.Text)
            Assert.Equal("无通信口", window.Form.Cmb_comm.Text)
            ' The port appears only after the window has started, so only the refresh can find it.
            Using New Counter(3)
                window.Form.Button1.PerformClick()
                Assert.Equal("已为您自动选择端口", window.Form.Label8.Text)
                Assert.Equal("Com3", window.Form.Cmb_comm.Text)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub ImportsAnUpgradeFile()
        Using window As New Window
            window.Import(WriteUpgradeFile("import.XH", "0200123456", 1300))
            Assert.StartsWith("文件版本：0200", window.Form.Lab_rjdm.Text)
            Assert.StartsWith("软件编号：123456", window.Form.Lab_jqlx.Text)
            Assert.StartsWith("主导机型：TEST-MODEL", window.Form.Lab_jqxh.Text)
            Assert.Equal("文件大小：1300", window.Form.Lab_wjdx.Text)
            ' Program bytes are (7i + 3) Mod 256: 03, 0A, 11 and so on. At 16 a row, 1300 bytes
            ' give 81 full rows and one of 4, hence 82.
            Assert.Equal("00000   03 0A 11 18 1F 26 2D 34 3B 42 49 50 57 5E 65 6C ", window.Form.Rtb_wjnr.Lines(2))
            Assert.Equal(82, window.Form.Rtb_wjnr.Lines.Count(Function(row) row.Length > 0) - 1)
            ' The byte sum 164590, less 65535 twice, gives 33520, which is &H82F0.
            Assert.Equal("效应和：82F0", window.Form.Lab_xyh.Text)
            Assert.True(window.Form.But_sdxz.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub RefusesAFileWhoseProgramOverflowsTheBuffer()
        Using window As New Window
            ' The file has 65537 program bytes, one more than 65536.
            window.Import(WriteUpgradeFile("overflow.XH", "0200123456", 65537))
            Assert.Equal({"打开文件失败!"}, window.Messages)
            Assert.False(window.Form.But_sdxz.Enabled)
        End Using
    End Sub
End Class
