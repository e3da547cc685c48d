' Edits mail-sending settings held on the object returned by MailSender.GetInstance. Load copies
' its SMTP server, sender, recipient, attachment flag and send flag into the controls. OK writes
' them back and Cancel closes without writing. The send checkbox enables or disables the other
' inputs.
Imports System.Web.Mail


Public Class frmMailSetting
    Inherits System.Windows.Forms.Form

    Private mailer As MailSender

#Region " Windows フォーム デザイナで生成されたコード "

    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

#End Region

    Private Sub frmMailSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' mailer is assigned only here, so btnOK_Click relies on Load having run first.
        mailer = MailSender.GetInstance

        txtSMTP.Text = mailer.SMTPServer
        txtFrom.Text = mailer.MailFrom
        txtTo.Text = mailer.MailTo
        chkAttach.Checked = mailer.attachFlag
        chkMail.Checked = mailer.sendFlag

        ' Runs after chkMail.Checked is set, so the enabled state matches the loaded send flag.
        setEnabled()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        ' All five values are written even while the fields are disabled, so unchecking send keeps
        ' the entered addresses.
        mailer.SMTPServer = txtSMTP.Text
        mailer.MailFrom = txtFrom.Text
        mailer.MailTo = txtTo.Text
        mailer.attachFlag = chkAttach.Checked
        mailer.sendFlag = chkMail.Checked

        Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Close()
    End Sub

    Private Sub chkMail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMail.CheckedChanged
        setEnabled()
    End Sub

    Private Sub setEnabled()
        If chkMail.Checked Then
            txtSMTP.Enabled = True
            txtFrom.Enabled = True
            txtTo.Enabled = True
            chkAttach.Enabled = True
        Else
            txtSMTP.Enabled = False
            txtFrom.Enabled = False
            txtTo.Enabled = False
            chkAttach.Enabled = False
        End If
    End Sub

End Class
