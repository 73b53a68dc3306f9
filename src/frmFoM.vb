' Runs a slideshow on picBackground. On each timer tick, the current background is dimmed toward
' sepia and the next image from the configured folder is drawn on top at a random position and
' tilt, so older pictures fade as new ones pile up. Load passes the folder and shuffle setting to
' _ifs and starts the timer. Shown and ResizeEnd rebuild _bg as a black bitmap the size of the
' picture box. Each tick replaces _bg with a new image and disposes the old one. FormClosed stops
' the timer and releases _bg.
Imports System.Drawing.Drawing2D

Public Class frmFoM

#Region "定数宣言"

	' 画像に枠をつける時の枠のサイズ
	Private Const NUM_PICTURE_FRAME As Integer = 16
	' 画像を回転する程度
	Private Const MAX_PICTURE_ROTATE As Integer = 45

#End Region

#Region "メンバー変数"

	Private _cnf As clsConfig			' 設定情報格納クラス
	Private _ifs As clsImageFiles		' フォルダー内のファイルを管理しているクラス
	Private _rnd As Random				' ランダムオブジェクト
	''' <summary>
	''' Flips between 1 and -1 after each drawn picture, so consecutive pictures lean opposite ways.
	''' </summary>
	Private _radSgn As Integer			' ランダムで使う± の制御用
	''' <summary>
	''' Owned by this form; whenever it is replaced, the previous image is disposed.
	''' </summary>
	Private _bg As Image				' フォーム上に表示している背景画像

#End Region

#Region "コンストラクタ"
	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()

		' この呼び出しは、Windows フォーム デザイナーで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		_cnf = gSetting.Item
		_ifs = New clsImageFiles
		_rnd = New Random
		_radSgn = 1
	End Sub
#End Region

#Region "フォームイベント処理"

	' フォームロードイベント
	Private Sub frmFoM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles MyBase.Load
		_bg = Nothing
		With _ifs
			.PathName = _cnf.PathName
			.ShuffleFlag = _cnf.ShuffleFlag
		End With
		With tmrInterval
			' The setting is in seconds and the timer uses milliseconds, so 5 becomes 5000.
			.Interval = _cnf.Interval * 1000
			.Enabled = True
		End With
	End Sub

	' フォームクローズイベント
	Private Sub frmFoM_FormClosed(ByVal sender As System.Object, _
			ByVal e As System.Windows.Forms.FormClosedEventArgs) _
			Handles MyBase.FormClosed
		tmrInterval.Enabled = False
		If Not IsNothing(_bg) Then
			_bg.Dispose()
			_bg = Nothing
		End If
	End Sub

	' フォーム表示イベント
	Private Sub frmFoM_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles MyBase.Shown
		SetDispLayout()
	End Sub

	' フォームリサイズイベント
	Private Sub frmFoM_ResizeEnd(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles MyBase.ResizeEnd
		SetDispLayout()
	End Sub

#End Region

#Region "タイマーイベント処理"

	' タイマーイベント
	Private Sub tmrInterval_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles tmrInterval.Tick
		' Until Shown has built the background, there is nothing to fade or draw on.
		If IsNothing(_bg) Then
			Return
		End If

		Dim fname As String
		' The faded copy is made even when no file comes back, so the background keeps dimming
		' every tick.
		Dim fadeCopy As Image = CreateSepiaFadeoutImage(_bg)
		Dim gr As Graphics
		Dim x, y As Single

		fname = _ifs.NextFile
		If fname <> String.Empty Then
			Dim img As Image = CreateImage(fname)
			If Not IsNothing(img) Then
				Dim scl As Single
				' 表示用画像の縮小比を決定
				With img
					' Landscape images are capped at half the background width; portrait and
					' square images at three quarters of its height. Example: on a 1200x800
					' background, a 1600x1000 image gets scl = 600/1600 = 0.375 and becomes
					' 600x375.
					If .Width > .Height Then
						If .Width > (_bg.Width \ 2) Then
							scl = CSng(_bg.Width \ 2) / .Width
						Else
							scl = 1.0F
						End If
					Else
						If .Height > (_bg.Height * 3 \ 4) Then
							scl = CSng(_bg.Height * 3 \ 4) / .Height
						Else
							scl = 1.0F
						End If
					End If
				End With

				Dim drawImage As Image = CreatePictureFrameImage(img, scl, _cnf.FrameFlag)
				img.Dispose()

				' 背景画像に加工した画像を描画
				gr = Graphics.FromImage(fadeCopy)
				With gr
					.SmoothingMode = SmoothingMode.HighQuality
					.PixelOffsetMode = PixelOffsetMode.HighQuality
					.ResetTransform()
					' Lets up to a quarter of the picture run off the left or top edge, and keeps
					' at least a quarter of it on screen at the right or bottom (before rotation).
					' For a 632-pixel-wide picture on a 1200-pixel background, x falls in -158 to
					' 725.
					x = _rnd.Next(-drawImage.Width \ 4, _
								  fadeCopy.Width - (drawImage.Width * 3 \ 4))
					y = _rnd.Next(-drawImage.Height \ 4, _
								  fadeCopy.Height - (drawImage.Height * 3 \ 4))
					.TranslateTransform(x, y)
					' The rotation pivots on the picture's top-left corner, because the
					' translation is applied first.
					.RotateTransform(_rnd.Next(MAX_PICTURE_ROTATE) * _radSgn)
					_radSgn = -_radSgn
					.DrawImage(drawImage, 0, 0, drawImage.Width, drawImage.Height)
					.Dispose()
				End With

				drawImage.Dispose()
			End If
		End If
		' The picture box is switched to the new image before the old background is disposed.
		picBackground.Image = fadeCopy
		_bg.Dispose()
		_bg = fadeCopy
	End Sub
#End Region

#Region "フォームとコントロール初期化処理"

	' 黒無地の画像を作成してフォーム上に表示
	Private Sub SetDispLayout()
		' The old content is copied at its own size to the top-left corner, so shrinking the form
		' crops the image and enlarging it leaves black margins.
		Dim newImage As Image = New System.Drawing.Bitmap( _
						picBackground.ClientRectangle.Width, _
						picBackground.ClientRectangle.Height)
		Dim gr As Graphics = Graphics.FromImage(newImage)
		gr.Clear(Color.Black)
		If Not IsNothing(_bg) Then
			gr.DrawImage(_bg, 0, 0, _bg.Width, _bg.Height)
		End If
		gr.Dispose()

		picBackground.Image = newImage
		If Not IsNothing(_bg) Then
			_bg.Dispose()
		End If
		_bg = newImage
	End Sub

#End Region

#Region "画像加工処理"

	' 表示中の画像をセピア色にしてフェードアウトさせる
	Private Function CreateSepiaFadeoutImage(ByVal img As Image) As Image
		' The diagonal scales red by 0.8, green by 0.78 and blue by 0.7, and keeps alpha. Repeated
		' every tick, blue fades fastest: after three ticks red is about 0.51 and blue about 0.34
		' of the original, giving a brownish fade.
		Dim cm As New clsColorMatrix
		With cm
			.Item = New Single(,) _
						{{0.8F, 0.0F, 0.0F, 0.0F, 0.0F},
						 {0.0F, 0.78F, 0.0F, 0.0F, 0.0F},
						 {0.0F, 0.0F, 0.7F, 0.0F, 0.0F},
						 {0.0F, 0.0F, 0.0F, 1.0F, 0.0F},
						 {0.0F, 0.0F, 0.0F, 0.0F, 1.0F}}
		End With
		Return CreateFilterImage(img, cm.Matrix)
	End Function

	' 画像に白い額縁を付ける処理
	Private Function CreatePictureFrameImage(ByVal img As Image, ByVal scl As Single, _
			ByVal frFlag As Boolean) As Image
		Dim frame As Integer
		If frFlag Then
			frame = NUM_PICTURE_FRAME
		Else
			frame = 0
		End If

		' Each side of the scaled image gets a frame width added. For example, 600x375 with a
		' frame of 16 gives 632x407; with no frame it stays 600x375.
		Dim newImage As Image = New Bitmap(frame + _
						CInt(img.Width * scl) + frame, frame + CInt(img.Height * scl) + frame)
		Dim gr As Graphics = Graphics.FromImage(newImage)
		With gr
			.SmoothingMode = SmoothingMode.HighQuality
			.PixelOffsetMode = PixelOffsetMode.HighQuality
			' The white fill becomes the border; the scaled image is drawn offset by the frame
			' width so that only the margin stays white.
			.Clear(Color.White)
			.ResetTransform()
			.TranslateTransform(frame, frame)
			.ScaleTransform(scl, scl)
			.DrawImage(img, 0, 0, img.Width, img.Height)
			.Dispose()
		End With
		Return newImage
	End Function

#End Region

End Class
