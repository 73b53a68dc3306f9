''' <summary>
''' Holds the user's slideshow settings as public fields, with defaults set in the constructor and a
''' relative file name under the common folder.
''' </summary>
<Serializable>
Public Class clsConfig
    Public Const COMMON_FOLDER As String = "ssFoM\"
    Public Const FILE_NAME As String = COMMON_FOLDER + "user.config"
    '---------------------------------------------------------------------------
    Public Const UPDATE_SPEED_LOW As Integer = 9
    Public Const UPDATE_SPEED_MIDDLE As Integer = 6
    Public Const UPDATE_SPEED_HIGH As Integer = 3
    '---------------------------------------------------------------------------
    Public PathName As String
    Public Interval As Integer
    Public ShuffleFlag As Boolean
    Public FrameFlag As Boolean

    ''' <summary>
    ''' Creates a new instance of the <see cref="ssFoM.clsConfig"/> class.
    ''' </summary>
    Public Sub New()
        ' Defaults to the user's Pictures folder, middle speed, no shuffle and no frame.
        PathName = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures)
        Interval = UPDATE_SPEED_MIDDLE
        ShuffleFlag = False
        FrameFlag = False
    End Sub
End Class
