Imports System.Reflection

''' <summary>
''' Drives the programs' windows under Xvfb: pumps their messages, answers the dialogs they open
''' and writes camera frames.
''' </summary>
Friend Module Ui
    Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
    Private s_frames As Integer

    ''' <summary>
    ''' A new window of the program, shown as at its start.
    ''' </summary>
    Function Opened(Of T As {Form, New})() As T
        Dim form As New T
        form.Show()
        Return form
    End Function

    ''' <summary>
    ''' Pumps messages until the condition holds; False when the time runs out first.
    ''' </summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim limit As Date = Now.AddMilliseconds(ms)
        Do Until condition()
            If Now > limit Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>
    ''' Runs the action while each message box it opens is read and closed; any other dialog goes
    ''' to onDialog. Returns the message boxes' texts.
    ''' </summary>
    Function Answer(ByVal action As Action, Optional ByVal onDialog As Action(Of Form) = Nothing) As List(Of String)
        Dim texts As New List(Of String)
        Dim seen As New HashSet(Of Form)
        Using t As New Timer With {.Interval = 50}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If Not f.Modal OrElse Not seen.Add(f) Then Continue For
                                       Dim text As FieldInfo = f.GetType().GetField("msgbox_text", Hidden)
                                       If text Is Nothing Then
                                           onDialog(f)
                                       Else
                                           texts.Add(CStr(text.GetValue(f)))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function

    ''' <summary>
    ''' Answers a file dialog with the file name, as a user typing it and pressing Save.
    ''' </summary>
    Function SaveAs(ByVal fileName As String) As Action(Of Form)
        Return Sub(f)
                   Dim dlg As Object = f.GetType().GetField("owner", Hidden).GetValue(f)
                   Dim fields As Type = GetType(FileDialog)
                   CType(fields.GetField("fileNameComboBox", Hidden).GetValue(dlg), ComboBox).Text = fileName
                   CType(fields.GetField("openSaveButton", Hidden).GetValue(dlg), Button).PerformClick()
               End Sub
    End Function

    ''' <summary>
    ''' A private field of the form, such as its CAO workspace.
    ''' </summary>
    Function Field(ByVal form As Form, ByVal name As String) As Object
        Return form.GetType().GetField(name, Hidden).GetValue(form)
    End Function

    ''' <summary>
    ''' Whether the workspace still holds a controller.
    ''' </summary>
    Function Connected(ByVal ws As CAOLib.CaoWorkspace) As Boolean
        Try
            ws.Controllers.Item(0)
            Return True
        Catch ex As ArgumentOutOfRangeException
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Raises a control's event as the user's action would, e.g. "OnScroll".
    ''' </summary>
    Sub Raise(ByVal ctrl As Control, ByVal method As String)
        ctrl.GetType().GetMethod(method, Hidden).Invoke(ctrl, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' A new camera folder holding one black frame, named by CAO_CAMERA_DIR.
    ''' </summary>
    Function NewCamera() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(dir)
        Frame(dir, "black.png", 0)
        Environment.SetEnvironmentVariable("CAO_CAMERA_DIR", dir)
        Return dir
    End Function

    ''' <summary>
    ''' Writes a gray frame into the camera folder, newer than every frame before it.
    ''' </summary>
    Sub Frame(ByVal dir As String, ByVal name As String, ByVal gray As Integer)
        Dim file As String = Path.Combine(dir, name)
        Using bmp As New Bitmap(64, 48), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.FromArgb(gray, gray, gray))
            bmp.Save(file, Imaging.ImageFormat.Png)
        End Using
        s_frames += 1
        IO.File.SetLastWriteTimeUtc(file, Date.UtcNow.AddMinutes(s_frames))
    End Sub
End Module
