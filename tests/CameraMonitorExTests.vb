Imports CameraMonitorEx

''' <summary>
''' Opens a main window and presses Start, so the camera controller is connected and has already
''' read the newest frame in the folder as the baseline for later differences.
''' </summary>
Public Class CameraMonitorExTests
    Private Shared Function Started() As frmMain
        Dim form As frmMain = Opened(Of frmMain)()
        form.btnStart.PerformClick()
        Return form
    End Function

    <Fact>
    Public Sub LoadLogsEngine()
        Using form As frmMain = Opened(Of frmMain)()
            ' The engine line is expected in the log as soon as the window is shown, before any
            ' click.
            Assert.Contains("CAOエンジンを生成しました", form.txtLog.Text)
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StartConnectsWithStoredProviderOrWarns()
        NewCamera()
        Dim info As ProviderInfo = ProviderInfo.GetInstance()
        Using form As frmMain = Opened(Of frmMain)()
            ' An unknown provider ID makes AddController throw an ArgumentException, which the
            ' window is expected to report in exactly one message box and as the last log line.
            info.provID = "CaoProv.Unknown"
            Dim texts As List(Of String) = Answer(AddressOf form.btnStart.PerformClick)
            ' The shared ID is put back before any assert, so a failing assert still leaves the
            ' camera provider for the tests that follow.
            info.provID = "CaoProv.Samples.Camera"
            Assert.StartsWith("プロバイダに接続できません", Assert.Single(texts))
            Assert.EndsWith("プロバイダに接続できません" & vbCrLf, form.txtLog.Text)
            Assert.True(form.btnStart.Enabled)

            ' The second Start opens no message box, and the workspace read from the private field
            ' then holds one controller.
            Assert.Empty(Answer(AddressOf form.btnStart.PerformClick))
            Assert.Contains("プロバイダに接続しました", form.txtLog.Text)
            Assert.False(form.btnStart.Enabled)
            Assert.True(form.btnStop.Enabled)
            Assert.True(Connected(Field(form, "m_caoWS")))
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub EventLogsAndShowsPicture()
        Dim dir As String = NewCamera()
        Using form As frmMain = Started()
            ' The white frame differs from the black baseline by 255 in every cell of the 32 by 24
            ' grid, far above the default threshold of 10, so the camera raises an event carrying
            ' the name white.png.
            Frame(dir, "white.png", 255)
            Assert.True(WaitFor(Function() form.pctBox.Image IsNot Nothing))
            ' The log is expected to show the event line with the file name on the next line,
            ' indented by two spaces.
            Assert.Contains("イベントが発生しました" & vbCrLf & "  white.png", form.txtLog.Text)
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SliderShowsStatusAndSetsThreshold()
        Dim dir As String = NewCamera()
        Using form As frmMain = Started()
            form.barThreshold.Value = 30
            ' OnScroll is raised by reflection because setting Value from code does not raise the
            ' Scroll event.
            Raise(form.barThreshold, "OnScroll")
            Assert.Equal("感度を30に変更しました", form.stsBar.Panels(0).Text)
            ' Gray 20 against the black baseline gives a mean difference of 20, which is not above
            ' 30, so no event and no picture are expected.
            Frame(dir, "gray20.png", 20)
            ' 1500 ms covers about three camera polls at 500 ms each, so the frame would have been
            ' seen if it had counted.
            Assert.False(WaitFor(Function() form.pctBox.Image IsNot Nothing, 1500))
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub StopReleasesAndLogs()
        NewCamera()
        Using form As frmMain = Started()
            form.btnStop.PerformClick()
            Assert.EndsWith("プロバイダを開放しました" & vbCrLf, form.txtLog.Text)
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
            ' After Stop, the workspace holds no controller.
            Assert.False(Connected(Field(form, "m_caoWS")))
        End Using
    End Sub

    <Fact>
    Public Sub ClearEmptiesLog()
        NewCamera()
        Using form As frmMain = Opened(Of frmMain)()
            form.btnClear.PerformClick()
            Assert.Equal("", form.txtLog.Text)
            form.btnStart.PerformClick()
            ' The engine line is logged at load and cleared here, and it must not come back when
            ' Start connects.
            Assert.DoesNotContain("CAOエンジンを生成しました", form.txtLog.Text)
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SavePictureWritesBitmapOrWarns()
        Dim dir As String = NewCamera()
        Using form As frmMain = Started()
            Dim file As String = Path.Combine(dir, "saved.bmp")
            ' Before any event there is no picture, so even a valid .bmp name only gets a warning.
            Assert.Equal({"保存する画像が見つかりません"}, Answer(AddressOf form.menuPictureSave.PerformClick, SaveAs(file)))
            Frame(dir, "white.png", 255)
            Assert.True(WaitFor(Function() form.pctBox.Image IsNot Nothing))
            Assert.Equal({"拡張子はbmpにしてください"}, Answer(AddressOf form.menuPictureSave.PerformClick, SaveAs(Path.Combine(dir, "saved.png"))))
            IO.File.Delete(file)
            ' A .bmp name saves without a message box, and because the file holds the white frame,
            ' its pixel at 1,1 is white.
            Assert.Empty(Answer(AddressOf form.menuPictureSave.PerformClick, SaveAs(file)))
            Using saved As New Bitmap(file)
                Assert.Equal(Color.White.ToArgb(), saved.GetPixel(1, 1).ToArgb())
            End Using
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub SaveLogWritesTextOrWarns()
        Dim dir As String = NewCamera()
        Using form As frmMain = Opened(Of frmMain)()
            Dim file As String = Path.Combine(dir, "log.txt")
            ' A .doc name is refused by its extension, while a .txt name writes the log text
            ' unchanged.
            Assert.Equal({"拡張子はtxtにしてください"}, Answer(AddressOf form.menuLogSave.PerformClick, SaveAs(Path.Combine(dir, "log.doc"))))
            Assert.Empty(Answer(AddressOf form.menuLogSave.PerformClick, SaveAs(file)))
            Assert.Equal(form.txtLog.Text, IO.File.ReadAllText(file))
            form.btnClear.PerformClick()
            ' After Clear the log is empty, so saving it only warns.
            Assert.Equal({"保存するログが見つかりません"}, Answer(AddressOf form.menuLogSave.PerformClick, SaveAs(Path.Combine(dir, "empty.txt"))))
        End Using
    End Sub

    <Fact>
    Public Sub ExitReleasesProviderAndWorkspace()
        NewCamera()
        Dim form As frmMain = Started()
        Dim ws As CAOLib.CaoWorkspace = Field(form, "m_caoWS")
        Dim eng As CAOLib.CaoEngine = Field(form, "m_caoEng")
        ' Exit is expected to close the window, free the controller and remove the workspace from
        ' the engine, so Item(0) on the engine's now empty list throws.
        form.menuExit.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.False(Connected(ws))
        Assert.Throws(Of ArgumentOutOfRangeException)(Function() eng.Workspaces.Item(0))
    End Sub

    <Fact>
    Public Sub ProviderDialogStoresOnOkAndDiscardsOnCancel()
        Dim info As ProviderInfo = ProviderInfo.GetInstance()
        Dim shown As String = Nothing
        Using form As frmMain = Opened(Of frmMain)()
            ' The provider dialog is modal and has no msgbox_text field, so Answer passes it to
            ' this callback, which reads the shown ID, changes the name and presses OK.
            Answer(AddressOf form.menuProviderSetting.PerformClick,
                   Sub(f)
                       Dim dlg As frmProviderSetting = f
                       shown = dlg.txtProvID.Text
                       dlg.txtProvName.Text = "camera2"
                       dlg.btnOK.PerformClick()
                   End Sub)
            Assert.Equal("CaoProv.Samples.Camera", shown)
            Assert.Equal("camera2", info.provName)

            Answer(AddressOf form.menuProviderSetting.PerformClick,
                   Sub(f)
                       Dim dlg As frmProviderSetting = f
                       shown = dlg.txtProvName.Text
                       dlg.txtProvName.Text = "camera3"
                       dlg.btnCancel.PerformClick()
                   End Sub)
            ' The second dialog showed the stored camera2, and Cancel kept it even though the box
            ' had been changed to camera3.
            Assert.Equal("camera2", shown)
            Assert.Equal("camera2", info.provName)
            info.provName = "camera"
        End Using
    End Sub

    <Fact>
    Public Sub MailDialogEnablesFieldsAndStoresOnOk()
        Dim mailer As MailSender = MailSender.GetInstance()
        Dim enabled As New List(Of Boolean)
        Using form As frmMain = Opened(Of frmMain)()
            Answer(AddressOf form.menuMailSetting.PerformClick,
                   Sub(f)
                       Dim dlg As frmMailSetting = f
                       ' The SMTP box is expected to start disabled and become enabled once the
                       ' mail check box is checked.
                       enabled.Add(dlg.txtSMTP.Enabled)
                       dlg.chkMail.Checked = True
                       enabled.Add(dlg.txtSMTP.Enabled)
                       dlg.txtSMTP.Text = "localhost"
                       dlg.btnOK.PerformClick()
                   End Sub)
            Assert.Equal({False, True}, enabled)
            Assert.Equal("localhost", mailer.SMTPServer)
            Assert.True(mailer.sendFlag)

            Answer(AddressOf form.menuMailSetting.PerformClick,
                   Sub(f)
                       Dim dlg As frmMailSetting = f
                       dlg.chkMail.Checked = False
                       dlg.btnCancel.PerformClick()
                   End Sub)
            ' Cancel must not store the unchecked box, so sendFlag stays True, and it is then
            ' reset so that later events send no mail.
            Assert.True(mailer.sendFlag)
            mailer.sendFlag = False
        End Using
    End Sub

    <Fact>
    Public Sub VersionShowsBox()
        Using form As frmMain = Opened(Of frmMain)()
            Assert.StartsWith("遠隔監視システム Version 1.0.0", Assert.Single(Answer(AddressOf form.menuVersion.PerformClick)))
        End Using
    End Sub

    <Fact>
    Public Sub EventSendsMailThenStopsWatching()
        Dim dir As String = NewCamera()
        Dim mails As New Text.StringBuilder
        Dim mailer As MailSender = MailSender.GetInstance()
        ' Starts a local SMTP server on port 25 whose default handler prints each message it
        ' receives to standard output, and -u keeps Python from buffering those lines.
        Dim server As Process = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-u -m aiosmtpd -n -l 127.0.0.1:25") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            ' Output lines arrive on another thread, so they are appended under a lock.
            AddHandler server.OutputDataReceived, Sub(s, e)
                                                      SyncLock mails
                                                          mails.AppendLine(e.Data)
                                                      End SyncLock
                                                  End Sub
            server.BeginOutputReadLine()
            ' Waits until the server accepts connections, so the first mail is not sent before it
            ' listens.
            WaitFor(Function()
                        Try
                            Using client As New Net.Sockets.TcpClient("127.0.0.1", 25)
                            End Using
                            Return True
                        Catch ex As Net.Sockets.SocketException
                            Return False
                        End Try
                    End Function)
            mailer.SMTPServer = "localhost"
            mailer.sendFlag = True
            Using form As frmMain = Opened(Of frmMain)()
                ' The first pass asks for an attachment and the second does not; the frames
                ' alternate white and black, so each one differs from its baseline by 255.
                For Each attach As Boolean In {True, False}
                    mailer.attachFlag = attach
                    form.btnStart.PerformClick()
                    Frame(dir, attach & ".png", If(attach, 255, 0))
                    ' The mail's message box is answered while waiting for Start to be enabled
                    ' again, because after mailing the window is expected to stop watching and
                    ' free the controller.
                    Assert.Equal({"メールを送信しました"}, Answer(Sub() WaitFor(Function() form.btnStart.Enabled)))
                    Assert.False(Connected(Field(form, "m_caoWS")))
                Next
            End Using
        Finally
            ' The cleanup runs even on failure: mail sending is switched off for later tests, and
            ' the server is killed and waited for.
            mailer.sendFlag = False
            server.Kill()
            server.WaitForExit()
        End Try
        ' The server's separator comes before each message, so two mails give three parts, and the
        ' first part holds only what was printed before any mail.
        Dim sent As String() = mails.ToString().Split({"---------- MESSAGE FOLLOWS ----------"}, StringSplitOptions.None)
        Assert.Equal(3, sent.Length)
        ' The first mail carries the frame as a BMP attachment, while the second has only the
        ' text.
        Assert.Contains("Content-Type: image/bmp", sent(1))
        Assert.Contains("に異変が生じました", sent(2))
        Assert.DoesNotContain("image/bmp", sent(2))
    End Sub
End Class
