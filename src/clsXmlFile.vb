Option Strict On
Option Explicit On

Imports System.IO
Imports System.Text
Imports System.Xml.Serialization

''' <summary>
''' Reads and writes one value of type T as XML, using FileName and Item as the defaults for the
''' shorter overloads.
''' </summary>
Public Class clsXmlFile(Of T)
    Public FileName As String
    Public Item As T

    Public Sub New()
        FileName = ""
        Item = Nothing
    End Sub
    Public Sub New(fname As String)
        FileName = fname
        Item = Nothing
    End Sub
    Public Sub New(val As T)
        FileName = ""
        Item = val
    End Sub
    Public Sub New(fname As String, val As T)
        FileName = fname
        Item = val
    End Sub

    Public Function Load() As Boolean
        ' Uses the current FileName, so it must be set before calling, either through a
        ' constructor or directly.
        Return Load(FileName)
    End Function
    Public Function Load(fname As String) As Boolean
        ' Passes Item by reference, so a successful Load() or Load(fname) replaces Item, while a
        ' failed one leaves it as it was.
        Return Load(fname, Item)
    End Function
    Public Function Load(fname As String, ByRef rec As T) As Boolean
        Dim ret As Boolean = False

        ' Check file is exist.
        If Not File.Exists(fname) Then Return False

        Try
            Dim ser As New XmlSerializer(GetType(T))
            ' Reads as UTF-8, and any error while opening or deserializing is reported only as a
            ' False result.
            Using sr As New StreamReader(fname, New UTF8Encoding(False))
                Try
                    rec = CType(ser.Deserialize(sr), T)
                    ret = True
                Catch ex As Exception
                    ret = False
                Finally
                    sr.Close()
                End Try
            End Using
            ser = Nothing
        Catch ex As Exception
            ret = False
        End Try
        Return ret
    End Function

    Public Function Save() As Boolean
        Return Save(FileName)
    End Function
    Public Function Save(fname As String) As Boolean
        Return Save(fname, Item)
    End Function
    Public Function Save(fname As String, rec As T) As Boolean
        Dim ret As Boolean = False
        Dim path As String

        Try
            ' Creates the target folder first, so saving into a folder that does not exist yet
            ' still succeeds.
            path = IO.Path.GetDirectoryName(fname)
            If Not IO.Directory.Exists(path) Then
                IO.Directory.CreateDirectory(path)
            End If
            Dim ser As New XmlSerializer(GetType(T))
            ' Overwrites any existing file and writes UTF-8 without a byte order mark. Any
            ' failure, including folder creation, returns False instead of throwing.
            Using sw As New StreamWriter(fname, False, New UTF8Encoding(False))
                Try
                    ser.Serialize(sw, rec)
                    ret = True
                Catch ex As Exception
                    ret = False
                Finally
                    sw.Close()
                End Try
            End Using
            ser = Nothing
        Catch ex As Exception
            ret = False
        End Try

        Return ret
    End Function
End Class
