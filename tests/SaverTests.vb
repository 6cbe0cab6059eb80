Public Class SaverTests

	Private Const Hidden As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

	' Calls a handler or a protected On... method of the saver, as its events would.
	Private Shared Sub CallHidden(ByVal f As frmscr, ByVal name As String, ParamArray args() As Object)
		GetType(frmscr).GetMethod(name, Hidden).Invoke(f, args)
	End Sub

	' A Static local of Timer1_Tick, which lives in a field of the form.
	Private Shared Function TickStatic(ByVal name As String) As FieldInfo
		Return GetType(frmscr).GetFields(Hidden).Single(Function(x) x.Name.StartsWith("$STATIC$Timer1_Tick$") AndAlso x.Name.EndsWith("$" & name))
	End Function

	<Fact>
	Sub KeyPressClosesSaver()
		Assert.False(RunMain(Of frmscr)({"/s"}, Sub(f) CallHidden(f, "OnKeyDown", New KeyEventArgs(Keys.A))))
	End Sub

	' "/S:1234" starts the saver too: only the first two characters choose the mode.
	<Fact>
	Sub MouseMoveOfMoreThanThreePixelsClosesSaver()
		Dim openAfterSmallMoves As Boolean
		Dim leftOpen = RunMain(Of frmscr)({"/S:1234"},
			Sub(f)
				CallHidden(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 50, 50, 0))
				CallHidden(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 53, 47, 0))
				openAfterSmallMoves = f.Visible
				CallHidden(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 57, 47, 0))
			End Sub)
		Assert.True(openAfterSmallMoves)
		Assert.False(leftOpen)
	End Sub

	' One colour in each of the six states of the colour cycle, stepped one channel by 5 a tick;
	' the centre moves 20 px on each axis and turns back once past the right edge.
	<Fact>
	Sub TickStepsColoursAndCentre()
		Dim colours() As Color = {Color.FromArgb(255, 0, 0), Color.FromArgb(255, 255, 0), Color.FromArgb(0, 255, 0),
			Color.FromArgb(0, 255, 255), Color.FromArgb(0, 0, 255), Color.FromArgb(255, 0, 255)}
		Dim width As Integer, x(1) As Integer, y(1) As Integer
		RunMain(Of frmscr)({"/s"},
			Sub(f)
				f.Timer1.Stop()
				CallHidden(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
				width = f.Width
				TickStatic("gradientColors").SetValue(f, colours)
				TickStatic("ellipseIncX").SetValue(f, 20)
				TickStatic("ellipseIncY").SetValue(f, 20)
				TickStatic("ellipseStartingLocationX").SetValue(f, width)
				TickStatic("ellipseStartingLocationY").SetValue(f, 100)
				For i = 0 To 1
					CallHidden(f, "Timer1_Tick", f.Timer1, EventArgs.Empty)
					x(i) = CInt(TickStatic("ellipseStartingLocationX").GetValue(f))
					y(i) = CInt(TickStatic("ellipseStartingLocationY").GetValue(f))
				Next
				f.Close()
			End Sub)
		Assert.Equal({Color.FromArgb(255, 10, 0), Color.FromArgb(245, 255, 0), Color.FromArgb(0, 255, 10),
			Color.FromArgb(0, 245, 255), Color.FromArgb(10, 0, 255), Color.FromArgb(255, 0, 245)}, colours)
		Assert.Equal({width + 20, width}, x)
		Assert.Equal({120, 140}, y)
	End Sub

End Class
