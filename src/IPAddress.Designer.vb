Partial Class IPAddress
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Quad1 = New System.Windows.Forms.TextBox()
        Me.mnuIP = New System.Windows.Forms.ContextMenu()
        Me.mnuCut = New System.Windows.Forms.MenuItem()
        Me.MenuItem2 = New System.Windows.Forms.MenuItem()
        Me.mnuCopyHost = New System.Windows.Forms.MenuItem()
        Me.MenuItem4 = New System.Windows.Forms.MenuItem()
        Me.mnuCopy = New System.Windows.Forms.MenuItem()
        Me.mnuPaste = New System.Windows.Forms.MenuItem()
        Me.MenuItem3 = New System.Windows.Forms.MenuItem()
        Me.mnuResolve = New System.Windows.Forms.MenuItem()
        Me.Quad2 = New System.Windows.Forms.TextBox()
        Me.Quad3 = New System.Windows.Forms.TextBox()
        Me.Quad4 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IPToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'Quad1
        '
        Me.Quad1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Quad1.ContextMenu = Me.mnuIP
        Me.Quad1.Location = New System.Drawing.Point(0, 1)
        Me.Quad1.MaxLength = 3
        Me.Quad1.Name = "Quad1"
        Me.Quad1.Size = New System.Drawing.Size(24, 13)
        Me.Quad1.TabIndex = 0
        Me.Quad1.Text = "127"
        Me.Quad1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'mnuIP
        '
        Me.mnuIP.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuCut, Me.MenuItem2, Me.mnuCopyHost, Me.MenuItem4, Me.mnuCopy, Me.mnuPaste, Me.MenuItem3, Me.mnuResolve})
        '
        'mnuCut
        '
        Me.mnuCut.Index = 0
        Me.mnuCut.Text = "Cut Address"
        '
        'MenuItem2
        '
        Me.MenuItem2.Index = 1
        Me.MenuItem2.Text = "-"
        '
        'mnuCopyHost
        '
        Me.mnuCopyHost.Index = 2
        Me.mnuCopyHost.Text = "Copy Host"
        '
        'MenuItem4
        '
        Me.MenuItem4.Index = 3
        Me.MenuItem4.Text = "-"
        '
        'mnuCopy
        '
        Me.mnuCopy.Index = 4
        Me.mnuCopy.Text = "Copy Address"
        '
        'mnuPaste
        '
        Me.mnuPaste.Index = 5
        Me.mnuPaste.Text = "Paste Address"
        '
        'MenuItem3
        '
        Me.MenuItem3.Index = 6
        Me.MenuItem3.Text = "-"
        '
        'mnuResolve
        '
        Me.mnuResolve.Index = 7
        Me.mnuResolve.Text = "Resolve From URL"
        '
        'Quad2
        '
        Me.Quad2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Quad2.ContextMenu = Me.mnuIP
        Me.Quad2.Location = New System.Drawing.Point(32, 1)
        Me.Quad2.MaxLength = 3
        Me.Quad2.Name = "Quad2"
        Me.Quad2.Size = New System.Drawing.Size(24, 13)
        Me.Quad2.TabIndex = 2
        Me.Quad2.Text = "0"
        Me.Quad2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Quad3
        '
        Me.Quad3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Quad3.ContextMenu = Me.mnuIP
        Me.Quad3.Location = New System.Drawing.Point(64, 1)
        Me.Quad3.MaxLength = 3
        Me.Quad3.Name = "Quad3"
        Me.Quad3.Size = New System.Drawing.Size(24, 13)
        Me.Quad3.TabIndex = 4
        Me.Quad3.Text = "0"
        Me.Quad3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Quad4
        '
        Me.Quad4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Quad4.ContextMenu = Me.mnuIP
        Me.Quad4.Location = New System.Drawing.Point(96, 1)
        Me.Quad4.MaxLength = 3
        Me.Quad4.Name = "Quad4"
        Me.Quad4.Size = New System.Drawing.Size(24, 13)
        Me.Quad4.TabIndex = 6
        Me.Quad4.Text = "1"
        Me.Quad4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(24, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(56, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "."
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(88, 1)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "."
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(164, 70)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(8, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "."
        '
        'IPAddress
        '
        Me.BackColor = System.Drawing.Color.White
        Me.ContextMenu = Me.mnuIP
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Quad4)
        Me.Controls.Add(Me.Quad3)
        Me.Controls.Add(Me.Quad2)
        Me.Controls.Add(Me.Quad1)
        Me.Name = "IPAddress"
        Me.Size = New System.Drawing.Size(124, 12)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Quad1 As System.Windows.Forms.TextBox
    Friend WithEvents Quad2 As System.Windows.Forms.TextBox
    Friend WithEvents Quad3 As System.Windows.Forms.TextBox
    Friend WithEvents Quad4 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mnuIP As System.Windows.Forms.ContextMenu
    Friend WithEvents mnuResolve As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCopy As System.Windows.Forms.MenuItem
    Friend WithEvents mnuPaste As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuCut As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents IPToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents mnuCopyHost As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem

End Class
