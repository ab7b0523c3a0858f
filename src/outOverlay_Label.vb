' Defines a text overlay that draws a string inside the overlay's destination rectangle using a
' chosen font, an alignment and the base foreground colour. Its text, font and alignment live in
' one private structure, and each setter compares against the stored value so OnChanged runs only
' on a real change. The individual font properties never modify the Font in place; each builds a
' new Font and assigns it through the font property. Drawing turns the ContentAlignment into a
' fresh StringFormat on every call. The XML state methods run the base class first, then read or
' write the text and alignment under the given key prefix.
Option Explicit On
Option Strict On

Imports System.Xml

Public Class outOverlay_Label
    Inherits outOverlay

    Private Structure outProps
        Public text As String
        Public font As Font
        Public TextAlign As ContentAlignment
    End Structure
    ''' <summary>
    ''' Holds every label-specific value; the properties read and write this copy, and Clone and the
    ''' state methods use it directly.
    ''' </summary>
    Private mudtProps As outProps

    Public Sub New()
        Me.New("")
    End Sub
    ''' <summary>
    ''' The empty constructor passes an empty string here, so a fresh label starts with empty text,
    ''' Control.DefaultFont and TopLeft alignment.
    ''' </summary>
    Public Sub New(ByVal text As String)
        MyBase.New(Type_Overlay.label)

        Size = New SizeF(Single.PositiveInfinity, Single.PositiveInfinity)
        Location = New PointF(Single.NegativeInfinity, Single.NegativeInfinity)

        With mudtProps
            .text = text

            .font = Control.DefaultFont
            .TextAlign = ContentAlignment.TopLeft
        End With
    End Sub

#Region "properties"
    Public Property text() As String
        Get
            Return mudtProps.text
        End Get
        Set(ByVal Value As String)
            ' The compare is case-sensitive, so changing only letter case ("abc" to "ABC") stores
            ' the new text and raises the change event.
            If String.CompareOrdinal(Value, mudtProps.text) <> 0 Then
                mudtProps.text = Value
                OnChanged()
            End If
        End Set
    End Property
    Public Property font() As Font
        Get
            Return mudtProps.font
        End Get
        Set(ByVal Value As Font)
            ' Shared Object.Equals handles Nothing on either side, and Font equality compares the
            ' font's attributes, so assigning a new but equal Font raises no event.
            If Not Equals(Value, mudtProps.font) Then
                mudtProps.font = Value
                MyBase.OnChanged()
            End If
        End Set
    End Property
#Region "font properties"
    Public Property font_family() As FontFamily
        Get
            Return mudtProps.font.FontFamily
        End Get
        Set(ByVal Value As FontFamily)
            ' The new Font keeps the current size and style. Assigning it through the font
            ' property, not the field, is what raises the change event.
            With mudtProps.font
                If Not Equals(Value, .FontFamily) Then
                    font = New Font(Value, .Size, .Style)
                End If
            End With
        End Set
    End Property
    Public Property font_size() As Single
        Get
            Return mudtProps.font.Size
        End Get
        Set(ByVal Value As Single)
            With mudtProps.font
                If .Size <> Value Then
                    ' Example: setting 14 on a 12-point bold font gives a 14-point bold font of
                    ' the same family.
                    font = New Font(.FontFamily, Value, .Style)
                End If
            End With
        End Set
    End Property
    Public Property font_bold() As Boolean
        Get
            Return (mudtProps.font.Style And FontStyle.Bold) <> FontStyle.Regular
        End Get
        Set(ByVal Value As Boolean)
            With mudtProps.font
                ' This branch runs only when the requested state differs from the current Bold
                ' bit, so the Xor below is reached only with Bold set and clears just that bit;
                ' Bold Or Italic gives Italic.
                If ((.Style And FontStyle.Bold) <> FontStyle.Regular) <> Value Then
                    ' TOGGLE
                    Dim fs As FontStyle
                    If Value Then
                        fs = .Style Or FontStyle.Bold  ' turn bold on
                    Else
                        fs = .Style Xor FontStyle.Bold  ' turn bold off
                    End If

                    font = New Font(.FontFamily, .Size, fs)
                    MyBase.OnChanged()
                End If
            End With
        End Set
    End Property
    Public Property font_italic() As Boolean
        Get
            Return (mudtProps.font.Style And FontStyle.Italic) <> FontStyle.Regular
        End Get
        Set(ByVal Value As Boolean)
            With mudtProps.font
                ' Same toggle as font_bold: Xor is reached only with Italic already set, so it
                ' clears that bit and keeps the others.
                If ((.Style And FontStyle.Italic) <> FontStyle.Regular) <> Value Then
                    ' TOGGLE
                    Dim fs As FontStyle
                    If Value Then
                        fs = .Style Or FontStyle.Italic
                    Else
                        fs = .Style Xor FontStyle.Italic
                    End If

                    font = New Font(.FontFamily, .Size, fs)
                    MyBase.OnChanged()
                End If
            End With
        End Set
    End Property
    Public Property font_underline() As Boolean
        Get
            Return (mudtProps.font.Style And FontStyle.Underline) <> FontStyle.Regular
        End Get
        Set(ByVal Value As Boolean)
            With mudtProps.font
                ' Same toggle for Underline; the other style bits pass through unchanged.
                If ((.Style And FontStyle.Underline) <> FontStyle.Regular) <> Value Then
                    ' TOGGLE
                    Dim fs As FontStyle
                    If Value Then
                        fs = .Style Or FontStyle.Underline
                    Else
                        fs = .Style Xor FontStyle.Underline
                    End If

                    font = New Font(.FontFamily, .Size, fs)
                    MyBase.OnChanged()
                End If
            End With
        End Set
    End Property
#End Region
    Public Property TextAlign() As ContentAlignment
        Get
            Return mudtProps.TextAlign
        End Get
        Set(ByVal Value As ContentAlignment)
            If Value <> mudtProps.TextAlign Then
                mudtProps.TextAlign = Value
                MyBase.OnChanged()
            End If
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Vertical part: Top, Middle and Bottom become LineAlignment Near, Center and Far. Horizontal
    ''' part: Left, Center and Right become Alignment Near, Center and Far. MiddleRight therefore
    ''' gives Center and Far. A value outside the nine named members matches no case and keeps
    ''' StringFormat's defaults. The caller must dispose the result.
    ''' </summary>
    Private Function getStringFormat(ByVal align As ContentAlignment) As StringFormat
        Dim sf As New StringFormat()

        Select Case align
            Case ContentAlignment.BottomCenter, ContentAlignment.BottomLeft, ContentAlignment.BottomRight
                sf.LineAlignment = StringAlignment.Far

            Case ContentAlignment.MiddleCenter, ContentAlignment.MiddleLeft, ContentAlignment.MiddleRight
                sf.LineAlignment = StringAlignment.Center

            Case ContentAlignment.TopCenter, ContentAlignment.TopLeft, ContentAlignment.TopRight
                sf.LineAlignment = StringAlignment.Near
        End Select

        Select Case align
            Case ContentAlignment.BottomCenter, ContentAlignment.MiddleCenter, ContentAlignment.TopCenter
                sf.Alignment = StringAlignment.Center

            Case ContentAlignment.BottomLeft, ContentAlignment.MiddleLeft, ContentAlignment.TopLeft
                sf.Alignment = StringAlignment.Near

            Case ContentAlignment.BottomRight, ContentAlignment.MiddleRight, ContentAlignment.TopRight
                sf.Alignment = StringAlignment.Far
        End Select

        Return sf
    End Function

    ''' <summary>
    ''' Uses the rectangle overload of DrawString, so the text wraps and is aligned within destRect.
    ''' The brush and format are created on each call and disposed after drawing.
    ''' </summary>
    Protected Overrides Sub RenderOverlay(ByVal g As System.Drawing.Graphics, ByVal destRect As System.Drawing.RectangleF)
        Dim sb As New SolidBrush(foreColor)
        Dim sf As StringFormat = getStringFormat(mudtProps.TextAlign)
        g.DrawString(mudtProps.text, font, sb, destRect, sf)
        sb.Dispose()
        sf.Dispose()
    End Sub

#Region "public shared methods"
    ''' <summary>
    ''' The caller supplies the brush and format and keeps ownership of them. Any exception from
    ''' DrawString is swallowed, so nothing is drawn and the caller is not told.
    ''' </summary>
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal loc As PointF, ByVal str As String, ByVal font As Font, ByVal brush As Brush, ByVal format As StringFormat)
        Try
            g.DrawString(str, font, brush, loc, format)
        Catch ex As System.Exception
            ' invalid foreground color SHOULD be handled (see below) but just to make sure
        End Try
    End Sub
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal loc As PointF, ByVal str As String, ByVal font As Font, ByVal color As System.Drawing.Color)
        ' The brush is created here and released in Finally whether or not drawing fails.
        Dim sb As New SolidBrush(color)
        Try
            g.DrawString(str, font, sb, loc)
        Catch ex As Exception
            ' invalid foreground color
            '   if foreground color equals background color, 
            '   the solid brush throws an ArgumentException
        Finally
            sb.Dispose()
        End Try
    End Sub
    Public Overloads Shared Sub Render(ByVal g As Graphics, ByVal loc As PointF, ByVal str As String)
        ' Falls back to the default control font and the default control foreground colour.
        outOverlay_Label.Render(g, loc, str, Control.DefaultFont, Control.DefaultForeColor)
    End Sub
#End Region

    ''' <summary>
    ''' Clone_fill receives the copy as its base type before the label fields are set. The later
    ''' assignments go through the property setters, so any value that differs raises the copy's
    ''' change event, and the copy refers to the same Font object.
    ''' </summary>
    Public Function Clone() As outOverlay_Label
        Dim ret As New outOverlay_Label

        Clone_fill(CType(ret, outOverlay))
        With ret
            .text = mudtProps.text
            .font = mudtProps.font
            .TextAlign = mudtProps.TextAlign
        End With

        Return ret
    End Function

#Region "state xml"
    ''' <summary>
    ''' Base state loads first. The text defaults to an empty string when its key is absent.
    ''' Alignment is read into an integer temporary with TopLeft as the default, then cast back.
    ''' </summary>
    Public Overrides Sub State_Load(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Load(xDoc, sNode, keyPrefix)

        State.xml_LoadProp(mudtProps.text, "", keyPrefix & "overlay_text", sNode, xDoc)
        Dim nTextAlign As Integer = CInt(mudtProps.TextAlign)
        State.xml_LoadProp(nTextAlign, CInt(ContentAlignment.TopLeft), keyPrefix & "overlayTextAlign", sNode, xDoc)
        mudtProps.TextAlign = CType(nTextAlign, ContentAlignment)
    End Sub
    ''' <summary>
    ''' Writes the same keys that State_Load reads, with the alignment saved as its integer value.
    ''' </summary>
    Public Overrides Sub State_Save(ByVal xDoc As XmlDocument, ByVal sNode As String, ByVal keyPrefix As String)
        MyBase.State_Save(xDoc, sNode, keyPrefix)

        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlay_text", mudtProps.text)
        State.xml_SetProp(xDoc, sNode, keyPrefix & "overlayTextAlign", CInt(mudtProps.TextAlign))
    End Sub
#End Region

End Class
