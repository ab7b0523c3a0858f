' Holds the nine integer weights of a 3x3 grid, with the centre weight in Pixel, alongside Factor
' and Offset values.
Namespace CSharpFilters
Public Class ConvMatrix
    ''' <summary>
    ''' Overwrites all nine weights, Pixel included, but leaves Factor and Offset unchanged.
    ''' </summary>
    Public Sub SetAll(ByVal nVal As Integer)
        Me.TopLeft = nVal
        Me.TopMid = nVal
        Me.TopRight = nVal
        Me.MidLeft = nVal
        Me.Pixel = nVal
        Me.MidRight = nVal
        Me.BottomLeft = nVal
        Me.BottomMid = nVal
        Me.BottomRight = nVal
    End Sub
    Public TopLeft As Integer
    Public TopMid As Integer
    Public TopRight As Integer
    Public MidLeft As Integer
    Public MidRight As Integer
    Public BottomLeft As Integer
    Public BottomMid As Integer
    Public BottomRight As Integer
    Public Pixel As Integer = 1

    Public Factor As Integer = 1
    Public Offset As Integer
End Class
End Namespace
