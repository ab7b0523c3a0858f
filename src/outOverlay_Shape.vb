' Defines a shape overlay that draws a 10 x 10 circle outline in the base foreground colour at the
' top-left corner of the destination rectangle. Its one value of its own, an alignment, raises the
' change event when it changes, is copied by Clone, and is saved and loaded as an integer under
' the key prefix.
Option Explicit On
Option Strict On

Imports System.Xml

Public Class outOverlay_Shape
    Inherits outOverlay

    Private Structure outProps
        Public alignment As ContentAlignment
    End Structure
    Private mudtProps As outProps

    Public Sub New()
        MyBase.New(Type_Overlay.shape)
    End Sub

#Region "properties"
    Public Property alignment() As ContentAlignment
        Get
            Return mudtProps.alignment
        End Get
        Set(ByVal Value As ContentAlignment)
            If Value <> mudtProps.alignment Then
                mudtProps.alignment = Value
                MyBase.OnChanged()
            End If
        End Set
    End Property
#End Region
    
    ''' <summary>
    ''' Only the rectangle's location is used; its width and height do not affect the drawing.
    ''' </summary>
    Protected Overrides Sub RenderOverlay(ByVal g As Graphics, ByVal destRect As RectangleF)

        Render(g, destRect.Location, foreColor)

    End Sub

#Region "public shared methods"
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal loc As PointF, ByVal color As System.Drawing.Color)
        ' A 10 x 10 circle with its bounds' top-left corner at loc.
        Dim objPen As New Pen(color)
        Try
            g.DrawEllipse(objPen, loc.X, loc.Y, 10.0F, 10.0F)
        Catch ex As Exception
        Finally
            ' The pen is released here even when drawing fails, and the exception itself is
            ' swallowed.
            objPen.Dispose()
        End Try
    End Sub
#End Region
    
    Public Function Clone() As outOverlay_Shape
        Dim ret As New outOverlay_Shape

        Clone_fill(CType(ret, outOverlay))
        With ret
            .alignment = mudtProps.alignment
        End With

        Return ret
    End Function

#Region "state xml"
    Public Overrides Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)

        ' Base state loads first, then alignment is read through an integer temporary, with
        ' TopLeft as the default when the key is absent.
        Dim iTemp As Integer = CInt(mudtProps.alignment)
        State.xml_LoadProp(iTemp, CInt(ContentAlignment.TopLeft), keyPrefix & "overlayAlignment", sNode, xDoc)
        mudtProps.alignment = CType(iTemp, ContentAlignment)
    End Sub
    Public Overrides Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)

        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlayAlignment", CInt(mudtProps.alignment))
    End Sub
#End Region

End Class
