Friend Module Runner

	''' <summary>
	''' Calls Main with args and, once a form of type T shows in Main's own message loop, hands it
	''' to act there. A form still open a second after act is closed, and then True is returned.
	''' What act throws closes the form and is thrown again once Main returns.
	''' </summary>
	Function RunMain(Of T As Form)(ByVal args() As String, ByVal act As Action(Of T)) As Boolean
		Dim shown As T = Nothing, ticks As Integer, leftOpen As Boolean, failure As Exception = Nothing
		Using timer As New Timer With {.Interval = 50}
			AddHandler timer.Tick,
				Sub()
					If shown Is Nothing Then
						shown = Application.OpenForms.OfType(Of T).FirstOrDefault(Function(f) f.Visible)
						If shown Is Nothing Then Return
						Try
							act(shown)
						Catch ex As Exception
							failure = ex
							shown.Close()
						End Try
					ElseIf Not shown.IsDisposed AndAlso shown.Visible Then
						ticks += 1
						If ticks = 20 Then leftOpen = True : shown.Close()
					End If
				End Sub
			' Each run starts with no mode chosen, as a new process does.
			GetType(Module1).GetField("sStartType", BindingFlags.NonPublic Or BindingFlags.Static).SetValue(Nothing, Nothing)
			timer.Start()
			Module1.Main(args)
		End Using
		If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
		Return leftOpen
	End Function

End Module
