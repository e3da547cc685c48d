Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents txtX As System.Windows.Forms.TextBox
    Friend WithEvents txtY As System.Windows.Forms.TextBox
    Friend WithEvents txtZ As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkLeftClick As System.Windows.Forms.CheckBox
    Friend WithEvents chkRightClick As System.Windows.Forms.CheckBox
    Friend WithEvents btnExit As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.txtX = New System.Windows.Forms.TextBox()
        Me.txtY = New System.Windows.Forms.TextBox()
        Me.txtZ = New System.Windows.Forms.TextBox()
        Me.chkLeftClick = New System.Windows.Forms.CheckBox()
        Me.chkRightClick = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnExit = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'txtX
        '
        Me.txtX.Location = New System.Drawing.Point(48, 64)
        Me.txtX.Name = "txtX"
        Me.txtX.ReadOnly = True
        Me.txtX.Size = New System.Drawing.Size(48, 19)
        Me.txtX.TabIndex = 0
        Me.txtX.Text = ""
        '
        'txtY
        '
        Me.txtY.Location = New System.Drawing.Point(152, 64)
        Me.txtY.Name = "txtY"
        Me.txtY.ReadOnly = True
        Me.txtY.Size = New System.Drawing.Size(48, 19)
        Me.txtY.TabIndex = 1
        Me.txtY.Text = ""
        '
        'txtZ
        '
        Me.txtZ.Location = New System.Drawing.Point(256, 64)
        Me.txtZ.Name = "txtZ"
        Me.txtZ.ReadOnly = True
        Me.txtZ.Size = New System.Drawing.Size(48, 19)
        Me.txtZ.TabIndex = 2
        Me.txtZ.Text = ""
        '
        'chkLeftClick
        '
        Me.chkLeftClick.Location = New System.Drawing.Point(24, 112)
        Me.chkLeftClick.Name = "chkLeftClick"
        Me.chkLeftClick.TabIndex = 3
        Me.chkLeftClick.Text = "LeftButton"
        '
        'chkRightClick
        '
        Me.chkRightClick.Location = New System.Drawing.Point(128, 112)
        Me.chkRightClick.Name = "chkRightClick"
        Me.chkRightClick.TabIndex = 4
        Me.chkRightClick.Text = "RightButton"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(152, 23)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Mouse Device Information"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 23)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "X"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(128, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(16, 23)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Y"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(232, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 23)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Z"
        '
        'btnExit
        '
        Me.btnExit.Location = New System.Drawing.Point(248, 16)
        Me.btnExit.Name = "btnExit"
        Me.btnExit.Size = New System.Drawing.Size(64, 24)
        Me.btnExit.TabIndex = 11
        Me.btnExit.Text = "Exit"
        '
        'frmMain
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
        Me.ClientSize = New System.Drawing.Size(336, 150)
        Me.Controls.Add(Me.btnExit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkRightClick)
        Me.Controls.Add(Me.chkLeftClick)
        Me.Controls.Add(Me.txtZ)
        Me.Controls.Add(Me.txtY)
        Me.Controls.Add(Me.txtX)
        Me.Name = "frmMain"
        Me.Text = "MouseMonitor"
        Me.ResumeLayout(False)

    End Sub

End Class
