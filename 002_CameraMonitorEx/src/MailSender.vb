' Holds one shared set of mail settings and sends notification mail through System.Web.Mail.
' Callers get the single instance from GetInstance, set the sender, recipient and SMTP server
' through its properties, and then call one of the two send overloads. One overload sends a plain
' text message; the other builds a MailMessage with one file attached. Both copy the stored server
' name into SmtpMail just before sending and pass any sending error on to the caller.
Option Strict On

Imports System
Imports System.Web
Imports System.Web.Mail
Imports System.Drawing.Imaging

Public Class MailSender
  Private m_bSendFlag As Boolean
  Private m_bAttachFlag As Boolean
  Private m_strFrom As String
  Private m_strTo As String
  Private m_strSMTP As String

  ''' <summary>
  ''' Created once, when the class is first used; because the constructor is private, GetInstance
  ''' always hands out this same object, so settings changed by one caller are seen by every other
  ''' caller.
  ''' </summary>
  Private Shared singleton As New MailSender()
  Public Property sendFlag() As Boolean
    Get
      Return m_bSendFlag
    End Get
    Set(ByVal Value As Boolean)
      m_bSendFlag = Value
    End Set
  End Property

  Public Property attachFlag() As Boolean
    Get
      Return m_bAttachFlag
    End Get
    Set(ByVal Value As Boolean)
      m_bAttachFlag = Value
    End Set
  End Property

  Public Property MailFrom() As String
    Get
      Return m_strFrom
    End Get
    Set(ByVal Value As String)
      m_strFrom = Value
    End Set
  End Property

  Public Property MailTo() As String
    Get
      Return m_strTo
    End Get
    Set(ByVal Value As String)
      m_strTo = Value
    End Set
  End Property

  Public Property SMTPServer() As String
    Get
      Return m_strSMTP
    End Get
    Set(ByVal Value As String)
      m_strSMTP = Value
    End Set
  End Property

  Private Sub New()
    m_bSendFlag = False
    m_bAttachFlag = False
    m_strFrom = "test@host.example"
    m_strTo = "test@host.example"
    m_strSMTP = "mailserver.example"
  End Sub

  Public Shared Function GetInstance() As MailSender
    Return singleton
  End Function

  Public Sub send(ByVal subject As String, ByVal body As String)
    ' SmtpMail.SmtpServer is a static setting shared by every SmtpMail call in the process, so it
    ' is set from this instance on each send rather than once.
    SmtpMail.SmtpServer = m_strSMTP
    Try
      SmtpMail.Send(m_strFrom, m_strTo, subject, body)
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

  Public Sub send(ByVal subject As String, ByVal body As String, ByVal attachFile As String)
    SmtpMail.SmtpServer = m_strSMTP
    Dim objMail As New MailMessage

    objMail.From = m_strFrom
    objMail.To = m_strTo
    objMail.Subject = subject
    objMail.Body = body
    ' The attachment is built from a file path and added before the Try block.
    objMail.Attachments.Add(New MailAttachment(attachFile))
    Try
      SmtpMail.Send(objMail)
    Catch ex As Exception
      Throw ex
    End Try
  End Sub

End Class
