Public Class NumNameValue
  '==========================================================
  ' NumNameValue
  '	Public Properties
  '		Num - common value (int index)
  '		Name - common item name (string)
  '		Value - optional Value for this item so that NumNameValue
  '      can be used much like an unmutable collection entry
  '==========================================================
  Public Sub New(ByVal Num As Int32, ByVal Name As String, ByRef Value As Object)
    mudtProps.Num = Num
    mudtProps.Name = Name
    mudtProps.Value = Value
  End Sub

  ''' <summary>
  ''' CType rounds a Single to the nearest Int32, with halves going to the even number: 3.7 gives 4,
  ''' and 2.5 gives 2.
  ''' </summary>
  Public Sub New(ByVal Num As Single, ByVal Name As String, ByRef Value As Object)
    Me.New(CType(Num, Int32), Name, Value)
  End Sub

  Private Structure NumNameValueProps
    Public Num As Int32
    Public Name As String
    Public Value As Object
  End Structure

  Private mudtProps As NumNameValueProps

  Public Property UseNumPrefix() As Boolean
    Get
      Return mflgNumPrefix
    End Get
    Set(ByVal Value As Boolean)
      mflgNumPrefix = Value
    End Set
  End Property

  ''' <summary>
  ''' Defaults to True, so lists show the number unless a caller turns it off.
  ''' </summary>
  Private mflgNumPrefix As Boolean = True

  Public ReadOnly Property Num() As Int32
    Get
      Return mudtProps.Num
    End Get
  End Property

  Public ReadOnly Property Name() As String
    Get
      Return mudtProps.Name
    End Get
  End Property

  Public ReadOnly Property Value() As Object
    Get
      Return mudtProps.Value
    End Get
  End Property

  Public Overrides Function ToString() As String
    If mflgNumPrefix Then
      ' With Num 3 and Name "Left", this gives "3: Left".
      Return mudtProps.Num.ToString & ": " & mudtProps.Name
    Else
      Return mudtProps.Name
    End If
  End Function
End Class

'====================================================================
