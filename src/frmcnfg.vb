Public Class frmcnfg

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
			Me.Close()
	End Sub

	''' <summary>
	''' Closing ends the /c run, because Main exits as soon as ShowDialog returns.
	''' </summary>
	Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
			Me.Close()
	End Sub

End Class
