' On load, the form registers a mouse controller in the engine's first workspace, shows each
' position and button state it sends, and removes it from that workspace on exit before closing;
' exit needs the shared workspace and controller fields set by load.
Imports CAOLib
Partial Public Class frmMain

    Dim WithEvents mouseCtrl As CaoController

    ''' <summary>
    ''' The untyped value is read as X, Y and Z, then left and right click flags.
    ''' </summary>
    Private Sub SetLocation(ByVal mouseInfo)
        txtX.Text = mouseInfo(0)
        txtY.Text = mouseInfo(1)
        txtZ.Text = mouseInfo(2)
        chkLeftClick.Checked = mouseInfo(3)
        chkRightClick.Checked = mouseInfo(4)
    End Sub

    ''' <summary>
    ''' WithEvents connects this handler once AddController assigns mouseCtrl.
    ''' </summary>
    Private Sub mouseCtrl_OnMessage(ByVal pICaoMess As CAOLib.CaoMessage) Handles mouseCtrl.OnMessage
        SetLocation(pICaoMess.Value)
    End Sub

    Dim eng As CaoEngine
    Dim caoWS As CaoWorkspace

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        AddHandler MyBase.Load, AddressOf frmMain_Load
        AddHandler btnExit.Click, AddressOf btnExit_Click
    End Sub

    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            eng = New CaoEngine
            caoWS = eng.Workspaces.Item(0)
            mouseCtrl = caoWS.AddController("mouse", "CaoProv.Samples.Mouse", "", "")
        Catch ex As Exception
            ' On failure mouseCtrl stays Nothing, so exit skips the release.
            MessageBox.Show("Cannot connect the mouse provider" & vbCrLf & ex.Message)
        End Try
    End Sub

    Private Sub btnExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            If Not mouseCtrl Is Nothing Then
                caoWS.Controllers.Remove(mouseCtrl.Index)
                ' Clearing the WithEvents field also detaches the message handler.
                mouseCtrl = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("Cannot release the mouse provider" & vbCrLf & ex.Message)
        End Try
        Close()
    End Sub

    Public Shared Sub Main()
        System.Windows.Forms.Application.Run(New frmMain)
    End Sub

End Class
