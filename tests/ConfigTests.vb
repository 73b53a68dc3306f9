' The settings job (/c): frmConfig on gSetting, as Sub Main joins them, over a temporary file.
Public Class ConfigTests

	''' <summary>
	''' _file is the settings file that gSetting reads and that the dialog writes; _pics is an
	''' existing folder saved in it as PathName.
	''' </summary>
	Private _file As String
	Private _pics As String

	<SetUp>
	Public Sub SetUp()
		Dim dir As String = NewFolder()
		_pics = NewFolder()
		_file = Path.Combine(dir, "user.config")
		' The file is written first and then loaded into a fresh default item, as Sub Main does,
		' so the dialog's starting values can only come from the file.
		Dim saved As New clsConfig With {.PathName = _pics, .Interval = 3, .ShuffleFlag = True}
		Assert.IsTrue(New clsXmlFile(Of clsConfig)(_file, saved).Save())
		gSetting = New clsXmlFile(Of clsConfig)(_file, New clsConfig)
		gSetting.Load()
	End Sub

	Private Function OpenDialog() As frmConfig
		Dim f As New frmConfig
		f.Show()
		' Pumps pending messages once so the shown dialog settles before the controls are read.
		Application.DoEvents()
		Return f
	End Function

	<Test>
	Public Sub OkShowsSavedValuesAndSavesTheChanges()
		Dim f As frmConfig = OpenDialog()
		' The box shows only the folder's last name, while the file keeps the full path (checked
		' below).
		Assert.AreEqual(Path.GetFileName(_pics), f.txtPath.Text)
		' The combo's items are interval numbers shown as words, so 3 is selected and displays as
		' the asserted label.
		Assert.AreEqual(3, f.cboSpeed.SelectedItem)
		Assert.AreEqual("速く", f.cboSpeed.Text)
		Assert.IsTrue(f.chkShuffle.Checked)
		Assert.IsFalse(f.chkFrame.Checked)

		f.cboSpeed.SelectedItem = 9
		f.chkShuffle.Checked = False
		f.chkFrame.Checked = True
		f.cmdOK.PerformClick()
		Assert.IsTrue(f.IsDisposed)

		' A new reader with defaults proves the values came from the saved file.
		Dim back As New clsXmlFile(Of clsConfig)(_file, New clsConfig)
		Assert.IsTrue(back.Load())
		Assert.AreEqual(_pics, back.Item.PathName)
		Assert.AreEqual(9, back.Item.Interval)
		Assert.IsFalse(back.Item.ShuffleFlag)
		Assert.IsTrue(back.Item.FrameFlag)
	End Sub

	<Test>
	Public Sub CancelWritesNothing()
		Dim before As String = File.ReadAllText(_file)
		Dim f As frmConfig = OpenDialog()
		f.chkFrame.Checked = True
		f.cboSpeed.SelectedItem = 6
		f.cmdCancel.PerformClick()
		Assert.IsTrue(f.IsDisposed)
		' The text is compared as a whole, so Cancel must leave the file untouched.
		Assert.AreEqual(before, File.ReadAllText(_file))
	End Sub

	' A missing folder or an unknown speed shows the error box, and the dialog stays open unsaved.
	<TestCase(False, 3)>
	<TestCase(True, 5)>
	Public Sub OkWithBadInputShowsErrorAndStays(ByVal folderExists As Boolean, ByVal interval As Integer)
		' (False, 3) removes the folder with a known speed; (True, 5) keeps the folder and sets a
		' speed not offered.
		If Not folderExists Then Directory.Delete(_pics)
		gSetting.Item.Interval = interval
		Dim before As String = File.ReadAllText(_file)
		Dim f As frmConfig = OpenDialog()

		' The message box is modal: a timer in its loop notes and closes it.
		Dim boxTitle As String = Nothing
		' PerformClick blocks inside the modal box's message loop; these ticks run there, note the
		' first form other than f and close it, which lets the click return.
		Dim tmr As New Timer With {.Interval = 200}
		AddHandler tmr.Tick, Sub()
								 For Each frm As Form In Application.OpenForms
									 If frm IsNot f Then
										 boxTitle = frm.Text
										 frm.Close()
										 Exit For
									 End If
								 Next
							 End Sub
		tmr.Start()
		f.cmdOK.PerformClick()
		tmr.Dispose()

		' ErrorMsgBox titles the box with the application title.
		Assert.AreEqual("ssFoM", boxTitle)
		Assert.IsFalse(f.IsDisposed)
		Assert.AreEqual(before, File.ReadAllText(_file))
		f.Close()
	End Sub

End Class
