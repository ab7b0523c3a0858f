Public Class cOut_SizeMargin

    Public Sub New()
        ' Without an argument a new outPage becomes the output object.
        MyClass.New(New outPage)
    End Sub
    Public Sub New(ByVal out As outRoot)
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Init(out)
    End Sub

    Private WithEvents mOut As outRoot

    Private Sub Init(ByVal out As outRoot)
        objOut = out
    End Sub
    Private Sub mOut_Changed(ByVal sender As Object, ByVal e As EventArgs) Handles mOut.Changed
        size_width.a_Value = mOut.Size.Width
        size_height.a_Value = mOut.Size.Height

        Call Me.cMargin.m_setValue(mOut.Margin)
    End Sub
    ''' <summary>get/set outpute object
    ''' </summary>
    Public Property objOut() As outRoot
        Get
            Return mOut
        End Get
        Set(ByVal Value As outRoot)
            ' A Nothing value is ignored, so the panel keeps its previous output object.
            If Value Is Nothing Then Exit Property
            ' Assigned before the controls are filled, so their change handlers write to the new
            ' object; assigning the WithEvents field moves the Changed handler to it.
            mOut = Value

            Me.size_width.a_Value = Value.Size.Width
            Me.size_height.a_Value = Value.Size.Height

            Call Me.cMargin.m_setValue(Value.Margin)
        End Set
    End Property
    Public ReadOnly Property outType() As outRoot.Type_out
        Get
            Return mOut.outType
        End Get
    End Property

    ''' <summary>get/set output size
    ''' </summary>
    Public Property outSize() As SizeF
        Get
            Return mOut.Size
        End Get
        Set(ByVal Value As SizeF)
            mOut.Size = Value
        End Set
    End Property
    ''' <summary>get/set output Margin
    ''' </summary>
    Public Property outMargin() As out_Margin
        Get
            Return mOut.Margin
        End Get
        Set(ByVal Value As out_Margin)
            ' Updates the existing Margin object through op_set instead of assigning a new one.
            mOut.Margin.op_set(Value)
        End Set
    End Property

#Region "get Size / margin "
    Private Sub size_height_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles size_height.ValueChanged
        ' Only the height changes; the width is kept from the current output size.
        mOut.Size = New SizeF(mOut.Size.Width, size_height.a_Value)
    End Sub

    Private Sub size_width_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles size_width.ValueChanged
        ' Only the width changes; the height is kept from the current output size.
        mOut.Size = New SizeF(size_width.a_Value, mOut.Size.Height)
    End Sub
    Private Sub margin_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cMargin.ValueChanged
        mOut.Margin.op_set(Me.cMargin.m_ToMargin)
    End Sub
#End Region
End Class
