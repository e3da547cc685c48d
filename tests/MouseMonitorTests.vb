Imports MouseMonitor

Public Class MouseMonitorTests
    <Fact>
    Public Sub LoadConnectsMouseAndEventsFillFields()
        ' The pointer is placed before the window opens; the mouse controller polls every 100 ms
        ' and raises {X, Y, 0, left, right} only when that changes, so the fields read 123, 45 and
        ' 0.
        Cursor.Position = New Point(123, 45)
        Using form As frmMain = Opened(Of frmMain)()
            Assert.True(WaitFor(Function() form.txtX.Text = "123"))
            Assert.Equal("45", form.txtY.Text)
            Assert.Equal("0", form.txtZ.Text)
            Assert.False(form.chkLeftClick.Checked)
            Assert.False(form.chkRightClick.Checked)

            Cursor.Position = New Point(200, 80)
            Assert.True(WaitFor(Function() form.txtX.Text = "200" AndAlso form.txtY.Text = "80"))
            form.btnExit.PerformClick()
        End Using
    End Sub

    <Fact>
    Public Sub ExitReleasesMouseAndCloses()
        Dim form As frmMain = Opened(Of frmMain)()
        ' Waiting for a first event shows the controller is running before Exit.
        Assert.True(WaitFor(Function() form.txtX.Text <> ""))
        Assert.True(Connected(Field(form, "caoWS")))
        form.btnExit.PerformClick()
        Assert.True(form.IsDisposed)
        Assert.False(Connected(Field(form, "caoWS")))
    End Sub
End Class
