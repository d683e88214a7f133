''' <summary>
''' Checks the window's jobs that need no port: switching between upgrade and repair mode, the
''' failure help, the menu items that start programs, and the special settings. Counting Messages
''' shows whether an action complained.
''' </summary>
Public Class WindowJobTests
    <Fact>
    Public Sub EachModeEnablesItsOwnButton()
        Using window As New Window
            ' Repair mode disables downloading and enables repair. Switching back reverses both.
            window.Form.RB_xbxz.PerformClick()
            Assert.False(window.Form.But_sdxz.Enabled)
            Assert.True(window.Form.But_sjxf.Enabled)
            Assert.True(window.Form.But_dkwj.Enabled)
            Assert.EndsWith("确认点钞机电源是否已经关闭！", window.Form.Txb_xxck.Text)

            window.Form.RB_sbsj.PerformClick()
            Assert.True(window.Form.But_sdxz.Enabled)
            Assert.False(window.Form.But_sjxf.Enabled)
            Assert.EndsWith("恢复正常升级！", window.Form.Txb_xxck.Text)
        End Using
    End Sub

    <Fact>
    Public Sub FailureHelpShowsTheFourRepairSteps()
        Using window As New Window
            window.Form.Button2.PerformClick()
            Assert.Equal(1, window.Messages.Count)
            ' Blank lines separate the steps, so splitting on two vbCrLf gives four parts, each
            ' opening with its number.
            Assert.Equal({"1、", "2、", "3、", "4、"}, window.Messages(0).Split({vbCrLf & vbCrLf}, StringSplitOptions.None).Select(Function(stepText) stepText.Substring(0, 2)))
        End Using
    End Sub

    <Fact>
    Public Sub DriverItemsRunTheirInstallersFromTheWorkingDirectory()
        Using window As New Window
            ' Only the working directory differs between these calls. Stubs gives no message, and
            ' the temp folder gives one.
            window.ClickFrom(Window.Stubs, window.Form.PL2303驱动ToolStripMenuItem)
            window.ClickFrom(Window.Stubs, window.Form.CH340驱动ToolStripMenuItem)
            Assert.Empty(window.Messages)
            window.ClickFrom(Path.GetTempPath(), window.Form.PL2303驱动ToolStripMenuItem)
            Assert.Equal(1, window.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AuxiliaryToolItemRunsTheTool()
        Using window As New Window
            ' Without a window manager the minimised state does not read back, so it is not asserted.
            window.ClickFrom(Window.Stubs, window.Form.升级软件ToolStripMenuItem)
            Assert.Empty(window.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SpecialSettingsWarnAndKeepTheirStateWhenHidden()
        Using window As New Window
            Dim boxes = {window.Form.CheckBox1, window.Form.CheckBox2, window.Form.ChB_ccdw}
            ' CheckBox3 shows the three settings. Unchecking CheckBox1 and checking ChB_ccdw each
            ' warn once, in that order.
            window.Form.CheckBox3.Checked = True
            Assert.All(boxes, Sub(box) Assert.True(box.Visible))
            window.Form.CheckBox1.Checked = False
            window.Form.ChB_ccdw.Checked = True
            Assert.Equal({"特殊功能：允许不同于机器型号的程序升级，请谨慎使用！", "特殊功能：将会还原机器内部参数到出厂设置，已调整过内部参数的请谨慎使用！"}, window.Messages)

            ' Hiding keeps the values: CheckBox2, never touched, still reads True.
            window.Form.CheckBox3.Checked = False
            Assert.All(boxes, Sub(box) Assert.False(box.Visible))
            Assert.Equal({False, True, True}, boxes.Select(Function(box) box.Checked))
        End Using
    End Sub
End Class
