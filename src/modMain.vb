Module modMain

	' 設定情報 (frmConfig が保存し、frmFoM が読む)
	Public gSetting As clsXmlFile(Of clsConfig)

	' スタートアップ: /s はスクリーンセーバー、/p は何もせず終了、それ以外は設定画面
	Public Sub Main(ByVal args As String())
		gSetting = New clsXmlFile(Of clsConfig)(System.IO.Path.Combine( _
				Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), _
				clsConfig.FILE_NAME), New clsConfig)
		' A missing or unreadable file leaves the defaults of clsConfig.
		gSetting.Load()

		Dim cmd As String = String.Empty
		If args.Length > 0 Then cmd = Left(args(0), 2).ToLower()
		Select Case cmd
			Case "/s"
				Application.Run(New frmFoM)
			Case "/p"
			Case Else
				Application.Run(New frmConfig)
		End Select
	End Sub

	' エラーメッセージを表示
	Public Sub ErrorMsgBox(ByVal msg As String)
		MessageBox.Show(msg, My.Application.Info.Title, MessageBoxButtons.OK, MessageBoxIcon.Error)
	End Sub

	' ファイルから画像を読み込む (画像として読めない時は Nothing)
	Public Function CreateImage(ByVal fname As String) As Image
		Try
			' The copy keeps the file unlocked once it is read.
			Using img As Image = Image.FromFile(fname)
				Return New Bitmap(img)
			End Using
		Catch ex As Exception
			Return Nothing
		End Try
	End Function

	' カラーマトリックスを適用した新しい画像を作成
	Public Function CreateFilterImage(ByVal img As Image, ByVal cm As Imaging.ColorMatrix) As Image
		Dim newImage As Image = New Bitmap(img.Width, img.Height)
		Using ia As New Imaging.ImageAttributes, gr As Graphics = Graphics.FromImage(newImage)
			ia.SetColorMatrix(cm)
			gr.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
					0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
		End Using
		Return newImage
	End Function

End Module
