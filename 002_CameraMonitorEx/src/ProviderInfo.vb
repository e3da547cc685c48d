' Keeps one process-wide record of which provider to use: a display name, a provider ID, the
' machine it runs on and an option string. The private constructor and the shared field make
' GetInstance return the same object every time, so the values the settings form writes are the
' ones later readers see.
Option Strict On

Public Class ProviderInfo
  Private m_strProviderName As String
  Private m_strProviderID As String
  Private m_strProviderMachine As String
  Private m_strProviderParam As String

  Private Shared singleton As New ProviderInfo()
  Public Property provName() As String
    Get
      Return m_strProviderName
    End Get
    Set(ByVal Value As String)
      m_strProviderName = Value
    End Set
  End Property

  Public Property provID() As String
    Get
      Return m_strProviderID
    End Get
    Set(ByVal Value As String)
      m_strProviderID = Value
    End Set
  End Property

  Public Property provMachine() As String
    Get
      Return m_strProviderMachine
    End Get
    Set(ByVal Value As String)
      m_strProviderMachine = Value
    End Set
  End Property

  Public Property provParam() As String
    Get
      Return m_strProviderParam
    End Get
    Set(ByVal Value As String)
      m_strProviderParam = Value
    End Set
  End Property

  ''' <summary>
  ''' These defaults stay in effect until a caller overwrites them; the machine and the option
  ''' string start out empty.
  ''' </summary>
  Private Sub New()
    m_strProviderName = "camera"
    m_strProviderID = "CaoProv.Samples.Camera"
    m_strProviderMachine = ""
    m_strProviderParam = ""
  End Sub
  Public Shared Function GetInstance() As ProviderInfo
    Return singleton
  End Function

End Class
