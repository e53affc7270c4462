' Keeps a shared dataset of known mime directories. The dataset is read from a per-user XML file
' the first time the class is used, and AcceptChanges writes it back to that file. Each row pairs
' a server directory name (MIMEDIR) with a local mount path (MIMEMOUNT), and MimeResolveDir turns
' that mount path into an absolute folder. ReloadDirectories adds folders the server reports that
' are not yet in the table, and DownloadMimes copies the contents of rows flagged SYNCED on a
' background thread. MapMimes converts between the repository URL scheme and file URLs under the
' temp folder, and it is also registered as the mime-sync settings delegate.
Option Explicit On 

Imports System.Collections
Imports System.IO
Imports com.sap.bi.et.wad.wadconst
Imports com.sap.bi.et.common
Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.common.BExSB
Imports com.sap.bi.et.common.BExData

Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.Communication.RSWAD
Imports System.Threading
Imports com.sap.bi.et.wad.WADServices

Public Class WADMimeServer

    ''' <summary>
    ''' Categories that GetDefaultDir uses to pick a directory by keywords in its name.
    ''' </summary>
    Enum EnumMimeType
        IMG
        CSS
        SCRIPT
    End Enum

    ''' <summary>
    ''' Shared by every method here, including the background download thread; rows added through
    ''' RectifyMimeDirectoryEntry are stored without a leading slash.
    ''' </summary>
    Friend Shared msDTSMimes As New DTSMimeDirectories


    ''' <summary>
    ''' Runs once, before the class is first used. If the user file is missing or unreadable, the
    ''' error is logged and InitDTS seeds a single default row instead. Registering MapMimes lets
    ''' the settings object map paths without a direct reference to this class.
    ''' </summary>
    Shared Sub New()
        Try

            msDTSMimes.ReadXml(BExFileServices.ResolveFilename(Resources.DTSMimeDirectoriesUSER))
        Catch ex As Exception
            Log.Debug.Exception("$ Load Mime DTS from" & Resources.DTSMimeDirectoriesUSER, ex)
            InitDTS()
        End Try
        PubSettings.AppSettings.MimeSyncSettings.MapMimes = New WADMimeSyncSettings.DelegMapMimes(AddressOf MapMimes)
    End Sub

    ''' <summary>
    ''' Scans rows in table order and returns the resolved mount of the first row whose MIMEDIR
    ''' contains a keyword, ignoring case: "stylesheet" or "css" for CSS, "image" or "icon" for IMG,
    ''' "script" for SCRIPT. For example, a row "BW/Mime/Icons/" matches IMG. If no row matches, the
    ''' first row's mount is used, and an empty table makes the function return Nothing.
    ''' </summary>
    Public Shared Function GetDefaultDir(ByVal iMimetype As EnumMimeType) As String
        Dim lr As DTSMimeDirectories.MIMEDIRECTORYRow
        For Each lr In msDTSMimes.MIMEDIRECTORY.Rows
            With lr
                Select Case iMimetype
                    Case EnumMimeType.CSS
                        If .MIMEDIR.ToLower.IndexOf("stylesheet") <> -1 Then
                            Return MimeResolveDir(lr)
                        ElseIf .MIMEDIR.ToLower.IndexOf("css") <> -1 Then
                            Return MimeResolveDir(lr)
                        End If
                    Case EnumMimeType.IMG
                        If .MIMEDIR.ToLower.IndexOf("image") <> -1 OrElse .MIMEDIR.ToLower.IndexOf("icon") <> -1 Then
                            Return MimeResolveDir(lr)
                        End If
                    Case EnumMimeType.SCRIPT
                        If .MIMEDIR.ToLower.IndexOf("script") <> -1 Then
                            Return MimeResolveDir(lr)
                        End If
                End Select
            End With
        Next
        If msDTSMimes.MIMEDIRECTORY.Count > 0 Then
            Return MimeResolveDir(msDTSMimes.MIMEDIRECTORY(0).MIMEMOUNT)
        End If
    End Function

    ''' <summary>
    ''' The default row has its mount under %TEMP%; RectifyMimeDirectoryEntry then stamps the
    ''' language and system on it and commits it.
    ''' </summary>
    Private Shared Sub InitDTS()
        RectifyMimeDirectoryEntry(msDTSMimes.MIMEDIRECTORY.AddMIMEDIRECTORYRow(False, "SAP/BW/", "%TEMP%/BW/MIME/SAP/BW/", "/SAP/BW/mime/", "", "", ""))
    End Sub

    Public Shared ReadOnly Property KnownMimeDirectories() As DTSMimeDirectories.MIMEDIRECTORYDataTable
        Get
            Return msDTSMimes.MIMEDIRECTORY
        End Get
    End Property

    ''' <summary>
    ''' Collects the href of each stylesheet in the element's document and skips sheets with an
    ''' empty href. If the document cannot be read, the error is logged and Nothing is returned; a
    ''' later failure returns the hrefs collected up to that point.
    ''' </summary>
    Public Shared Function ExtractStyleSheets(ByVal iHTMLElement As mshtml.IHTMLElement) As ArrayList
        Dim StyleSheets As ArrayList = Nothing
        Try
            Dim HTMLDoc As mshtml.IHTMLDocument2 = iHTMLElement.document
            StyleSheets = New ArrayList
            Dim ix As Integer
            For ix = 0 To HTMLDoc.styleSheets.length - 1
                Dim iCSS As mshtml.IHTMLStyleSheet = HTMLDoc.styleSheets(ix)
                If iCSS.href = String.Empty Then Continue For
                StyleSheets.Add(iCSS.href)
            Next
        Catch ex As Exception
            Log.Debug.Exception("$ ", ex)
        End Try
        Return StyleSheets
    End Function


    ''' <summary>
    ''' Commits pending row changes, creates the target folder if needed, and writes the XML that
    ''' the static constructor reads. A failed write is only logged.
    ''' </summary>
    Friend Shared Sub AcceptChanges()
        msDTSMimes.MIMEDIRECTORY.AcceptChanges()
        BExFileServices.AssurePathExists(BExFileServices.ExtractPath(Resources.DTSMimeDirectoriesUSER))
        Dim fn As String = BExFileServices.ResolveFilename(Resources.DTSMimeDirectoriesUSER)
        Try
            msDTSMimes.WriteXml(fn)
        Catch ex As Exception
            Log.Debug.Exception("File Access failed " & fn, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when not connected. The thread is a background thread, so it does not keep the
    ''' process alive, and the status message reports that the download started, not that it
    ''' finished.
    ''' </summary>
    Public Shared Sub DownloadMimes()
        If CommunicationFactory.Connected Then
            Dim downloadThread As New Thread(AddressOf DownloadMimesBackground)
            downloadThread.IsBackground = True
            downloadThread.Start()
            BExSBMgr.SetSBMessage(New BExSBMsg(BExSBMsg.EnumBEXSBState.Progressing, WADR3Text.WADText("547", "Download of mime directory has been started")))
        End If
    End Sub

    ''' <summary>
    ''' For each row with SYNCED set (a null value counts as unset), downloads that server directory
    ''' into its resolved mount folder and writes the returned objects and blob data to the client
    ''' buffer. An exception for one row goes to the RFC message helper, and the loop continues with
    ''' the next row.
    ''' </summary>
    Public Shared Sub DownloadMimesBackground()
        For Each ilr As DTSMimeDirectories.MIMEDIRECTORYRow In msDTSMimes.MIMEDIRECTORY.Rows
            If Not ilr.IsSYNCEDNull AndAlso ilr.SYNCED Then
                Dim lr_blobdata As New RSZW_T_BLOBDATA
                Dim lr_object As New RSZWMD_TX_MIME
                Dim lr_returncode As New BICS_PROV_T_MESSAGE
                Dim ls_foldername As String = MimeResolveDir(ilr)
                Dim ls_exceptiontext As String
                Dim li_exceptionkey As Integer
                ' ServerCall and Free bracket each call; Free sits after the Try block so it is
                ' reached both on success and after a handled exception.
                State.ServerCall("RSWAD.RSWAD_MIME_DOWNLOAD", Nothing)
                Try
                    CommunicationFactory.RSWAD.RSWAD_MIME_DOWNLOAD(" ", ls_foldername, ilr.MIMEDIR, ls_exceptiontext, li_exceptionkey, lr_blobdata, lr_returncode, lr_object)
                    WADRFCMessageDisplay.processRFCResult(lr_returncode, li_exceptionkey, ls_exceptiontext, "RSWAD_MIME_DOWNLOAD")
                    BExCAServices.WriteClientBuffer(lr_object, lr_blobdata, Nothing, Nothing)
                Catch ex As Exception
                    li_exceptionkey = WADRFCMessageDisplay.ProcessRFCException(ex, li_exceptionkey, "RSWAD_MIME_DOWNLOAD")
                End Try
                State.Free()
            End If
        Next
        msDTSMimes.MIMEDIRECTORY.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Calls the download in "FOLDERS" mode for the given root folder, which returns folder entries
    ''' in lr_object instead of file contents. Every returned name that is not already stored
    ''' becomes a new row with an empty mount.
    ''' </summary>
    Public Shared Sub ReloadDirectories()
        If CommunicationFactory.Connected Then
            Dim lr_blobdata As New RSZW_T_BLOBDATA
            Dim lr_object As New RSZWMD_TX_MIME
            Dim ls_adrmode As String = "FOLDERS"
            Dim ls_foldername As String = "SAP/BW/BEx/"
            Dim lr_returncode As New BICS_PROV_T_MESSAGE
            Dim ls_exceptiontext As String
            Dim li_exceptionkey As Integer
            State.ServerCall("RSWAD.RSWAD_MIME_DOWNLOAD", Nothing)
            Try
                CommunicationFactory.RSWAD.RSWAD_MIME_DOWNLOAD(" ", ls_adrmode, ls_foldername, ls_exceptiontext, li_exceptionkey, lr_blobdata, lr_returncode, lr_object)
                WADRFCMessageDisplay.processRFCResult(lr_returncode, li_exceptionkey, ls_exceptiontext, "RSWAD_MIME_DOWNLOAD")
            Catch ex As Exception
                li_exceptionkey = WADRFCMessageDisplay.ProcessRFCException(ex, li_exceptionkey, "RSWAD_MIME_DOWNLOAD")
                Log.Trace.Fail("RFC FAiled: " & ex.Message, "")
            End Try
            State.Free()
            msDTSMimes.MIMEDIRECTORY.AcceptChanges()
            For Each lrmime As RSWAD.RSZWMD_X_MIME In lr_object
                ' Stored rows have lost their leading slash (RectifyMimeDirectoryEntry).
                Dim ls_name As String = lrmime.NAME
                If ls_name.StartsWith("/") Then ls_name = ls_name.Substring(1)
                ' The stripped name is used for the lookup, so "/a/b/" finds a stored "a/b/". The
                ' new row takes the raw name, and RectifyMimeDirectoryEntry strips it the same
                ' way.
                Dim lr_known As DTSMimeDirectories.MIMEDIRECTORYRow = BExCommonData.SelectSingleRow(msDTSMimes.MIMEDIRECTORY, "MIMEDIR = '" & ls_name & "'")
                If lr_known Is Nothing Then
                    RectifyMimeDirectoryEntry(msDTSMimes.MIMEDIRECTORY.AddMIMEDIRECTORYRow(False, lrmime.NAME, "", "", "", "", ""))
                End If
            Next
            msDTSMimes.MIMEDIRECTORY.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' Removes one leading slash, clears the timestamp, stamps the current language and system, and
    ''' then accepts the row so it counts as unchanged rather than added.
    ''' </summary>
    Private Shared Sub RectifyMimeDirectoryEntry(ByVal ilr As DTSMimeDirectories.MIMEDIRECTORYRow)
        If ilr.MIMEDIR.StartsWith("/") Then
            ilr.MIMEDIR = ilr.MIMEDIR.Substring(1)
        End If
        ilr.TMSTMP = ""
        ilr.LANG = WADStatics.CurrentISOLang
        ilr.SYSID = WADStatics.BWSystem
        ilr.AcceptChanges()
    End Sub

    Public Shared Function ResolveURLToFN(ByVal iURL As String) As String
        Return MapMimes(iURL, True)
    End Function

    Public Shared Function ResolveFNToURL(ByVal iFNFull As String) As String
        Return MapMimes(iFNFull, False)
    End Function

    Public Shared Function MapMimes(ByVal iString As String, ByVal iDirectionXML2HTML As Boolean) As String
        If iDirectionXML2HTML Then
            iString = iString.Replace("bwmimerep:///sap/bw/mime/", "file://" & BExFileServices.GetTempPathFN & "bw\MIME\sap\bw\")
        Else
            iString = iString.Replace("file://" & BExFileServices.GetTempPathFN & "bw\MIME\sap\bw\", "bwmimerep:///sap/bw/mime/").Replace("\", "/")
            iString = iString.Replace("%20", " ")
            iString = iString.Replace("file:///" & BExFileServices.GetTempPathFN.Replace("\", "/") & "bw/MIME/sap/bw/", "bwmimerep:///sap/bw/mime/").Replace("\", "/")
        End If
        Return iString
    End Function

    Public Shared Function MimeResolveDir(ByVal lr As DTSMimeDirectories.MIMEDIRECTORYRow) As String
        Return MimeResolveDir(lr.MIMEMOUNT)
    End Function

    ''' <summary>
    ''' Expands %TEMP%, %BEXWAD_METADATADIR% and $WADMDLANG$ when followed by either separator, then
    ''' applies ResolveFilenameSafe, converts slashes to the platform separator and guarantees a
    ''' trailing separator. For example, "%TEMP%/BW/MIME" with temp "C:\T\" becomes "C:\T\BW/MIME"
    ''' before resolution and ends as "C:\T\BW\MIME\".
    ''' </summary>
    Public Shared Function MimeResolveDir(ByVal ls As String) As String
        Dim lsnew As String = ls.Replace("%TEMP%/", BExFileServices.GetTempPathFN)
        lsnew = lsnew.Replace("%TEMP%\", BExFileServices.GetTempPathFN)
        lsnew = lsnew.Replace("%BEXWAD_METADATADIR%/", WADDirectories.WADMDLANG)
        lsnew = lsnew.Replace("%BEXWAD_METADATADIR%\", WADDirectories.WADMDLANG)
        lsnew = lsnew.Replace("$WADMDLANG$/", WADDirectories.WADMDLANG)
        lsnew = lsnew.Replace("$WADMDLANG$\", WADDirectories.WADMDLANG)
        lsnew = BExFileServices.ResolveFilenameSafe(lsnew)
        lsnew = lsnew.Replace("/"c, BExFileServices.cDirSep)
        If Not lsnew.EndsWith(BExFileServices.cDirSep) Then lsnew &= BExFileServices.cDirSep
        Return lsnew
    End Function
    ''' <summary>
    ''' The configured mount point, with "%SYSTEM%" replaced by the current system id.
    ''' </summary>
    Friend Shared ReadOnly Property CurrentSystemMimeRootDir() As String
        Get
            Return PubSettings.AppSettings.MimeSyncSettings.MimeMountPoint.Replace("%SYSTEM%", WADStatics.BWSystem)
        End Get
    End Property


#Region "for compatibility..."
    Public Shared starter As Boolean
#End Region

End Class
