' Helpers shared by the tests: a temporary folder, small pictures and an event pump.
Module TestUtil

	Public Function NewFolder() As String
		Dim dir As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
		Directory.CreateDirectory(dir)
		Return dir
	End Function

	Public Sub MakePicture(ByVal fname As String, ByVal col As Color, ByVal fmt As Imaging.ImageFormat)
		Using bmp As New Bitmap(40, 30), gr As Graphics = Graphics.FromImage(bmp)
			gr.Clear(col)
			bmp.Save(fname, fmt)
		End Using
	End Sub

	' Pumps window messages until done() holds or the seconds are over; returns done().
	Public Function PumpUntil(ByVal done As Func(Of Boolean), ByVal seconds As Double) As Boolean
		Dim endTime As DateTime = DateTime.Now.AddSeconds(seconds)
		Do Until done() OrElse DateTime.Now > endTime
			Application.DoEvents()
			Threading.Thread.Sleep(20)
		Loop
		Return done()
	End Function

	Public Function HasNonBlackPixel(ByVal img As Image) As Boolean
		If img Is Nothing Then Return False
		Dim bmp As Bitmap = CType(img, Bitmap)
		For y As Integer = 0 To bmp.Height - 1 Step 3
			For x As Integer = 0 To bmp.Width - 1 Step 3
				If bmp.GetPixel(x, y).ToArgb() <> Color.Black.ToArgb() Then Return True
			Next
		Next
		Return False
	End Function

End Module
