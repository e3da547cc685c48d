' Stand-in for CAOLib, the CAO engine's COM library, which can't be had here. It holds only the
' members the programs call, and two sample devices instead of real ones:
' CaoProv.Samples.Camera, whose frames are the image files in the folder named by CAO_CAMERA_DIR,
' and CaoProv.Samples.Mouse, which reads the screen pointer. Events come from a Windows Forms
' timer, so they arrive on the UI thread.
Imports System.IO

Public Class CaoEngine
    Public ReadOnly Workspaces As New CaoCollection(Of CaoWorkspace)

    Public Sub New()
        Workspaces.List.Add(New CaoWorkspace(Workspaces))
    End Sub
End Class

Public Class CaoEngineClass
    Inherits CaoEngine
End Class

''' <summary>
''' Workspaces and controllers by index. Removing one releases it: a workspace its controllers,
''' a controller its device.
''' </summary>
Public Class CaoCollection(Of T As IDisposable)
    Friend ReadOnly List As New List(Of T)

    Public Function Item(ByVal index As Integer) As T
        Return List(index)
    End Function

    Public Sub Remove(ByVal index As Integer)
        Dim obj As T = List(index)
        List.RemoveAt(index)
        obj.Dispose()
    End Sub
End Class

Public Class CaoWorkspace
    Implements IDisposable

    Private ReadOnly m_owner As CaoCollection(Of CaoWorkspace)
    Public ReadOnly Controllers As New CaoCollection(Of CaoController)

    Friend Sub New(ByVal owner As CaoCollection(Of CaoWorkspace))
        m_owner = owner
    End Sub

    Public ReadOnly Property Index() As Integer
        Get
            Return m_owner.List.IndexOf(Me)
        End Get
    End Property

    ''' <summary>
    ''' Connects a device by its provider ID; the machine and option are not used by either device.
    ''' </summary>
    Public Function AddController(ByVal name As String, ByVal providerID As String, ByVal machine As String, Optional ByVal [option] As String = "") As CaoController
        Dim ctrl As CaoController
        Select Case providerID
            Case "CaoProv.Samples.Camera"
                ctrl = New CaoCamera(Controllers)
            Case "CaoProv.Samples.Mouse"
                ctrl = New CaoMouse(Controllers)
            Case Else
                Throw New ArgumentException("Unknown provider: " & providerID)
        End Select
        Controllers.List.Add(ctrl)
        ctrl.Start()
        Return ctrl
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        While Controllers.List.Count > 0
            Controllers.Remove(0)
        End While
    End Sub
End Class

Public MustInherit Class CaoController
    Implements IDisposable

    Public Event OnMessage(ByVal pICaoMess As CaoMessage)

    Private ReadOnly m_owner As CaoCollection(Of CaoController)
    Private ReadOnly m_timer As New Timer
    Protected ReadOnly Variables As New Dictionary(Of String, CaoVariable)

    Protected Sub New(ByVal owner As CaoCollection(Of CaoController), ByVal interval As Integer)
        m_owner = owner
        m_timer.Interval = interval
        AddHandler m_timer.Tick, AddressOf Tick
    End Sub

    Public ReadOnly Property Index() As Integer
        Get
            Return m_owner.List.IndexOf(Me)
        End Get
    End Property

    Public Function AddFile(ByVal name As String, Optional ByVal [option] As String = "") As CaoFile
        Return New CaoFile(Me)
    End Function

    Public Function AddVariable(ByVal name As String, Optional ByVal [option] As String = "") As CaoVariable
        Dim var As New CaoVariable
        Variables(name) = var
        Return var
    End Function

    ''' <summary>
    ''' What the device's files read.
    ''' </summary>
    Friend FileValue As Object

    ''' <summary>
    ''' Reads the device; returns the value of a new event, or Nothing when there is none.
    ''' </summary>
    Protected MustOverride Function Poll() As Object

    Friend Sub Start()
        m_timer.Start()
    End Sub

    ''' <summary>
    ''' The timer stays stopped while the handler runs, and is not started again once the controller
    ''' has been removed.
    ''' </summary>
    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        m_timer.Stop()
        Try
            Dim value As Object = Poll()
            If Not value Is Nothing Then
                RaiseEvent OnMessage(New CaoMessage(value))
            End If
        Finally
            If m_owner.List.Contains(Me) Then
                m_timer.Start()
            End If
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        m_timer.Dispose()
    End Sub
End Class

Public Class CaoFile
    Private ReadOnly m_ctrl As CaoController

    Friend Sub New(ByVal ctrl As CaoController)
        m_ctrl = ctrl
    End Sub

    Public ReadOnly Property Value() As Object
        Get
            Return m_ctrl.FileValue
        End Get
    End Property
End Class

Public Class CaoVariable
    Public Value As Object
End Class

Public Class CaoMessage
    Public ReadOnly Value As Object
    Public ReadOnly DateTime As Date = Now

    Friend Sub New(ByVal value As Object)
        Me.Value = value
    End Sub
End Class

''' <summary>
''' The camera: about twice a second it takes the newest file in CAO_CAMERA_DIR as its frame, and
''' raises an event with the file's name when the frame's mean brightness difference from the last
''' frame (0 to 255) is above the variable "Threshold" (10 until set). Its file reads the frame as BMP.
''' </summary>
Friend Class CaoCamera
    Inherits CaoController

    Private ReadOnly m_dir As String
    Private m_stamp As String
    Private m_grid As Integer()

    Friend Sub New(ByVal owner As CaoCollection(Of CaoController))
        MyBase.New(owner, 500)
        m_dir = Environment.GetEnvironmentVariable("CAO_CAMERA_DIR")
        If m_dir = "" OrElse Not Directory.Exists(m_dir) Then
            Throw New DirectoryNotFoundException("No camera folder in CAO_CAMERA_DIR: " & m_dir)
        End If
        Poll()
    End Sub

    Protected Overrides Function Poll() As Object
        Dim newest As FileInfo = Nothing
        For Each f As FileInfo In New DirectoryInfo(m_dir).GetFiles()
            If newest Is Nothing OrElse f.LastWriteTimeUtc > newest.LastWriteTimeUtc Then newest = f
        Next
        If newest Is Nothing Then Return Nothing
        Dim stamp As String = newest.FullName & "|" & newest.LastWriteTimeUtc.Ticks
        If stamp = m_stamp Then Return Nothing
        m_stamp = stamp

        Dim grid(32 * 24 - 1) As Integer
        Dim bmp As New MemoryStream
        Try
            Using img As Image = Image.FromStream(New MemoryStream(File.ReadAllBytes(newest.FullName))), small As New Bitmap(img, 32, 24)
                img.Save(bmp, Imaging.ImageFormat.Bmp)
                For i As Integer = 0 To grid.Length - 1
                    Dim c As Color = small.GetPixel(i Mod 32, i \ 32)
                    grid(i) = (CInt(c.R) + c.G + c.B) \ 3
                Next
            End Using
        Catch ex As Exception
            ' Not an image, or not yet written whole: it is read again once its time changes.
            Return Nothing
        End Try

        Dim last As Integer() = m_grid
        m_grid = grid
        FileValue = bmp.ToArray()
        If last Is Nothing Then Return Nothing
        Dim sum As Double = 0
        For i As Integer = 0 To grid.Length - 1
            sum += Math.Abs(grid(i) - last(i))
        Next
        Dim threshold As Double = 10
        If Variables.ContainsKey("Threshold") AndAlso Not Variables("Threshold").Value Is Nothing Then
            threshold = CDbl(Variables("Threshold").Value)
        End If
        If sum / grid.Length > threshold Then Return newest.Name
        Return Nothing
    End Function
End Class

''' <summary>
''' The mouse: about ten times a second it reads the pointer and its buttons, and raises an event with
''' {X, Y, 0, left pressed, right pressed} when they change.
''' </summary>
Friend Class CaoMouse
    Inherits CaoController

    Private m_last As String

    Friend Sub New(ByVal owner As CaoCollection(Of CaoController))
        MyBase.New(owner, 100)
    End Sub

    Protected Overrides Function Poll() As Object
        Dim p As Point = Control.MousePosition
        Dim b As MouseButtons = Control.MouseButtons
        Dim state As Object() = {p.X, p.Y, 0, (b And MouseButtons.Left) <> 0, (b And MouseButtons.Right) <> 0}
        Dim key As String = String.Join(",", state)
        If key = m_last Then Return Nothing
        m_last = key
        Return state
    End Function
End Class
