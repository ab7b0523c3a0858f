' Draws a dotted grid of evenly spaced lines over the destination rectangle, optionally framed by
' a border of width 2, and saves and loads the interval counts and border flag with the base
' overlay state. RenderOverlay hands its own settings to the shared Render, which other code can
' also call with any colour and count. It then calls the border overlay's shared Render for the
' frame.
Partial Public Class outOverlay_Grid : Inherits outOverlay
    Private Structure outProps
        Dim numIntervals As Point
        Dim flgBorder As Boolean
    End Structure
    Private mudtProps As outProps

    ''' <summary>
    ''' New grids have 10 x 10 intervals with the border on, the same defaults State_Load uses.
    ''' </summary>
    Public Sub New()
        MyBase.New(Type_Overlay.grid)
        mudtProps.numIntervals = New Point(10, 10)
        mudtProps.flgBorder = True
    End Sub

    ''' <summary>
    ''' X is the number of columns and Y the number of rows.
    ''' </summary>
    Public Property numIntervals() As Point
        Get
            Return mudtProps.numIntervals
        End Get
        Set(ByVal Value As Point)
            If Value <> mudtProps.numIntervals Then
                mudtProps.numIntervals = Value
                Me.OnChanged()
            End If
        End Set
    End Property

    Public Property Border() As Boolean
        Get
            Return mudtProps.flgBorder
        End Get
        Set(ByVal value As Boolean)
            If value <> mudtProps.flgBorder Then
                mudtProps.flgBorder = value
                Me.OnChanged()
            End If
        End Set
    End Property

    Protected Overrides Sub RenderOverlay(ByVal g As System.Drawing.Graphics, ByVal destRect As System.Drawing.RectangleF)
        Render(g, destRect, foreColor, mudtProps.numIntervals)
        ' The frame is drawn after the lines so it sits on top of them. It uses a fixed width of
        ' 2, not the width of any border overlay.
        If mudtProps.flgBorder Then outOverlay_Border.Render(g, destRect, foreColor, 2.0F)

    End Sub
    ''' <summary>
    ''' Draws the same 10 x 10 grid that a new instance has.
    ''' </summary>
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal color As Color)
        Render(g, destRect, color, New Point(10, 10))
    End Sub
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal color As Color, ByVal numIntervals As Point)
        Dim objPen As New Pen(color)
        objPen.DashStyle = Drawing2D.DashStyle.Dot

        Dim numCols As Integer = numIntervals.X
        Dim numRows As Integer = numIntervals.Y

        Dim StepSize As SizeF
        StepSize.Width = destRect.Width / numIntervals.X
        StepSize.Height = destRect.Height / numIntervals.Y


        Dim newPT As PointF
        ' Lines start at index 1, so the top and left edges get no line while the last line falls
        ' on the bottom or right edge. In the example above, rows sit at 10, 20 … 100 below the
        ' top. A count of zero or less runs no iterations and draws nothing along that axis.
        For row As Integer = 1 To numRows
            newPT.Y = row * StepSize.Height + destRect.Top
            g.DrawLine(objPen, destRect.Left, newPT.Y, destRect.Right, newPT.Y)
        Next
        For col As Integer = 1 To numCols
            newPT.X = col * StepSize.Width + destRect.Left
            g.DrawLine(objPen, newPT.X, destRect.Top, newPT.X, destRect.Bottom)
        Next
        objPen.Dispose()
    End Sub

    ''' <summary>
    ''' Uses the setters, so values that differ from the constructor defaults raise Changed on the
    ''' new grid.
    ''' </summary>
    Public Overloads Function Clone() As outOverlay_Grid
        Dim objOverlay As New outOverlay_Grid
        Clone_fill(objOverlay)
        With objOverlay
            .numIntervals = mudtProps.numIntervals
            .Border = mudtProps.flgBorder
        End With
        Return objOverlay
    End Function

    Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)
        ' Reads the same key spelling that State_Save writes, so the two must change together.
        xml_LoadProp(mudtProps.numIntervals, New Point(10, 10), keyPrefix & "overlay_nunintervals", sNode, xDoc)
        xml_LoadProp(mudtProps.flgBorder, True, keyPrefix & "overlay_border", sNode, xDoc)
    End Sub
    Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)
        xml_SetProp(xDoc, sNode, keyPrefix & "overlay_nunintervals", mudtProps.numIntervals)
        xml_SetProp(xDoc, sNode, keyPrefix & "overlay_border", mudtProps.flgBorder)
    End Sub

End Class
