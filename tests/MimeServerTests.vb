Imports com.sap.bi.et.common
Imports com.sap.bi.et.common.BExSB
Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.wad.wadconst

''' <summary>
''' WADMimeServer, CommunicationFactory and the settings are shared static state, so each test first
''' restarts the mime server instead of relying on what an earlier test left behind.
''' </summary>
Public Class MimeServerTests

    ''' <summary>
    ''' Keeps table order, so an assertion can check both which rows exist and where they are.
    ''' </summary>
    Private Shared Function MimeDirs() As List(Of String)
        Dim lr As New List(Of String)
        For Each lrow As DTSMimeDirectories.MIMEDIRECTORYRow In WADMimeServer.KnownMimeDirectories.Rows
            lr.Add(lrow.MIMEDIR)
        Next
        Return lr
    End Function

    <Fact>
    Public Sub DirectoryListIsSeededStampedWrittenAndReadBack()
        ' Logging on as "TST" before the start is what puts "TST" into the seeded row's SYSID.
        CommunicationFactory.Logon("TST", NewFolder())
        StartMimeServer()
        Dim lr As DTSMimeDirectories.MIMEDIRECTORYRow = WADMimeServer.KnownMimeDirectories(0)
        ' A fresh start seeds exactly one row, whose mount is under %TEMP% and which is stamped
        ' with the current language and system.
        Assert.Equal(1, WADMimeServer.KnownMimeDirectories.Count)
        Assert.Equal("SAP/BW/", lr.MIMEDIR)
        Assert.Equal("%TEMP%/BW/MIME/SAP/BW/", lr.MIMEMOUNT)
        Assert.Equal(WADStatics.CurrentISOLang, lr.LANG)
        Assert.Equal("TST", lr.SYSID)

        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(True, "SAP/BW/BEx/Icons/", "/mnt/icons/", "", "", "", "")
        ' The added row is committed and then the server is restarted with False, so the Icons row
        ' and its SYNCED True have to come back from the stored list.
        WADMimeServer.AcceptChanges()
        StartMimeServer(False)
        Assert.Equal({"SAP/BW/", "SAP/BW/BEx/Icons/"}, MimeDirs())
        Assert.True(WADMimeServer.KnownMimeDirectories(1).SYNCED)
    End Sub

    <Fact>
    Public Sub DefaultDirIsPickedByKeywordAndFallsBackToTheFirstMount()
        StartMimeServer()
        ' These mounts have no trailing slash, so each expected value below gains one; the Scripts
        ' mount uses the $WADMDLANG$ keyword.
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/Scripts/", "$WADMDLANG$/scripts", "", "", "", "")
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/Icons/", "/mnt/icons", "", "", "", "")
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/Images/", "/mnt/images", "", "", "", "")

        ' IMG picks the Icons row and SCRIPT the Scripts row, but no row matches CSS, so it falls
        ' back to the first mount, the seeded one with %TEMP% resolved.
        Assert.Equal("/mnt/icons/", WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.IMG))
        Assert.Equal(WADDirectories.WADMDLANG & "scripts/", WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.SCRIPT))
        Assert.Equal(Path.GetTempPath() & "BW/MIME/SAP/BW/", WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.CSS))

        WADMimeServer.KnownMimeDirectories.Clear()
        ' With no rows at all there is no mount to fall back to, and the result is Nothing.
        Assert.Null(WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.CSS))
    End Sub

    <Fact>
    Public Sub MimeResolveDirExpandsEachPlaceholderAndEndsWithTheSeparator()
        ' The backslash after the placeholder comes out as "/" and a final "/" is appended, e.g.
        ' "%TEMP%\BW/MIME" gives temp folder & "BW/MIME/".
        Assert.Equal(Path.GetTempPath() & "BW/MIME/", WADMimeServer.MimeResolveDir("%TEMP%\BW/MIME"))
        Assert.Equal(WADDirectories.WADMDLANG & "css/", WADMimeServer.MimeResolveDir("%BEXWAD_METADATADIR%\css/"))
        Assert.Equal(Environment.GetEnvironmentVariable("APPDATA") & "/x/", WADMimeServer.MimeResolveDir("%APPDATA%/x"))
        ' An unknown placeholder stays as written; only the trailing separator is added.
        Assert.Equal("%UNSET_IN_TESTS%/", WADMimeServer.MimeResolveDir("%UNSET_IN_TESTS%"))
    End Sub

    <Fact>
    Public Sub MapMimesMapsMimeUrlsToTempFilesAndBack()
        StartMimeServer()
        Dim ls_file As String = "file://" & Path.GetTempPath() & "bw\MIME\sap\bw\BEx/Icons/a.gif"
        Dim lrMap As WADMimeSyncSettings.DelegMapMimes = PubSettings.AppSettings.MimeSyncSettings.MapMimes
        Assert.Equal(ls_file, lrMap("bwmimerep:///sap/bw/mime/BEx/Icons/a.gif", True))
        Assert.Equal("bwmimerep:///sap/bw/mime/BEx/Icons/a b.gif", lrMap(ls_file.Replace("a.gif", "a%20b.gif"), False))
        Assert.Equal("bwmimerep:///sap/bw/mime/x.css", WADMimeServer.ResolveFNToURL(WADMimeServer.ResolveURLToFN("bwmimerep:///sap/bw/mime/x.css")))
    End Sub

    <Fact>
    Public Sub ReloadDirectoriesAddsNewServerFoldersOnceAndKeepsKnownRows()
        StartMimeServer()
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(True, "SAP/BW/BEx/Icons/", "/mnt/icons/", "", "", "", "")
        CommunicationFactory.Connected = False
        ' While offline the reload leaves the list alone, so it still holds the seeded row and the
        ' added one.
        WADMimeServer.ReloadDirectories()
        Assert.Equal(2, WADMimeServer.KnownMimeDirectories.Count)

        CommunicationFactory.Logon("TST", NewRepository())
        WADMimeServer.ReloadDirectories()
        ' Reloading twice checks that each server folder is added only once; new rows come in
        ' unsynchronised, and the known Icons row keeps SYNCED True, index 1 and its mount.
        WADMimeServer.ReloadDirectories()
        Dim lrDirs As List(Of String) = MimeDirs()
        lrDirs.Sort()
        Assert.Equal({"SAP/BW/", "SAP/BW/BEx/Icons/", "SAP/BW/BEx/StyleSheets/", "SAP/BW/BEx/StyleSheets/sub/"}, lrDirs)
        For Each lr As DTSMimeDirectories.MIMEDIRECTORYRow In WADMimeServer.KnownMimeDirectories.Rows
            Assert.Equal(lr.MIMEDIR = "SAP/BW/BEx/Icons/", lr.SYNCED)
        Next
        Assert.Equal("/mnt/icons/", WADMimeServer.KnownMimeDirectories(1).MIMEMOUNT)
    End Sub

    <Fact>
    Public Sub DownloadMimesWritesEachSynchronisedFolderAndGoesOnPastAMissingOne()
        Dim ls_target As String = NewFolder()
        Dim lrMessages As New List(Of String)
        ' The download reports its messages from another thread, so the list is locked both here
        ' and where the test reads it.
        Dim lrHandler As BExSBMgr.SBMessageChangedEventHandler = Sub(iMsg)
                                                                   SyncLock lrMessages
                                                                       lrMessages.Add(iMsg.Text)
                                                                   End SyncLock
                                                               End Sub
        StartMimeServer()
        WADMimeServer.KnownMimeDirectories.Clear()
        ' A synchronised folder the server lacks is listed first, an unsynchronised Icons folder
        ' second and the real StyleSheets folder last.
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(True, "SAP/BW/Missing/", ls_target & "missing", "", "", "", "")
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/Icons/", ls_target & "icons", "", "", "", "")
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(True, "SAP/BW/BEx/StyleSheets/", ls_target & "css", "", "", "", "")

        AddHandler BExSBMgr.SBMessageChanged, lrHandler
        Try
            CommunicationFactory.Connected = False
            WADMimeServer.DownloadMimes()
            ' An offline download posts no message at all.
            Assert.Empty(lrMessages)
            CommunicationFactory.Logon("TST", NewRepository())
            WADMimeServer.DownloadMimes()
            ' The file is waited for because the download runs on its own thread.
            Assert.True(WaitForFile(ls_target & "css/sub/c.css", ".c {}"))
        Finally
            RemoveHandler BExSBMgr.SBMessageChanged, lrHandler
        End Try
        Assert.Equal(".b {}", File.ReadAllText(ls_target & "css/b.css"))
        ' Only "css" was created: the missing folder fails before anything is written, and the
        ' unsynchronised Icons folder is skipped.
        Assert.Equal({"css"}, Directory.GetDirectories(ls_target).Select(Function(ls) Path.GetFileName(ls)))
        SyncLock lrMessages
            Assert.Contains("Download of mime directory has been started", lrMessages)
            ' The error for the missing folder reaches the status bar, and the download still goes
            ' on to the folders after it.
            Assert.Contains(lrMessages, Function(ls) ls.Contains("SAP/BW/Missing/"))
        End SyncLock
    End Sub

End Class
