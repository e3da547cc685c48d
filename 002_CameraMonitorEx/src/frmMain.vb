' Runs a monitoring window that connects to a CAO controller, shows the picture it reports on each
' event, and can send a mail notice. Loading the form creates the CaoEngine and takes its first
' workspace. Start adds a controller from the ProviderInfo settings, plus its "Picture" file and
' "Threshold" variable; because the controller field is WithEvents, that assignment also hooks
' OnMessage. Each message is logged, its picture bytes go into m_bArray and the picture box, and
' its time goes to sendMail, which releases the controller after one attempt when sending is on.
' releaseCAO is the teardown shared by Stop, failures, mail and Exit, and setButton keeps Start
' and Stop matched to whether a controller is held.
Imports System.Text
Imports System.IO
Imports CAOLib

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Windows Forms requires a single-threaded apartment on its UI thread; the message loop ends
    ''' when this form closes.
    ''' </summary>
    <STAThread()> Public Shared Sub Main()
        Application.Run(New frmMain)
    End Sub

    Public Sub New()
        MyBase.New()

        'この呼び出しは、Windows フォーム デザイナーで必要です。
        InitializeComponent()

        'InitializeComponent() 呼び出しの後で初期化処理を追加します。

    End Sub

    ' 変数の宣言
    Private WithEvents m_ctrlCamera As CAOLib.CaoController
    ''' <summary>
    ''' Engine and workspace live for the whole form; the workspace is item 0 of the engine's
    ''' Workspaces and is removed only by the Exit menu.
    ''' </summary>
    Private m_caoEng As CAOLib.CaoEngine
    Private m_caoWS As CaoWorkspace
    ''' <summary>
    ''' These belong to the current controller and are set to Nothing on every release, so they are
    ''' valid only between Start and the next release.
    ''' </summary>
    Private m_filePicture As CaoFile
    Private m_varThreshold As CaoVariable
    ''' <summary>
    ''' Picture bytes from the last event; kept after release so they can still be saved, and
    ''' Nothing until the first event arrives.
    ''' </summary>
    Private m_bArray() As Byte
    Private m_strLog As StringBuilder

    ''' <summary>
    ''' If any step fails the form closes, since the later handlers rely on the engine, workspace
    ''' and log builder.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Engineオブジェクト生成
            m_caoEng = New CAOLib.CaoEngineClass
            ' WorkSpaceオブジェクト生成
            m_caoWS = m_caoEng.Workspaces.Item(0)
            ' ログ文字列格納用StringBuilder
            m_strLog = New StringBuilder
            ' ボタンの初期設定
            setButton(False)
            logWrite("CAOエンジンを生成しました")
        Catch ex As Exception
            MessageBox.Show("初期化処理に失敗しました" & vbCrLf & ex.Message, "CAOエラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Close()
        End Try
    End Sub

    ''' <summary>
    ''' Provider settings come from the ProviderInfo singleton, read at the moment Start is pressed.
    ''' </summary>
    Private Sub btnStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStart.Click
        ' イベントの取得を開始する
        Dim provInfo As ProviderInfo = ProviderInfo.GetInstance()
        Try
            ' プロバイダ設定の値で接続する
            m_ctrlCamera = m_caoWS.AddController(provInfo.provName, provInfo.provID, provInfo.provMachine, provInfo.provParam)
            m_filePicture = m_ctrlCamera.AddFile("Picture", "")
            m_varThreshold = m_ctrlCamera.AddVariable("Threshold", "")
            ' The slider value is pushed on connect because slider moves made while disconnected
            ' are discarded by the scroll handler.
            m_varThreshold.Value = barThreshold.Value

            ' ボタンのコントロール
            setButton(True)
            logWrite("プロバイダに接続しました" & vbCrLf & "  " & provInfo.provID)
        Catch ex As Exception
            ' Drops any partial connection, such as a controller added before AddFile failed, so
            ' the next Start begins clean.
            releaseCAO()
            MessageBox.Show("プロバイダに接続できません" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' ログ出力
            logWrite("プロバイダに接続できません")
        End Try
    End Sub

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        ' イベントの取得を停止する
        Try
            releaseCAO()

            ' ボタンのコントロール
            setButton(False)
            logWrite("プロバイダを開放しました")
        Catch ex As Exception
            MessageBox.Show("プロバイダを開放できません" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' ログ出力
            logWrite("プロバイダを開放できません")
        End Try

    End Sub

    ''' <summary>
    ''' The builder is replaced too, since logWrite copies its full content into txtLog and would
    ''' otherwise bring old entries back.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' ログのクリア
        m_strLog = New StringBuilder
        txtLog.Clear()
    End Sub

    Private Sub barThreshold_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles barThreshold.Scroll
        ' ステータスバーに表示
        stsBar.Panels(0).Text = "感度を" & barThreshold.Value & "に変更しました"
        ' 変数にバーの値をセット
        Try
            ' With no controller held, m_varThreshold is Nothing and the assignment throws; the
            ' empty Catch discards that, so only the status text changes.
            m_varThreshold.Value = barThreshold.Value
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The bytes last received are written unchanged, so the file is a bitmap only if the
    ''' controller delivers bitmap data.
    ''' </summary>
    Private Sub menuPictureSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuPictureSave.Click
        ' 名前を付けてビットマップファイルに保存
        Try
            ' ダイアログを生成
            dlgSavePicture.RestoreDirectory = True
            dlgSavePicture.OverwritePrompt = True
            dlgSavePicture.Filter = "すべてのファイル(*.*)|*.*|ビットマップファイル(*.bmp)|*.bmp"
            dlgSavePicture.FilterIndex = 2

            ' ダイアログを開く
            If dlgSavePicture.ShowDialog = DialogResult.OK Then
                ' 入力された文字列をチェック
                ' 画像ファイルの保存は反応速度が速いので低レイヤで処理する
                If System.IO.Path.GetExtension(dlgSavePicture.FileName) = ".bmp" Then
                    ' The stream is opened with FileMode.Create before the image check, so an
                    ' existing file of that name is emptied even when there is no image to write.
                    Dim filePicture As FileStream = New FileStream(dlgSavePicture.FileName, FileMode.Create)
                    Dim bw As BinaryWriter = New BinaryWriter(filePicture)
                    ' 画像をビットストリームに保存
                    If m_bArray Is Nothing = False Then
                        bw.Write(m_bArray)
                        stsBar.Panels(0).Text = "画像ファイルを保存しました"
                    Else
                        bw.Close()
                        MessageBox.Show("保存する画像が見つかりません", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                    ' 解放
                    bw.Close()
                Else
                    MessageBox.Show("拡張子はbmpにしてください", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("画像ファイルの保存に失敗しました" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub menuLogSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuLogSave.Click
        ' 名前を付けてログファイルを保存
        Try
            ' ダイアログを生成
            dlgSaveLog.RestoreDirectory = True
            dlgSaveLog.OverwritePrompt = True
            dlgSaveLog.Filter = "すべてのファイル(*.*)|*.*|テキストファイル(*.txt)|*.txt"
            dlgSaveLog.FilterIndex = 2

            ' ダイアログを開く
            If dlgSaveLog.ShowDialog = DialogResult.OK Then
                ' 入力された値をチェック
                If System.IO.Path.GetExtension(dlgSaveLog.FileName) = ".txt" Then
                    ' Append is False, so an existing file is overwritten; on .NET Framework,
                    ' Encoding.Default is the system's ANSI code page.
                    Dim fileLog As StreamWriter = New StreamWriter(dlgSaveLog.FileName, False, System.Text.Encoding.Default)
                    ' ログを保存
                    If txtLog.Text <> "" Then
                        fileLog.Write(txtLog.Text)
                        stsBar.Panels(0).Text = "ログファイルを保存しました"
                    Else
                        fileLog.Close()
                        MessageBox.Show("保存するログが見つかりません", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return
                    End If
                    ' 解放
                    fileLog.Close()
                Else
                    MessageBox.Show("拡張子はtxtにしてください", "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return
                End If
            End If
        Catch ex As Exception
            MessageBox.Show("ログファイルの保存に失敗しました" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Teardown runs in reverse order of creation: controller, then the workspace by its Index,
    ''' then the engine reference; Close still runs after a failure warning.
    ''' </summary>
    Private Sub menuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuExit.Click
        ' 終了する
        Try
            ' イベントの取得を停止する
            releaseCAO()

            ' WorkSpaceオブジェクト解放
            If m_caoWS Is Nothing = False Then
                m_caoEng.Workspaces.Remove(m_caoWS.Index)
                m_caoWS = Nothing
            End If

            ' Engineオブジェクト解放
            If m_caoEng Is Nothing = False Then
                m_caoEng = Nothing
            End If
        Catch ex As Exception
            MessageBox.Show("終了処理に失敗しました" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
        Close()
    End Sub

    ''' <summary>
    ''' This form reads mail and provider settings only from the MailSender and ProviderInfo
    ''' singletons, at send time and at Start.
    ''' </summary>
    Private Sub menuMailSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuMailSetting.Click
        ' メール設定フォームを開く
        Dim frm As New frmMailSetting
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub menuProviderSetting_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuProviderSetting.Click
        ' プロバイダ設定フォームを開く
        Dim frm As New frmProviderSetting
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub menuVersion_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuVersion.Click
        ' メッセージボックス表示
        MessageBox.Show("遠隔監視システム Version 1.0.0" & vbCrLf & vbCrLf & "copyright (c) 2005 Example Corporation", "遠隔監視システムのバージョン情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' The log entry is written before the picture is fetched, so the event is recorded even if
    ''' loading fails.
    ''' </summary>
    Private Sub m_ctrlCamera_OnMessage(ByVal pICaoMess As CaoMessage) Handles m_ctrlCamera.OnMessage
        ' いずれかのカメラのイベントを検出した場合の処理
        '
        ' 引数：pICaoMess　ICaoMessageオブジェクト(発生したイベントに関する情報)
        '

        ' ログ書き込み
        logWrite("イベントが発生しました" & vbCrLf & "  " & pICaoMess.Value)

        ' sendMail catches its own errors, so this Catch is reached mainly by setPicture failures;
        ' the release that follows also unhooks this handler, and no further events are handled
        ' until Start.
        Try
            ' 画像をセットする
            setPicture()
            ' メールを送信する
            sendMail(pICaoMess.DateTime)
        Catch ex As Exception
            MessageBox.Show("イベント受付に失敗しました" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            logWrite("イベント受付に失敗しました")
            ' プロバイダを開放
            releaseCAO()
            setButton(False)
        End Try

    End Sub

    ''' <summary>
    ''' Start is enabled exactly when no controller is held and Stop exactly when one is; every
    ''' connect and release path calls this.
    ''' </summary>
    Private Sub setButton(ByVal isStarted As Boolean)
        ' ボタンの状態をセットする
        '
        ' 引数:イベントの取得中かを表すBoolean
        '

        If isStarted Then
            btnStart.Enabled = False
            btnStop.Enabled = True
        Else
            btnStart.Enabled = True
            btnStop.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' message is the event's DateTime text and begins the body. Nothing happens unless sendFlag is
    ''' set.
    ''' </summary>
    Private Sub sendMail(ByVal message As String)
        ' メールを送信する
        '
        '   引数:メール本文
        '
        Dim mSender As MailSender = MailSender.GetInstance()

        ' メール送信オプションの状態に応じて処理を変更
        If mSender.sendFlag Then
            Try
                ' 画像を添付するオプションの状態によって送信方法を変更
                If mSender.attachFlag Then
                    ' 添付
                    Dim t As String = Path.GetTempFileName()
                    ' GetTempFileName creates an empty file at t; ChangeExtension only builds a
                    ' second name f, where the picture is written so the attachment has a .bmp
                    ' extension.
                    Dim f As String = System.IO.Path.ChangeExtension(t, "bmp")
                    Dim fileTemp As FileStream = New FileStream(f, FileMode.OpenOrCreate)
                    Dim bw As BinaryWriter = New BinaryWriter(fileTemp)
                    ' These are the bytes setPicture stored just before this call; closing the
                    ' writer flushes them and frees the file before sending.
                    bw.Write(m_bArray)
                    bw.Close()

                    Try
                        mSender.send("異常発生", message & "に異変が生じました", f)
                    Finally
                        ' Both temporary files go, whether the send succeeds or fails.
                        File.Delete(f)
                        File.Delete(t)
                    End Try
                Else
                    ' 非添付
                    mSender.send("異常発生", message & "に異変が生じました")
                End If

                MessageBox.Show("メールを送信しました", "実行結果")
                stsBar.Panels(0).Text = "メールを送信しました"
            Catch ex As Exception
                MessageBox.Show("メール送信に失敗しました" & vbCrLf & ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                stsBar.Panels(0).Text = "メール送信に失敗しました"
            End Try

            ' 一度メールを送信したら、イベントの取得を停止

            If m_ctrlCamera Is Nothing = False Then
                ' Sending is one-shot: after any attempt, successful or not, the controller is
                ' released, so another alert needs Start again.
                releaseCAO()
                setButton(False)
            End If
        End If
    End Sub

    Private Sub releaseCAO()
        ' プロバイダを開放する(接続していなければ何もしない)
        If m_ctrlCamera Is Nothing = False Then
            ' Setting the WithEvents field to Nothing also detaches OnMessage; with no controller
            ' held, only the file and variable are cleared.
            m_caoWS.Controllers.Remove(m_ctrlCamera.Index)
            m_ctrlCamera = Nothing
        End If
        m_filePicture = Nothing
        m_varThreshold = Nothing
    End Sub

    ''' <summary>
    ''' Each entry is a time stamp, a dot and the millisecond count, then the message indented two
    ''' spaces; at 7 ms the stamp ends in ".7", not ".007", since the count is not padded.
    ''' </summary>
    Private Sub logWrite(ByVal message As String)
        ' ログのテキストボックスへの書き込み
        '
        ' 引数:書き込むテキスト
        '
        m_strLog.Append(Now.ToString & "." & DateAndTime.Now.Millisecond & vbCrLf & "  " & message & vbCrLf)

        ' The whole text is reassigned on each call, then the caret moves to the end so the box
        ' shows the newest entry.
        txtLog.Text = m_strLog.ToString()
        ' キャレットの表示を移動し、スクロールする
        txtLog.SelectionStart = txtLog.Text.Length
        txtLog.ScrollToCaret()
    End Sub

    Private Sub setPicture()
        ' 検出されたカメラの画像をピクチャボックスにセットする
        Try
            ' The Picture file's Value is taken as a byte array; any failure here or in decoding
            ' goes back to OnMessage.
            m_bArray = m_filePicture.Value
            ' メモリストリームに格納
            Dim ms As MemoryStream = New MemoryStream(m_bArray)
            ' ピクチャボックスにセット
            Dim oldImage As Image = pctBox.Image
            ' The new image is set before the old one is disposed, so the box never holds a
            ' disposed image; the MemoryStream stays open because Image.FromStream needs its
            ' stream for the image's lifetime.
            pctBox.Image = Image.FromStream(ms)
            ' 前の画像を解放
            If oldImage Is Nothing = False Then oldImage.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

End Class
