''' <summary>
''' Turns a Types_Err3DP code into a fixed English message and throws it as a plain
''' System.Exception, so callers can tell the cases apart only by the message text.
''' </summary>
Friend Module PageErrorHandling

    Public Enum Types_Err3DP
        EditMode
        NoEditMode
        NoDataConn
        UseChildLoad
        NotChild
        IsChild
        Unknown
    End Enum

    Public Sub Err3DP(ByVal TypeErr As Types_Err3DP)
        Dim msg As String
        Select Case TypeErr
            Case PageErrorHandling.Types_Err3DP.EditMode
                msg = "Not allowed in Editing Mode"

            Case PageErrorHandling.Types_Err3DP.NoDataConn
                msg = "No connection to a dataset"

            Case PageErrorHandling.Types_Err3DP.UseChildLoad
                msg = "Must use ChildLoad"

            Case PageErrorHandling.Types_Err3DP.NoEditMode
                msg = "Requires edit mode"

            Case PageErrorHandling.Types_Err3DP.NotChild
                msg = "Not a child object"

            ' IsChild and Unknown have no case of their own and get this generic message.
            Case Else
                msg = "Unknown EVBEVEL error"
        End Select

        Throw New System.Exception(msg)

    End Sub

End Module
