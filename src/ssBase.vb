' スクリーンセーバーの基本フォーム: 画面全体を覆い、キー・マウス操作で閉じる
Public Class ssBase
	Inherits System.Windows.Forms.Form

	' マウスがこの距離 (ピクセル) を超えて動いたら終了
	Private Const NUM_MOUSE_MOVE As Integer = 4

	Private _mousePos As Point			' 最初のマウス位置 (スクリーン座標)

	Public Sub New()
		FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
		StartPosition = FormStartPosition.Manual
		TopMost = True
		KeyPreview = True
		AddHandler KeyDown, AddressOf ssBase_KeyOrMouseDown
		AddHandler MouseDown, AddressOf ssBase_KeyOrMouseDown
		AddHandler MouseMove, AddressOf ssBase_MouseMove
	End Sub

	' The size is set here, after the designer's ClientSize and before Shown.
	Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
		Bounds = Screen.PrimaryScreen.Bounds
		_mousePos = MousePosition
		Cursor.Hide()
		MyBase.OnLoad(e)
	End Sub

	Protected Overrides Sub OnFormClosed(ByVal e As System.Windows.Forms.FormClosedEventArgs)
		Cursor.Show()
		MyBase.OnFormClosed(e)
	End Sub

	' Child controls cover the form, so their mouse events close it as well.
	Protected Overrides Sub OnControlAdded(ByVal e As System.Windows.Forms.ControlEventArgs)
		AddHandler e.Control.MouseDown, AddressOf ssBase_KeyOrMouseDown
		AddHandler e.Control.MouseMove, AddressOf ssBase_MouseMove
		MyBase.OnControlAdded(e)
	End Sub

	Private Sub ssBase_KeyOrMouseDown(ByVal sender As Object, ByVal e As System.EventArgs)
		Close()
	End Sub

	Private Sub ssBase_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
		Dim pos As Point = CType(sender, Control).PointToScreen(e.Location)
		If Math.Abs(pos.X - _mousePos.X) > NUM_MOUSE_MOVE Or Math.Abs(pos.Y - _mousePos.Y) > NUM_MOUSE_MOVE Then
			Close()
		End If
	End Sub

End Class
