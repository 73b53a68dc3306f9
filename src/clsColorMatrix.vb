''' <summary>
''' Wraps a 5x5 GDI+ ColorMatrix and starts it as the identity, so colors pass through unchanged
''' until edited. Callers can change single cells or copy in a whole array, then read the matrix
''' back for drawing.
''' </summary>
Public Class clsColorMatrix
    Private Const NUM_COLOR_MATRIX As Integer = 5
    Private _mat As New Imaging.ColorMatrix
    Public Sub New()
        For c As Integer = 0 To NUM_COLOR_MATRIX - 1
            For r As Integer = 0 To NUM_COLOR_MATRIX - 1
                If r = c Then
                    _mat(r, c) = 1.0
                Else
                    _mat(r, c) = 0.0
                End If
            Next
        Next
    End Sub
    Public Overridable Property Item(ByVal r As Integer, ByVal c As Integer) As Single
        Get
            Return _mat(r, c)
        End Get
        Set(value As Single)
            ' Out-of-range cells are silently ignored on write, while the getter passes any index
            ' straight to the underlying matrix.
            If r < 0 Or r > NUM_COLOR_MATRIX - 1 Then Return
            If c < 0 Or c > NUM_COLOR_MATRIX - 1 Then Return
            _mat(r, c) = value
        End Set
    End Property
    Public Overridable WriteOnly Property Item() As Single(,)
        Set(value As Single(,))
            ' Arrays smaller than 5x5 are ignored, and larger ones contribute only their top-left
            ' 5x5 block.
            If value.GetUpperBound(0) < NUM_COLOR_MATRIX - 1 Then Return
            If value.GetUpperBound(1) < NUM_COLOR_MATRIX - 1 Then Return
            For c As Integer = 0 To NUM_COLOR_MATRIX - 1
                For r As Integer = 0 To NUM_COLOR_MATRIX - 1
                    _mat(r, c) = value(r, c)
                Next
            Next
        End Set
    End Property
    Public Overridable ReadOnly Property Matrix As Imaging.ColorMatrix
        Get
            ' Returns the live instance, so edits made through it change this object too.
            Return _mat
        End Get
    End Property
End Class
