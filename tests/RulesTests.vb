' The rules the jobs rest on: settings file loading, picture file order, the sepia filter.
Public Class RulesTests

	<Test>
	Public Sub LoadOfMissingOrBrokenFileKeepsTheItem()
		Dim dir As String = NewFolder()
		Dim broken As String = Path.Combine(dir, "broken.config")
		File.WriteAllText(broken, "<clsConfig><Interval>x")
		' Both a missing path and truncated XML make Load return False and keep the very same item
		' with its value 3.
		For Each fname As String In {Path.Combine(dir, "missing.config"), broken}
			Dim item As New clsConfig With {.Interval = 3}
			Dim xml As New clsXmlFile(Of clsConfig)(fname, item)
			Assert.IsFalse(xml.Load())
			Assert.AreSame(item, xml.Item)
			Assert.AreEqual(3, xml.Item.Interval)
		Next
	End Sub

	Private Function FolderOfPictures() As String
		Dim dir As String = NewFolder()
		' The files hold plain text, so only their names can matter; just the .jpg, .png and .bmp
		' names are expected back.
		For Each name As String In {"a.jpg", "b.png", "c.bmp", "d.gif", "e.txt"}
			File.WriteAllText(Path.Combine(dir, name), name)
		Next
		Return dir
	End Function

	<Test>
	Public Sub InOrderGivesEachPictureOncePerRound()
		Dim ifs As New clsImageFiles With {.PathName = FolderOfPictures()}
		Dim first As New List(Of String)
		' The first three calls give a, b and c once each in some order, and the next three repeat
		' that order.
		For i As Integer = 1 To 3
			first.Add(Path.GetFileName(ifs.NextFile()))
		Next
		CollectionAssert.AreEquivalent({"a.jpg", "b.png", "c.bmp"}, first)
		For i As Integer = 0 To 2
			Assert.AreEqual(first(i), Path.GetFileName(ifs.NextFile()))
		Next
	End Sub

	<Test>
	Public Sub ShuffledNeverRepeatsAPictureRightAway()
		Dim ifs As New clsImageFiles With {.PathName = FolderOfPictures(), .ShuffleFlag = True}
		Dim prev As String = Nothing
		' Over 200 shuffled draws, every name is one of the three pictures and never equals the
		' one just before.
		For i As Integer = 1 To 200
			Dim f As String = Path.GetFileName(ifs.NextFile())
			CollectionAssert.Contains({"a.jpg", "b.png", "c.bmp"}, f)
			Assert.AreNotEqual(prev, f)
			prev = f
		Next
	End Sub

	<Test>
	Public Sub MissingFolderGivesNoFile()
		Dim ifs As New clsImageFiles With {.PathName = Path.Combine(NewFolder(), "gone")}
		' A folder that does not exist gives the empty string instead of an exception.
		Assert.AreEqual(String.Empty, ifs.NextFile())
	End Sub

	' frmFoM's fade: 80% red, 78% green, 70% blue, into a new image; the source stays as it was.
	<Test>
	Public Sub FilterAppliesTheMatrixToACopy()
		Dim cm As New clsColorMatrix
		' A diagonal matrix scales each channel: white 255 becomes 204 (0.8), 198.9 (0.78) and
		' 178.5 (0.7), so Within(1) allows the rounding.
		cm.Item = New Single(,) {{0.8F, 0, 0, 0, 0}, {0, 0.78F, 0, 0, 0}, {0, 0, 0.7F, 0, 0}, {0, 0, 0, 1, 0}, {0, 0, 0, 0, 1}}
		Using src As New Bitmap(8, 6), gr As Graphics = Graphics.FromImage(src)
			gr.Clear(Color.White)
			Using dst As Bitmap = CType(CreateFilterImage(src, cm.Matrix), Bitmap)
				Assert.AreEqual(src.Size, dst.Size)
				Dim px As Color = dst.GetPixel(7, 5)
				Assert.That(px.R, [Is].EqualTo(204).Within(1))
				Assert.That(px.G, [Is].EqualTo(199).Within(1))
				Assert.That(px.B, [Is].EqualTo(178).Within(1))
			End Using
			' The source pixel is still white, so the filter drew into a new bitmap.
			Assert.AreEqual(Color.White.ToArgb(), src.GetPixel(7, 5).ToArgb())
		End Using
	End Sub

End Class
