' Dialog that edits the shared ProviderInfo: on load it copies the four provider values into text
' boxes, OK writes the edited text back and closes, and Cancel closes without writing, which
' leaves the stored values unchanged.
Option Strict On

Public Class frmProviderSetting

    Public Sub New()
        MyBase.New()

        'フォーム デザイナで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化を追加

    End Sub

  ''' <summary>
  ''' Assigned in the Load handler, so the OK handler depends on the form having loaded first.
  ''' </summary>
  Dim provInfo As ProviderInfo
  Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
    provInfo.provName = txtProvName.Text
    provInfo.provID = txtProvID.Text
    provInfo.provMachine = txtProvMachine.Text
    provInfo.provParam = txtProvOption.Text
    Me.Close()
  End Sub

  Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
    Me.Close()
  End Sub

  Private Sub frmProviderSetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    provInfo = ProviderInfo.GetInstance()
    txtProvName.Text = provInfo.provName
    txtProvID.Text = provInfo.provID
    txtProvMachine.Text = provInfo.provMachine
    txtProvOption.Text = provInfo.provParam
  End Sub
End Class
