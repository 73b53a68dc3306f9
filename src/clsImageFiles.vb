Option Strict On
Option Explicit On
Imports System.Collections.Generic
Imports System.IO

Public Class clsImageFiles
    Private Const IMAGE_WILD_CARD_JPEG As String = "*.jpg"
    Private Const IMAGE_WILD_CARD_PNG As String = "*.png"
    Private Const IMAGE_WILD_CARD_BMP As String = "*.bmp"
#Region "Properties"
    Public ShuffleFlag As Boolean
    Private _pathName As String
    Private _list As New List(Of String)
    Private _rnd As New Random
    Private _cnt As Integer = 0
    Private _prevRnd As Integer = -1
    Public Property PathName As String
        Get
            Return _pathName
        End Get
        Set(ByVal value As String)
            ' Each assignment rebuilds the list from the folder's top level, JPEG then PNG then
            ' BMP. Any failure stops the scan silently and keeps whatever was already added.
            _pathName = value

            With _list
                .Clear()

                Try
                    .AddRange(Directory.GetFiles(_pathName, IMAGE_WILD_CARD_JPEG, SearchOption.TopDirectoryOnly))
                    .AddRange(Directory.GetFiles(_pathName, IMAGE_WILD_CARD_PNG, SearchOption.TopDirectoryOnly))
                    .AddRange(Directory.GetFiles(_pathName, IMAGE_WILD_CARD_BMP, SearchOption.TopDirectoryOnly))
                Catch ex As Exception
                End Try
            End With
        End Set
    End Property
#End Region
    ''' <summary>
    ''' Initializes a new instance of the <see cref="ssFoM.clsImageFiles"></see> class.
    ''' </summary>
    Public Sub New()
        ShuffleFlag = False
        PathName = String.Empty
    End Sub
    Public Function NextFile() As String
        ' With no files, callers get an empty string rather than an exception.
        If _list.Count <= 0 Then Return String.Empty

        Dim f As String
        Dim i As Integer

        If ShuffleFlag Then
            i = _rnd.Next(_list.Count)
            ' A repeat of the last pick is moved to the end, and a new index is drawn only over
            ' the others. With 3 files and a repeat at 1, the draw covers 0 to 1 and the moved
            ' file sits at 2, so no file shows twice in a row.
            If i = _prevRnd And _list.Count > 1 Then
                f = _list(i)
                _list.RemoveAt(i)
                i = _rnd.Next(_list.Count)
                _list.Add(f)
            End If
            _prevRnd = i
        Else
            ' Resets the counter if the list shrank after a new path was set. With 3 files the
            ' order is 0, 1, 2, 0.
            If _cnt >= _list.Count Then _cnt = 0
            i = _cnt
            _cnt = (_cnt + 1) Mod _list.Count
        End If

        Return Path.Combine(_pathName, _list(i))
    End Function
End Class
