''' <summary>
''' A settings dialog that shows the values held in gSetting's Item and writes them back there when
''' the user confirms. On load, InitControls sets the title and fills the speed combo with three
''' interval values, then SetConfigInfo copies the stored settings into the controls. The OK button
''' runs Save, which calls CheckInput, then SaveData (GetConfigInfo followed by _cnf.Save). The form
''' closes only when every step succeeds. Cancel closes the form without copying anything back.
''' </summary>
Public Class frmConfig

#Region "定数宣言"

	' フォルダーブラウザーの[拡張]タブで使用するメッセージ
	Private Const MSG_FBD_DESCRIPTION As String = "スクリーンセーバーに使用する画像が格納されているフォルダーを参照してください。"
	' 画像更新速度を低くした時に表示するテキスト
	Private Const MSG_UPDATE_SPEED_LOW As String = "遅く"
	' 画像更新速度を中にした時に表示するテキスト
	Private Const MSG_UPDATE_SPEED_MIDDLE As String = "中"
	' 画像更新速度を高くした時に表示するテキスト
	Private Const MSG_UPDATE_SPEED_HIGH As String = "速く"
	' 設定情報を保存できなかった時のエラーメッセージ
	Private Const MSG_ERR_SAVE_CONFIG As String = "設定ファイルを保存できませんでした。"
	' 画像を格納しているフォルダーが存在しない時のエラーメッセージ
	Private Const MSG_ERR_IMAGE_PATH As String = "存在するフォルダを選択してください。"
	' 画像更新速度が未選択時のエラーメッセージ
	Private Const MSG_ERR_UPDATE_SPEED As String = "画像を更新する速度を選択してください。"

#End Region

#Region "メンバー変数"

	''' <summary>
	''' Assigned from gSetting in the constructor; its Item is read on load and is filled from the
	''' controls just before saving.
	''' </summary>
	Private _cnf As clsXmlFile(Of clsConfig)		' 設定情報を格納するオブジェクト
	''' <summary>
	''' Full folder path. The text box shows only the last folder name, so this field, not
	''' txtPath.Text, is what gets validated and saved.
	''' </summary>
	Private _txtPathText As String					' 画像が格納されているフォルダ名

#End Region

#Region "プロパティ設定"

	''' <summary>
	''' Always set the path through this property so the field, the short name in the text box and
	''' the full-path tooltip stay in step. For example, C:\Pictures\Trip is shown as "Trip", and a
	''' root such as C:\ is shown as an empty name.
	''' </summary>
	Private Property txtPathName As String
		Get
			Return _txtPathText
		End Get
		Set(ByVal value As String)
			_txtPathText = value
			txtPath.Text = System.IO.Path.GetFileName(_txtPathText)
			ttPath.SetToolTip(txtPath, _txtPathText)
		End Set
	End Property

#End Region

#Region "コンストラクタ"
	''' <summary>
	''' コンストラクタ
	''' </summary>
	''' <remarks></remarks>
	Sub New()
		' この呼び出しは、Windows フォーム デザイナーで必要です。
		InitializeComponent()

		' InitializeComponent() 呼び出しの後で初期化を追加します。
		_cnf = gSetting
	End Sub
#End Region

#Region "イベント処理"

	' [完了]ボタンクリックイベント
	Private Sub cmdOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles cmdOK.Click
		If Save() Then
			Me.Close()
		End If
	End Sub

	' [キャンセル]ボタンクリックイベント
	Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles cmdCancel.Click
		Me.Close()
	End Sub

	' 「画像の場所」テキストボックス横の[参照...]ボタンクリックイベント
	Private Sub cmdBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles cmdBrowse.Click
		Dim fbd As New FolderBrowserDialog
		With fbd
			.Description = MSG_FBD_DESCRIPTION
			.RootFolder = Environment.SpecialFolder.Desktop
			' Only an existing folder is preselected; otherwise the dialog opens at the desktop
			' root.
			If System.IO.Directory.Exists(txtPathName) Then
				.SelectedPath = _txtPathText
			End If
			.ShowNewFolderButton = False
			' Cancelling the dialog leaves the current path unchanged.
			If .ShowDialog(Me) = DialogResult.OK Then
				txtPathName = .SelectedPath
			End If
			.Dispose()
		End With
	End Sub
#End Region

#Region "フォームロードイベント"

	' フォームロードイベント
	Private Sub frmConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) _
			Handles MyBase.Load
		'--- フォームおよびコントロールの初期化
		InitControls()
		'--- 設定ファイル内容をコントロールに表示
		SetConfigInfo(_cnf.Item)
	End Sub

#End Region

#Region "フォーム初期化処理"

	' フォームとコントロールの初期化
	Private Sub InitControls()
		' フォーム上部のタイトルバーテキストを設定
		Dim appName As String
		' The assembly title is used when it is set; otherwise the assembly name without its
		' extension is used.
		With My.Application.Info
			If .Title <> "" Then
				appName = .Title
			Else
				appName = System.IO.Path.GetFileNameWithoutExtension(.AssemblyName)
			End If
		End With
		Me.Text = appName & " スクリーン セーバー設定"

		' 画像更新速度用のコンボボックスにアイテムを追加
		With cboSpeed.Items
			' Clearing first keeps the list at exactly three raw integer values; the text the user
			' sees comes from cboSpeed_Format.
			.Clear()
			.Add(clsConfig.UPDATE_SPEED_LOW)
			.Add(clsConfig.UPDATE_SPEED_MIDDLE)
			.Add(clsConfig.UPDATE_SPEED_HIGH)
		End With
	End Sub

#End Region

#Region "設定情報の表示処理"

	' 設定情報をコントロールに設定
	Private Function SetConfigInfo(ByVal cnf As clsConfig) As Boolean
		With cnf
			txtPathName = .PathName
			' The stored Interval shows as selected only when it equals one of the values added in
			' InitControls.
			cboSpeed.SelectedItem = .Interval
			chkShuffle.Checked = .ShuffleFlag
			chkFrame.Checked = .FrameFlag
		End With
		Return True
	End Function
#End Region

#Region "設定情報の格納処理"

	' コントロールに設定された情報を取得
	Private Function GetConfigInfo(ByVal cnf As clsConfig) As Boolean
		With cnf
			.PathName = txtPathName
			' Save runs CheckInput first, so SelectedItem is not Nothing here; if it were, CInt
			' would give 0.
			.Interval = CInt(cboSpeed.SelectedItem)
			.ShuffleFlag = chkShuffle.Checked
			.FrameFlag = chkFrame.Checked
		End With
		Return True
	End Function

#End Region

#Region "セーブ処理"

	' 設定情報を保存
	Private Function Save() As Boolean
		' Validation comes before any data is copied. The save error is shown only for a failed
		' save, because CheckInput shows its own messages.
		Dim rv As Boolean = CheckInput()
		If rv Then
			rv = SaveData()
			If Not rv Then
				ErrorMsgBox(MSG_ERR_SAVE_CONFIG)
			End If
		End If
		Return rv
	End Function

	' コントロールに入力された値を検証
	Private Function CheckInput() As Boolean
		' An invalid folder moves focus to the Browse button, since the folder is chosen through
		' the dialog.
		If Not System.IO.Directory.Exists(txtPathName) Then
			ErrorMsgBox(MSG_ERR_IMAGE_PATH)
			cmdBrowse.Focus()
			Return False
		End If

		If IsNothing(cboSpeed.SelectedItem) Then
			ErrorMsgBox(MSG_ERR_UPDATE_SPEED)
			cboSpeed.Focus()
			Return False
		End If

		Return True
	End Function

	' 設定情報をファイルに保存
	Private Function SaveData() As Boolean
		' The control values are copied into the settings object before it is written, so the file
		' reflects what is on screen.
		GetConfigInfo(_cnf.Item)
		Return _cnf.Save
	End Function

#End Region

#Region "その他のコントロール処理"

	' 「画像を更新する速度」コンボボックスの表示フォーマット処理
	Private Sub cboSpeed_Format(ByVal sender As System.Object, _
			ByVal e As System.Windows.Forms.ListControlConvertEventArgs) _
			Handles cboSpeed.Format
		' Maps each stored interval to its label. Any other value leaves e.Value as it is, so the
		' default text is shown.
		Select Case CInt(e.ListItem)
			Case clsConfig.UPDATE_SPEED_LOW
				e.Value = MSG_UPDATE_SPEED_LOW
			Case clsConfig.UPDATE_SPEED_MIDDLE
				e.Value = MSG_UPDATE_SPEED_MIDDLE
			Case clsConfig.UPDATE_SPEED_HIGH
				e.Value = MSG_UPDATE_SPEED_HIGH
		End Select
	End Sub
#End Region

End Class
