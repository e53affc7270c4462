Imports System.IO
Imports System.Text.RegularExpressions

Namespace Global.com.sap.bi.et.common

    ''' <summary>
    ''' File names as the designer writes them: %NAME% placeholders for environment variables and
    ''' either separator.
    ''' </summary>
    Public Class BExFileServices

        Public Shared ReadOnly cDirSep As Char = Path.DirectorySeparatorChar

        ''' <summary>
        ''' The temp folder, always ending with cDirSep.
        ''' </summary>
        Public Shared Function GetTempPathFN() As String
            Dim ls As String = Path.GetTempPath()
            If Not ls.EndsWith(cDirSep) Then ls &= cDirSep
            Return ls
        End Function

        ''' <summary>
        ''' Expands each %NAME% from the environment. Where %TEMP% or %APPDATA% is unset, as on
        ''' Linux, the temp or application-data folder stands in; other unknown names stay as they
        ''' are.
        ''' </summary>
        Public Shared Function ResolveFilename(ByVal iFN As String) As String
            Return Regex.Replace(iFN, "%([^%/\\]+)%", AddressOf ResolvePlaceholder)
        End Function

        Private Shared Function ResolvePlaceholder(ByVal iMatch As Match) As String
            Dim ls_name As String = iMatch.Groups(1).Value
            Dim ls As String = Environment.GetEnvironmentVariable(ls_name)
            If ls Is Nothing Then
                Select Case ls_name.ToUpper
                    Case "TEMP"
                        ls = GetTempPathFN().TrimEnd(cDirSep)
                    Case "APPDATA"
                        ls = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
                    Case Else
                        ls = iMatch.Value
                End Select
            End If
            Return ls
        End Function

        ''' <summary>
        ''' ResolveFilename that never fails: a name it cannot resolve comes back unchanged.
        ''' </summary>
        Public Shared Function ResolveFilenameSafe(ByVal iFN As String) As String
            Try
                Return ResolveFilename(iFN)
            Catch ex As Exception
                Return iFN
            End Try
        End Function

        ''' <summary>
        ''' The folder part of a file name, with its trailing separator.
        ''' </summary>
        Public Shared Function ExtractPath(ByVal iFN As String) As String
            Return iFN.Substring(0, iFN.LastIndexOfAny(New Char() {"/"c, "\"c}) + 1)
        End Function

        ''' <summary>
        ''' Creates the folder, placeholders resolved, unless it exists.
        ''' </summary>
        Public Shared Sub AssurePathExists(ByVal iPath As String)
            Directory.CreateDirectory(ResolveFilename(iPath))
        End Sub

        Public Shared Function FileToStringFN(ByVal iFN As String) As String
            Return File.ReadAllText(iFN)
        End Function

    End Class

End Namespace
