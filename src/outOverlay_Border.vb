''' <summary>
''' Draws a plain rectangular outline in the overlay's colour at a set width, and saves and loads
''' that width along with the base overlay state. The shared Render is also what the grid overlay
''' calls to draw its frame.
''' </summary>
Public Class outOverlay_Border : Inherits outOverlay
    Private Structure outProps
        Dim width As Single
    End Structure
    Private mudtProps As outProps

    Public Sub New()
        MyBase.New(Type_Overlay.border)
        mudtProps.width = 1.0F
    End Sub

    Public Property width() As Single
        Get
            Return mudtProps.width
        End Get
        Set(ByVal Value As Single)
            If Value <> mudtProps.width Then
                mudtProps.width = Value
                Me.OnChanged()
            End If
        End Set
    End Property


    Protected Overrides Sub RenderOverlay(ByVal g As System.Drawing.Graphics, ByVal destRect As System.Drawing.RectangleF)
        Render(g, destRect, foreColor, mudtProps.width)
    End Sub
    ''' <summary>
    ''' Shared so other overlays can draw a frame in any colour and width. The clip is cleared for
    ''' the stroke so that the outer half of a centred pen, which lies outside destRect, is not cut
    ''' off; the saved region is then put back.
    ''' </summary>
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal destRect As RectangleF, ByVal color As Color, ByVal width As Single)
        Dim objPen As New Pen(color, width)
        Dim clip As Region = g.Clip
        g.ResetClip()
        g.DrawRectangle(objPen, destRect.X, destRect.Y, destRect.Width, destRect.Height)
        g.Clip = clip
        clip.Dispose()
        objPen.Dispose()
    End Sub

    ''' <summary>
    ''' Base fields come from Clone_fill. Width goes through its setter, so any width other than 1
    ''' raises Changed on the new object.
    ''' </summary>
    Public Overloads Function Clone() As outOverlay_Border
        Dim objOverlay As New outOverlay_Border
        Clone_fill(objOverlay)
        With objOverlay
            .width = mudtProps.width
        End With
        Return objOverlay
    End Function

    Public Overrides Sub State_Load(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)
        ' An absent width key falls back to 1, the same as the constructor's default.
        xml_LoadProp(mudtProps.width, 1.0F, keyPrefix & "overlay_width", sNode, xDoc)
    End Sub
    Public Overrides Sub State_Save(ByVal xDoc As System.Xml.XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)
        xml_SetProp(xDoc, sNode, keyPrefix & "overlay_width", mudtProps.width)
    End Sub
End Class
