' Parses command-line tokens into a dictionary keyed by switch name, each switch being /, - or --
' plus a name and an optional :value or =value.
Imports System.Collections.Specialized
Imports System.Text.RegularExpressions

Public Class Arguments
  Inherits StringDictionary

  ' Variables
  Private lastName As String = Nothing
  Private trimChars As Char() = New Char() {ControlChars.Quote, "'"c}

  Public nameValueRegex As New Regex("^([/-]|--){1}(?<name>\w+)([:=])?(?<value>.+)?$", RegexOptions.Compiled)

  Public Sub New(ByVal args As String())
    ' Populate dictionary
    For Each arg As String In args
      Dim m As Match = nameValueRegex.Match(arg)

      If m.Success Then
        lastName = m.Groups("name").Value
        Me.Add(lastName, m.Groups("value").Value.Trim(trimChars))
      ElseIf lastName IsNot Nothing Then
        ' Non-switch tokens overwrite the latest switch's value, and any tokens before the first
        ' switch are dropped.
        Item(lastName) = arg.Trim(trimChars)
      End If
    Next
  End Sub

End Class
