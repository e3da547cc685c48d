Imports CameraMonitor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Parallel runs are disabled above, so these tests set the process-wide CAO_CAMERA_DIR one after
''' another with the other test classes.
''' </summary>
Public Class CameraMonitorTests
    <Fact>
    Public Sub LoadCreatesEngineWithStartEnabled()
        Using form As frmMain = Opened(Of frmMain)()
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub StartShowsEachDifferentFrameAndStopReleases()
        Dim dir As String = NewCamera()
        Using form As frmMain = Opened(Of frmMain)()
            ' Start connects without a message box and leaves one controller in the workspace.
            Assert.Empty(Answer(AddressOf form.btnStart.PerformClick))
            Assert.False(form.btnStart.Enabled)
            Assert.True(form.btnStop.Enabled)
            Assert.True(Connected(Field(form, "m_caoWS")))

            Frame(dir, "white.png", 255)
            Assert.True(WaitFor(Function() form.pctBox.Image IsNot Nothing))
            Assert.Equal(Color.FromArgb(255, 255, 255).ToArgb(), CType(form.pctBox.Image, Bitmap).GetPixel(5, 5).ToArgb())

            form.btnStop.PerformClick()
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
            Assert.False(Connected(Field(form, "m_caoWS")))
        End Using
    End Sub

    <Fact>
    Public Sub SliderSetsWhatCountsAsDifferent()
        Dim dir As String = NewCamera()
        Using form As frmMain = Opened(Of frmMain)()
            form.barThreshold.Value = 30
            ' Moving the slider before Start opens no message box, and it is raised again after
            ' Start with the value still 30.
            Assert.Empty(Answer(Sub() Raise(form.barThreshold, "OnScroll")))
            form.btnStart.PerformClick()

            Raise(form.barThreshold, "OnScroll")
            ' Gray 20 after the black baseline is a mean difference of 20, not above 30, so no
            ' picture appears.
            Frame(dir, "gray20.png", 20)
            Assert.False(WaitFor(Function() form.pctBox.Image IsNot Nothing, 1500))

            form.barThreshold.Value = 10
            Raise(form.barThreshold, "OnScroll")
            ' The gray 20 frame became the baseline even though it raised nothing, so gray 40
            ' differs by 20, which is above 10.
            Frame(dir, "gray40.png", 40)
            Assert.True(WaitFor(Function() form.pctBox.Image IsNot Nothing))
            form.btnStop.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub StartWithoutCameraFolderShowsMessage()
        ' A missing folder makes the camera's constructor throw, which is expected in a single
        ' message box with Start still enabled.
        Environment.SetEnvironmentVariable("CAO_CAMERA_DIR", "/nonexistent")
        Using form As frmMain = Opened(Of frmMain)()
            Dim texts As List(Of String) = Answer(AddressOf form.btnStart.PerformClick)
            Assert.StartsWith("プロバイダに接続できません", Assert.Single(texts))
            Assert.True(form.btnStart.Enabled)
            Assert.False(form.btnStop.Enabled)
        End Using
    End Sub
End Class
