' The show job (/s) and leaving it: frmFoM on ssBase, with gSetting's item on a temporary folder.
Public Class FoMTests

	Private _pics As String
	Private _form As frmFoM

	<SetUp>
	Public Sub SetUp()
		_pics = NewFolder()
		gSetting = New clsXmlFile(Of clsConfig)(New clsConfig With {.PathName = _pics, .Interval = 1, .FrameFlag = True})
	End Sub

	<TearDown>
	Public Sub TearDown()
		If Not _form.IsDisposed Then _form.Close()
	End Sub

	Private Sub ShowForm()
		_form = New frmFoM
		_form.Show()
		PumpUntil(Function() _form.Visible, 5)
	End Sub

	<Test>
	Public Sub ShowsThePicturesFullScreen()
		MakePicture(Path.Combine(_pics, "a.png"), Color.Red, Imaging.ImageFormat.Png)
		MakePicture(Path.Combine(_pics, "b.jpg"), Color.Blue, Imaging.ImageFormat.Jpeg)
		ShowForm()
		Assert.AreEqual(Screen.PrimaryScreen.Bounds, _form.Bounds)
		Assert.IsTrue(PumpUntil(Function() HasNonBlackPixel(_form.picBackground.Image), 5))
	End Sub

	<Test>
	Public Sub SkipsABrokenPicture()
		File.WriteAllText(Path.Combine(_pics, "a.jpg"), "not a picture")
		MakePicture(Path.Combine(_pics, "b.png"), Color.Green, Imaging.ImageFormat.Png)
		ShowForm()
		Assert.IsTrue(PumpUntil(Function() HasNonBlackPixel(_form.picBackground.Image), 6))
		' Further ticks read the broken file again; an exception would leave the pump.
		PumpUntil(Function() False, 1.5)
		Assert.IsFalse(_form.IsDisposed)
	End Sub

	<Test>
	Public Sub KeyPressCloses()
		ShowForm()
		' A real key from the X server, as a user presses it (xdotool).
		Process.Start("xdotool", "key a").WaitForExit()
		Assert.IsTrue(PumpUntil(Function() _form.IsDisposed, 5))
	End Sub

	' A move of a few pixels is kept; a longer one over the picture box closes the form.
	<Test>
	Public Sub MouseMoveOverThePictureCloses()
		ShowForm()
		Dim start As Point = Cursor.Position
		Cursor.Position = start + New Size(2, 1)
		Assert.IsFalse(PumpUntil(Function() _form.IsDisposed, 1))
		Cursor.Position = start + New Size(40, 0)
		Assert.IsTrue(PumpUntil(Function() _form.IsDisposed, 5))
	End Sub

End Class
