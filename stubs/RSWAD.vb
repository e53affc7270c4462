' Stand-in for the back-end server's mime repository (function group RSWAD). It serves the
' repository from a local folder, named at logon.
Imports System.IO

Namespace com.sap.bi.et.Communication.RSWAD

    ''' <summary>
    ''' One repository object: a folder (mode "FOLDERS") or a downloaded file, named by its
    ''' local file name.
    ''' </summary>
    Public Class RSZWMD_X_MIME
        Public NAME As String
    End Class

    Public Class RSZWMD_TX_MIME
        Inherits List(Of RSZWMD_X_MIME)
    End Class

    ''' <summary>
    ''' File contents, one entry for each object, in the objects' order.
    ''' </summary>
    Public Class RSZW_T_BLOBDATA
        Inherits List(Of Byte())
    End Class

    ''' <summary>
    ''' The call's message table; this stand-in reports its errors through the exception key and
    ''' text only.
    ''' </summary>
    Public Class BICS_PROV_T_MESSAGE
    End Class

    Public Class RSWADFunctions

        Private mRepositoryFolder As String

        Public Sub New(ByVal iRepositoryFolder As String)
            mRepositoryFolder = iRepositoryFolder
        End Sub

        ''' <summary>
        ''' Mode "FOLDERS" lists every folder below iFolder, named as iFolder is written. Any other
        ''' mode is the client folder: every file below iFolder comes back with its content, named
        ''' by its local file name below that client folder.
        ''' </summary>
        Public Sub RSWAD_MIME_DOWNLOAD(ByVal iFlag As String, ByVal iMode As String, ByVal iFolder As String, ByRef iExceptionText As String, ByRef iExceptionKey As Integer, ByVal iBlobData As RSZW_T_BLOBDATA, ByVal iReturn As BICS_PROV_T_MESSAGE, ByVal iObjects As RSZWMD_TX_MIME)
            ' Like every exporting parameter, the exception is returned on each call.
            iExceptionKey = 0
            iExceptionText = ""
            Dim ls_root As String = Path.Combine(mRepositoryFolder, iFolder.Trim("/"c))
            If Not Directory.Exists(ls_root) Then
                iExceptionKey = 1
                iExceptionText = "Mime folder " & iFolder & " does not exist"
                Return
            End If
            If iMode = "FOLDERS" Then
                For Each ls As String In Directory.GetDirectories(ls_root, "*", SearchOption.AllDirectories)
                    iObjects.Add(New RSZWMD_X_MIME With {.NAME = iFolder.TrimEnd("/"c) & "/" & RelativeName(ls_root, ls).Replace(Path.DirectorySeparatorChar, "/"c) & "/"})
                Next
            Else
                For Each ls As String In Directory.GetFiles(ls_root, "*", SearchOption.AllDirectories)
                    iObjects.Add(New RSZWMD_X_MIME With {.NAME = Path.Combine(iMode, RelativeName(ls_root, ls))})
                    iBlobData.Add(File.ReadAllBytes(ls))
                Next
            End If
        End Sub

        Private Shared Function RelativeName(ByVal iRoot As String, ByVal iFullName As String) As String
            Return iFullName.Substring(iRoot.Length).TrimStart(Path.DirectorySeparatorChar)
        End Function

    End Class

End Namespace
