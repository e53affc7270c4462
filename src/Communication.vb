Imports com.sap.bi.et.wad.wadconst

Namespace Global.com.sap.bi.et.Communication

    ''' <summary>
    ''' The connection to the back-end server.
    ''' </summary>
    Public Class CommunicationFactory
        Public Shared Property Connected() As Boolean
        ''' <summary>The server's function group RSWAD.</summary>
        Public Shared Property RSWAD() As RSWAD.RSWADFunctions

        ''' <summary>
        ''' Logs on to the system whose mime repository is served from iMimeRepositoryFolder.
        ''' </summary>
        Public Shared Sub Logon(ByVal iSystem As String, ByVal iMimeRepositoryFolder As String)
            RSWAD = New RSWAD.RSWADFunctions(iMimeRepositoryFolder)
            WADStatics.BWSystem = iSystem
            Connected = True
        End Sub
    End Class

    ''' <summary>
    ''' Lets one server call run at a time.
    ''' </summary>
    Public Class State
        Private Shared msCall As New Threading.SemaphoreSlim(1, 1)

        Public Shared Sub ServerCall(ByVal iFunctionName As String, ByVal iParameters As Object)
            msCall.Wait()
        End Sub

        Public Shared Sub Free()
            msCall.Release()
        End Sub
    End Class

End Namespace
