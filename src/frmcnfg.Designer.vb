Partial Class frmcnfg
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

	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmdOK As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdOK = New System.Windows.Forms.Button
		Me.Label1 = New System.Windows.Forms.Label
		Me.SuspendLayout()
		'
		'cmdOK
		'
		Me.cmdOK.Location = New System.Drawing.Point(93, 32)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(80, 24)
		Me.cmdOK.TabIndex = 0
		Me.cmdOK.Text = "&OK"
		'
		'Label1
		'
		Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(266, 24)
		Me.Label1.TabIndex = 1
		Me.Label1.Text = "Copyright (c) 2004-2005 sysavia All rights reserved"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'frmcnfg
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 12)
		Me.ClientSize = New System.Drawing.Size(266, 63)
		Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.cmdOK})
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmcnfg"
		Me.Text = "Information"
		Me.ResumeLayout(False)

	End Sub

End Class
