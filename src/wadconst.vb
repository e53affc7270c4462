Imports com.sap.bi.et.common

Namespace Global.com.sap.bi.et.wad.wadconst

    ''' <summary>
    ''' Texts of the designer's screens. No server text table is in scope, so each text is its
    ''' default.
    ''' </summary>
    Public Class WADR3Text
        Public Const cExit As String = "EXIT"

        Public Shared Function WADText(ByVal iID As String, ByVal iDefaultText As String) As String
            Return iDefaultText
        End Function
    End Class

    Public Class WADStatics
        ''' <summary>
        ''' The two-letter ISO code of the user interface language, upper case.
        ''' </summary>
        Public Shared ReadOnly Property CurrentISOLang() As String
            Get
                Return Globalization.CultureInfo.CurrentUICulture.TwoLetterISOLanguageName.ToUpper
            End Get
        End Property

        ''' <summary>
        ''' The system logged on to; empty offline.
        ''' </summary>
        Public Shared Property BWSystem() As String = ""
    End Class

    Public Class WADDirectories
        ''' <summary>
        ''' The metadata folder of the current language, ending with the separator.
        ''' </summary>
        Public Shared ReadOnly Property WADMDLANG() As String
            Get
                Return BExFileServices.ResolveFilename("%APPDATA%" & BExFileServices.cDirSep & "WAD" & BExFileServices.cDirSep & WADStatics.CurrentISOLang & BExFileServices.cDirSep)
            End Get
        End Property
    End Class

    Public Class Resources
        ''' <summary>
        ''' The user's copy of the mime directory list, placeholders unresolved.
        ''' </summary>
        Public Const DTSMimeDirectoriesUSER As String = "%APPDATA%/WAD/DTSMimeDirectories.xml"
    End Class

    Public Class WADMimeSyncSettings
        Public Delegate Function DelegMapMimes(ByVal iString As String, ByVal iDirectionXML2HTML As Boolean) As String

        Public MapMimes As DelegMapMimes
        ''' <summary>Root of the local mime copies; %SYSTEM% stands for the system logged on to.</summary>
        Public MimeMountPoint As String = ""
        Public DownloadActive As Boolean
        Public DownloadEveryNDays As Integer = 30
        Public DownloadSystemList As String = ""
        Public RemoveNonExistentFilesandFolders As Boolean = True
    End Class

    Public Class PubSettings
        Public Class AppSettings
            Public Shared MimeSyncSettings As New WADMimeSyncSettings
        End Class
    End Class

    Public Class WADDialogStarter
        Public Shared Function ShowDialog(ByVal iForm As System.Windows.Forms.Form, Optional ByVal iOwner As System.Windows.Forms.IWin32Window = Nothing) As System.Windows.Forms.DialogResult
            Return iForm.ShowDialog(iOwner)
        End Function
    End Class

End Namespace
