Public Class ModeTests

	' No mode (Nothing: no argument), or an empty one, is routed to the Information dialog, as /c is.
	<Theory, InlineData("/c"), InlineData(""), InlineData(Nothing)>
	Sub InformationDialogShowsCopyrightAndOkClosesIt(ByVal mode As String)
		Dim title As String = Nothing, text As String = Nothing
		Dim leftOpen = RunMain(Of frmcnfg)(If(mode Is Nothing, New String() {}, {mode}),
			Sub(f)
				title = f.Text
				text = f.Label1.Text
				f.cmdOK.PerformClick()
			End Sub)
		Assert.Equal("Information", title)
		Assert.Equal("Copyright (c) 2004-2005 sysavia All rights reserved", text)
		Assert.False(leftOpen)
	End Sub

	<Fact>
	Sub UnhandledModeReturnsWithoutWindow()
		Dim opened As Boolean
		RunMain(Of Form)({"/p"}, Sub(f) opened = True)
		Assert.False(opened)
	End Sub

	<Fact>
	Sub GetScaleWidthTakesOffOnlySideDockedControls()
		Using frm As New Form With {.ClientSize = New Size(800, 600)}
			frm.Controls.Add(New Panel With {.Dock = DockStyle.Left, .Width = 100})
			frm.Controls.Add(New Panel With {.Dock = DockStyle.Top, .Height = 50})
			Assert.Equal(696, GetScaleWidth(frm))
		End Using
	End Sub

	' The start names the runtime after the program, so a second copy sees the first.
	<Fact>
	Sub SecondSaverExitsAtOnceWhileOneRuns()
		Dim start = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../grdscr")
		Using first = Process.Start("sh", start & " /s")
			Try
				Threading.Thread.Sleep(2000)
				Using second = Process.Start("sh", start & " /s")
					Assert.True(second.WaitForExit(1000))
					Assert.Equal(0, second.ExitCode)
				End Using
				Assert.False(first.HasExited)
			Finally
				first.Kill()
			End Try
		End Using
	End Sub

End Class
