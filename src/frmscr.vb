' Draws a full-screen animated gradient whose white center bounces around the form while the four
' corner colors cycle through the hues, closing on any key press or a mouse move of more than 3
' pixels. Load flags the screensaver as running and hides the cursor, and Closing reverses both.
' Timer1_Tick keeps its center, step and colors in Static locals, so they persist across ticks
' without fields.
Option Strict On

Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Public Class frmscr

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private Sub frmscr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		'disable windows screen saver
		' This flags the screensaver as running while the form is up. Closing clears it with the
		' same call, so the two calls must stay paired.
		SystemParametersInfo(SPI_SCREENSAVERRUNNING, 1, Nothing, 0)
		' Cursor.Show in frmscr_Closing undoes this, so keep these paired as well.
		Cursor.Hide()
	End Sub

	Private Sub frmscr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
		Me.Close()
	End Sub

	Private Sub frmscr_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseMove
		Static lastX As Int32
		Static lastY As Int32
		' Both Static positions start at 0, so the first event only records the point; after that,
		' a jump of more than 3 pixels on either axis closes the form, e.g. (100,100) to
		' (104,100).
		If lastX > 0 And lastY > 0 And (Math.Abs(e.X - lastX) > 3 Or Math.Abs(e.Y - lastY) > 3) Then
			Me.Close()
		End If
		lastX = e.X
		lastY = e.Y
	End Sub

	Private Sub frmscr_Closing(ByVal sender As Object, ByVal e As CancelEventArgs) Handles MyBase.Closing
		'enable windows screen saver
		Cursor.Show()
		SystemParametersInfo(SPI_SCREENSAVERRUNNING, 0, Nothing, 0)
	End Sub

	Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
		Randomize()
		' Static initializers run only on the first tick, so Rnd picks the starting center once
		' and later Randomize calls don't move it.
		Static ellipseStartingLocationX As Integer = CInt(Me.Width * Rnd())
		Static ellipseStartingLocationY As Integer = CInt(Me.Height * Rnd())
		Static ellipseIncX As Integer = 20
		Static ellipseIncY As Integer = 20
		Static gradientColors() As Color = New System.Drawing.Color() {System.Drawing.Color.Red, System.Drawing.Color.Lime, System.Drawing.Color.Blue, System.Drawing.Color.Yellow}

		With Me.CreateGraphics()
			.SmoothingMode = SmoothingMode.None
			.PixelOffsetMode = PixelOffsetMode.None
			.CompositingQuality = CompositingQuality.HighSpeed


			Dim frontBitmapWidth As Integer, frontBitmapHeight As Integer
			Dim gChange As Graphics
			Dim bezierBrushChange As PathGradientBrush
			Dim bezierPointsChange() As PointF = New System.Drawing.PointF() {
				New System.Drawing.PointF(0.0!, 0.0!),
				New System.Drawing.PointF(Me.ClientRectangle.Width, 0.0!),
				New System.Drawing.PointF(Me.ClientRectangle.Width, Me.ClientRectangle.Height),
				New System.Drawing.PointF(0.0!, Me.ClientRectangle.Height)}

			bezierBrushChange = New PathGradientBrush(bezierPointsChange)
			Dim bezierBrushChangerColors() As Color = New System.Drawing.Color() {gradientColors(0), gradientColors(1), gradientColors(2), gradientColors(3)}
			' Each of the four rectangle corners takes one surround color in order, blending
			' toward the white center.
			bezierBrushChange.SurroundColors = bezierBrushChangerColors
			bezierBrushChange.CenterColor = Color.White
			bezierBrushChange.CenterPoint = New PointF(ellipseStartingLocationX, ellipseStartingLocationY)

			'create half sized bitmap
			frontBitmapWidth = CType((Me.ClientRectangle.Width / 2), Int32)
			frontBitmapHeight = CType((Me.ClientRectangle.Height / 2), Int32)
			Dim frontBitmap As New System.Drawing.Bitmap(frontBitmapWidth, frontBitmapHeight)
			gChange = System.Drawing.Graphics.FromImage(frontBitmap)
			' The half scale makes the full-client fill fit the half-size bitmap, e.g. 1920x1080
			' into 960x540, so only a quarter of the pixels are shaded; the 2x transform below
			' stretches it back to full size.
			gChange.ScaleTransform(0.5!, 0.5!)

			gChange.FillRectangle(bezierBrushChange, 0, 0, Me.ClientRectangle.Width, Me.ClientRectangle.Height)
			.ScaleTransform(2, 2)
			.DrawImage(frontBitmap, 0, 0)

			frontBitmap.Dispose()
			gChange.Dispose()
			.Dispose()
			bezierBrushChange.Dispose()
		End With

		Dim i As Integer
		For i = 0 To gradientColors.Length - 1
			' Each color walks the hue wheel by 5 per tick: red to yellow raises G, yellow to
			' green lowers R, then B rises, G falls, R rises and B falls. The &H5, &H500 and
			' &H50000 offsets hit the blue, green and red bytes, and 5 divides 255, so channels
			' land exactly on 0 and 255.
			If gradientColors(i).R = 255 And gradientColors(i).G <> 255 And gradientColors(i).B = 0 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb + &H500)
			ElseIf gradientColors(i).R > 0 And gradientColors(i).G = 255 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb - &H50000)
			ElseIf gradientColors(i).G = 255 And gradientColors(i).B <> 255 And gradientColors(i).R = 0 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb + &H5)
			ElseIf gradientColors(i).G > 0 And gradientColors(i).B = 255 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb - &H500)
			ElseIf gradientColors(i).B = 255 And gradientColors(i).R <> 255 And gradientColors(i).G = 0 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb + &H50000)
			ElseIf gradientColors(i).B > 0 And gradientColors(i).R = 255 Then
				gradientColors(i) = Color.FromArgb(gradientColors(i).ToArgb - &H5)
			End If
		Next i

		ellipseStartingLocationX += ellipseIncX
		ellipseStartingLocationY += ellipseIncY
		' The center can overshoot by up to 20 before reversing, e.g. X 1910 on a 1920-wide form
		' goes to 1930, then steps back.
		If ellipseStartingLocationX < 0 Or ellipseStartingLocationX > Me.Width Then
			ellipseIncX = -ellipseIncX
		End If
		If ellipseStartingLocationY < 0 Or ellipseStartingLocationY > Me.Height Then
			ellipseIncY = -ellipseIncY
		End If
	End Sub
End Class
