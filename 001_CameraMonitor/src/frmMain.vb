' Shows live pictures from a CAO camera provider in a picture box, with a trackbar that sets the
' camera's threshold. Load creates the engine and takes the first workspace. Start adds the camera
' controller with its Picture file and Threshold variable. Each OnMessage from the controller then
' loads the file's bytes as a new image. Stop or a failed frame removes the controller through
' releaseCAO and swaps the button states back.
Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    ''' <summary>
    ''' Start is wired with AddHandler here instead of a Handles clause.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()

        '初期化を InitializeComponent() 呼び出しの後で追加します。
        AddHandler btnStart.Click, AddressOf btnStart_Click
    End Sub

    Private m_caoEng As CAOLib.CaoEngine
    Private m_caoWS As CAOLib.CaoWorkspace
    ''' <summary>
    ''' WithEvents is what lets m_ctrlCamera_OnMessage receive the controller's messages.
    ''' </summary>
    Private WithEvents m_ctrlCamera As CAOLib.CaoController
    Private m_filePicture As CAOLib.CaoFile
    Private m_varThreshold As CAOLib.CaoVariable
    Private m_bArray As Byte()

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            m_caoEng = New CAOLib.CaoEngine
            m_caoWS = m_caoEng.Workspaces.Item(0)
            btnStart.Enabled = True
            btnStop.Enabled = False
        Catch ex As Exception
            MsgBox("初期化処理に失敗しました" & vbCrLf & ex.Message)
            Me.Close()
        End Try
    End Sub

    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' If adding the file or variable fails, releaseCAO removes this partly built
            ' controller.
            m_ctrlCamera = m_caoWS.AddController("camera", "CaoProv.Samples.Camera", "", "")
            m_filePicture = m_ctrlCamera.AddFile("Picture", "")
            m_varThreshold = m_ctrlCamera.AddVariable("Threshold", "")
            ' The provider starts with the threshold the user already sees on the bar.
            m_varThreshold.Value = barThreshold.Value
            btnStart.Enabled = False
            btnStop.Enabled = True
        Catch ex As Exception
            MsgBox("プロバイダに接続できません" & vbCrLf & ex.Message)
            releaseCAO()
        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        Try
            releaseCAO()
            btnStart.Enabled = True
            btnStop.Enabled = False
        Catch ex As Exception
            MsgBox("プロバイダを開放できません" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub barThreshold_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barThreshold.Scroll
        Try
            ' Before Start this variable is Nothing, so the empty Catch drops scrolls made while
            ' disconnected.
            m_varThreshold.Value = barThreshold.Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Each message is treated as a new frame; any error disconnects and resets the buttons.
    ''' </summary>
    Private Sub m_ctrlCamera_OnMessage(ByVal pICaoMess As CAOLib.CaoMessage) Handles m_ctrlCamera.OnMessage
        Try
            setPicture()
        Catch ex As Exception
            MsgBox("失敗しました" & vbCrLf & ex.Message)
            releaseCAO()
            btnStart.Enabled = True
            btnStop.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Removes the camera from the workspace; does nothing when it is not connected.
    ''' </summary>
    Private Sub releaseCAO()
        If Not m_ctrlCamera Is Nothing Then
            m_caoWS.Controllers.Remove(m_ctrlCamera.Index)
            m_ctrlCamera = Nothing
        End If
        m_filePicture = Nothing
        m_varThreshold = Nothing
    End Sub

    Private Sub setPicture()
        Try
            m_bArray = m_filePicture.Value
            ' The stream is not closed because Image.FromStream needs it for the life of the
            ' image.
            Dim stm As New MemoryStream(m_bArray)
            ' The old image is disposed only after the replacement is shown.
            Dim oldImage As Image = pctBox.Image
            pctBox.Image = Image.FromStream(stm)
            If Not oldImage Is Nothing Then oldImage.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
