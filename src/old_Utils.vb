' Declares an empty class, adding no members or behavior to the program.
Imports System.Net.Mail
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Windows.Forms

Public Class old_Utils

End Class

'=================================================================================================
