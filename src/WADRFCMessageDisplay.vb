Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.common.BExSB
Imports com.sap.bi.et.Communication.RSWAD

Namespace Global.com.sap.bi.et.wad.WADServices

    ''' <summary>
    ''' Turns the outcome of a server call into an error the user sees.
    ''' </summary>
    Public Class WADRFCMessageDisplay

        ''' <summary>
        ''' Raises an error when the call reported one, so the caller's Catch runs.
        ''' </summary>
        Public Shared Sub processRFCResult(ByVal iReturn As BICS_PROV_T_MESSAGE, ByVal iExceptionKey As Integer, ByVal iExceptionText As String, ByVal iFunctionName As String)
            If iExceptionKey <> 0 Then
                Throw New ApplicationException(iFunctionName & ": " & iExceptionText)
            End If
        End Sub

        ''' <summary>
        ''' Shows the error on the status bar and in the log; returns the exception key.
        ''' </summary>
        Public Shared Function ProcessRFCException(ByVal iException As Exception, ByVal iExceptionKey As Integer, ByVal iFunctionName As String) As Integer
            BExSBMgr.SetSBMessage(New BExSBMsg(BExSBMsg.EnumBEXSBState.Failed, iException.Message))
            Log.Debug.Exception(iFunctionName, iException)
            Return iExceptionKey
        End Function

    End Class

End Namespace
