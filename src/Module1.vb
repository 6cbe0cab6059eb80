' Parses the screensaver command-line switch and opens either the information dialog or the
' full-screen form. It won't show the full-screen form while another process with the same name is
' running. It also holds the Win32 call that frmscr uses and a width helper for forms.
Imports System.Runtime.InteropServices

Friend Module Module1

	<DllImport("user32", CharSet:=CharSet.Auto, SetLastError:=True, EntryPoint:="SystemParametersInfo")> _
	Public Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByRef pvParam As Integer, ByVal fuWinIni As Integer) As Boolean
	End Function

	Public Const frmedge As Integer = 4
	Public Const SPI_SCREENSAVERRUNNING As Long = 97&

	Public nMouseMoves As Long

	Private sStartType

	<STAThread()> _
	Sub Main(ByVal args() As String)
		If args.Length > 0 Then
			' Only the first two characters count, so "/s:123" and " /S " both become "/s"; any
			' switch other than /c or /s falls through and the program ends without a window.
			sStartType = Left(args(0).ToLower.Trim, 2)
		End If

		' No argument, like an empty one, opens the Information dialog.
		If sStartType = "" Then sStartType = "/c"

		If sStartType = "/c" Then
			'display options/information
			Dim objfrmcnfg As New frmcnfg
			objfrmcnfg.ShowDialog()
			Exit Sub
		ElseIf sStartType = "/s" Then
			'start full screen screensaver
			' A second copy exits without showing a window.
			If Not PrevInstance() Then
				Dim objfrmscr As New frmscr()
				objfrmscr.ShowDialog()
			End If
		End If

	End Sub

	Function PrevInstance() As Boolean
		Dim objProcesses As Array = System.Diagnostics.Process.GetProcessesByName(System.Diagnostics.Process.GetCurrentProcess.ProcessName)
		' The list includes this process, so one copy gives UBound 0 and False, and two copies
		' give UBound 1 and True.
		If UBound(objProcesses) > 0 Then
			Return True
		Else
			Return False
		End If
	End Function

	Public Function GetScaleWidth(ByVal frm As Form) As Integer
		Dim ctl As Control
		Dim new_width As Integer = frm.ClientSize.Width
		For Each ctl In frm.Controls
			With ctl
				If .GetContainerControl Is frm Then
					If .Dock = DockStyle.Left Or .Dock = DockStyle.Right Then
						new_width -= .Size.Width
					End If
				End If
			End With
		Next ctl
		' Example: an 800-pixel client with one 100-pixel left-docked child returns 800 - 100 - 4
		' = 696.
		GetScaleWidth = new_width - Module1.frmedge
	End Function
End Module
