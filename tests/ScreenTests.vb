Imports com.sap.bi.et.Communication
Imports com.sap.bi.et.wad.wadconst

Public Class ScreenTests

    ''' <summary>
    ''' Counts through the form's BindingContext for the grid's own DataSource and DataMember, so
    ''' the result is the row count the grid's currency manager sees, and any form hosting the grid
    ''' can be passed.
    ''' </summary>
    Private Shared Function RowCount(ByVal iForm As Form, ByVal iGrid As DataGrid) As Integer
        Return iForm.BindingContext(iGrid.DataSource, iGrid.DataMember).Count
    End Function

    ''' <summary>
    ''' Two runs of the dialog share one owner form: the first is connected and refreshes, selects
    ''' and downloads; the second is disconnected, and Escape closes it.
    ''' </summary>
    <Fact>
    Public Sub SyncDialogListsFollowsRefreshesDownloadsAndExitsWithOK()
        Dim ls_target As String = NewFolder()
        ' With the user copy deleted, the re-run type initialiser leaves only the default row,
        ' which is why the first assertions expect one row showing "SAP/BW/".
        StartMimeServer()
        CommunicationFactory.Logon("TST", NewRepository())
        Dim lrResult As DialogResult
        Using lrOwner As New Form
            lrOwner.Show()
            ' Run opens the dialog modally; DriveModal's timer hands the visible dialog to the
            ' lambda, so the asserts run inside the modal loop.
            DriveModal(Of dlgSyncMimeRepository)(Sub() dlgSyncMimeRepository.Run(lrOwner),
                Sub(lrDlg)
                    Assert.False(lrDlg.btnConfigureAutomatic.Visible)
                    Assert.True(lrDlg.btnRefresh.Enabled AndAlso lrDlg.btnDownload.Enabled)
                    Assert.Equal(1, RowCount(lrDlg, lrDlg.dtg))
                    Assert.Equal("SAP/BW/", lrDlg.txtMimeDir.Text)

                    lrDlg.btnRefresh.PerformClick()
                    Assert.Equal(4, RowCount(lrDlg, lrDlg.dtg))
                    ' The row's index in KnownMimeDirectories is used as the grid row index, which
                    ' holds only while the grid shows the table unsorted and in its own order.
                    Dim lrRow As DTSMimeDirectories.MIMEDIRECTORYRow = WADMimeServer.KnownMimeDirectories.Select("MIMEDIR='SAP/BW/BEx/Icons/'")(0)
                    ' Moving the current row is what updates txtMimeDir, as the next assertion
                    ' checks.
                    lrDlg.dtg.CurrentRowIndex = WADMimeServer.KnownMimeDirectories.Rows.IndexOf(lrRow)
                    Assert.Equal("SAP/BW/BEx/Icons/", lrDlg.txtMimeDir.Text)

                    ' The row is ticked and mounted on the temporary folder before Download, so
                    ' a.gif from the repository's Icons folder is written there.
                    lrRow.SYNCED = True
                    lrRow.MIMEMOUNT = ls_target
                    lrDlg.btnDownload.PerformClick()
                    ' The file is written off the UI thread, so it is polled for rather than
                    ' checked once.
                    Assert.True(WaitForFile(ls_target & "a.gif", "gif"))
                    lrDlg.btnEXIT.PerformClick()
                    lrResult = lrDlg.DialogResult
                End Sub)
            Assert.Equal(DialogResult.OK, lrResult)

            ' Disconnected, both server buttons must be disabled.
            CommunicationFactory.Connected = False
            DriveModal(Of dlgSyncMimeRepository)(Sub() dlgSyncMimeRepository.Run(lrOwner),
                Sub(lrDlg)
                    Assert.False(lrDlg.btnRefresh.Enabled OrElse lrDlg.btnDownload.Enabled)
                    ' Escape pressed in the mount text box, as the message loop hands it on.
                    Dim lrKey As Message = Message.Create(lrDlg.txtMimeMount.Handle, &H100, New IntPtr(Keys.Escape), IntPtr.Zero)
                    ' PreProcessMessage sends the key through the control's pre-processing, as the
                    ' message loop would, so Escape reaches the dialog's own key handling.
                    lrDlg.txtMimeMount.PreProcessMessage(lrKey)
                    Assert.False(lrDlg.Visible)
                    lrResult = lrDlg.DialogResult
                End Sub)
        End Using
        ' Closing with Escape still leaves the result at OK, not Cancel.
        Assert.Equal(DialogResult.OK, lrResult)
    End Sub

    ''' <summary>
    ''' Row 0 starts ticked and row 1 unticked; moving the current cell must neither carry the tick
    ''' over nor clear it.
    ''' </summary>
    <Fact>
    Public Sub SyncDialogKeepsTheFirstRowsTickWhenTheUserMovesToAnotherRow()
        StartMimeServer()
        WADMimeServer.KnownMimeDirectories(0).SYNCED = True
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/", "", "", "", "", "")
        ' Disconnected, the dialog opens without a logon.
        CommunicationFactory.Connected = False
        Using lrOwner As New Form
            lrOwner.Show()
            DriveModal(Of dlgSyncMimeRepository)(Sub() dlgSyncMimeRepository.Run(lrOwner),
                Sub(lrDlg) lrDlg.dtg.CurrentCell = New DataGridCell(1, 1))
        End Using
        Assert.True(WADMimeServer.KnownMimeDirectories(0).SYNCED)
        Assert.False(WADMimeServer.KnownMimeDirectories(1).SYNCED)
    End Sub

    ''' <summary>
    ''' Both passes edit the same settings object, so the final asserts show that only the OK pass
    ''' wrote back.
    ''' </summary>
    <Fact>
    Public Sub SyncSettingsFormShowsTheSettingsAndOnlyOKWritesThemBack()
        Dim lrSettings As New WADMimeSyncSettings With {.DownloadActive = True, .DownloadEveryNDays = 7, .DownloadSystemList = "BWD", .RemoveNonExistentFilesandFolders = False}
        ' Cancel must run first: the second pass re-checks the original values, which would
        ' already be overwritten had OK come first.
        For Each lbOK As Boolean In {False, True}
            Using lrForm As New frmSyncMimeRepositorySyncSettings
                lrForm.MimeSyncSettings = lrSettings
                lrForm.Show()
                With lrForm.ctlSyncSettings
                    Assert.True(.chkDownloadActive.Checked)
                    ' NumericUpDown.Value is a Decimal, hence the D suffix.
                    Assert.Equal(7D, .nudEveryNDays.Value)
                    Assert.Equal("BWD", .txtSystemList.Text)
                    Assert.False(.chkDownloadRemoveFilesAndFolders.Checked)
                    .chkDownloadActive.Checked = False
                    .nudEveryNDays.Value = 14
                    .txtSystemList.Text = "BWQ;BWP"
                    .chkDownloadRemoveFilesAndFolders.Checked = True
                End With
                If lbOK Then lrForm.btnOK.PerformClick() Else lrForm.btnCancel.PerformClick()
            End Using
        Next
        Assert.False(lrSettings.DownloadActive)
        Assert.Equal(14, lrSettings.DownloadEveryNDays)
        Assert.Equal("BWQ;BWP", lrSettings.DownloadSystemList)
        Assert.True(lrSettings.RemoveNonExistentFilesandFolders)
    End Sub

    <Fact>
    Public Sub StyleSheetTestFormLoadsSavesAndRemembersItsFile()
        Dim ls_dir As String = NewFolder()
        Dim ls_css As String = ls_dir & "hint.css"
        WriteFile(ls_css, "span.hint { }")
        Dim ls_currentDir As String = Environment.CurrentDirectory
        Using lrForm As New FormTestStyleSheetParse
            lrForm.Show()
            ' The grid may already hold rows from earlier loads, so counts are taken relative to
            ' this baseline.
            Dim li_rows As Integer = RowCount(lrForm, lrForm.DataGrid1)
            lrForm.txtCSSFN.Text = ls_dir & "nofile.css"
            lrForm.btnLoad.PerformClick()
            ' A missing file adds no rows.
            Assert.Equal(li_rows, RowCount(lrForm, lrForm.DataGrid1))

            lrForm.txtCSSFN.Text = ls_css
            lrForm.btnLoad.PerformClick()
            Assert.Equal(li_rows + 1, RowCount(lrForm, lrForm.DataGrid1))
            ' The one rule "span.hint" adds one row, with the class name in column 2.
            Assert.Equal("hint", lrForm.DataGrid1(li_rows, 2))

            ' Button1 writes stylesheets.xml to the current directory; Finally restores it even if
            ' the click throws, so later tests keep their directory.
            Environment.CurrentDirectory = ls_dir
            Try
                lrForm.Button1.PerformClick()
            Finally
                Environment.CurrentDirectory = ls_currentDir
            End Try
            Assert.Contains("<CSSCLASSNAME>hint</CSSCLASSNAME>", File.ReadAllText(ls_dir & "stylesheets.xml"))
        End Using
        Using lrForm As New FormTestStyleSheetParse
            lrForm.Show()
            ' A fresh form shows the last file loaded, so the name is kept across instances.
            Assert.Equal(ls_css, lrForm.txtCSSFN.Text)
        End Using
    End Sub

    <Fact>
    Public Sub ImageSelectBoxStartsInTheImageFolderBrowsesAndMapsItsUrl()
        Dim ls_icons As String = NewFolder()
        WriteFile(ls_icons & "a.gif", "gif")
        StartMimeServer()
        ' Mapping "SAP/BW/BEx/Icons/" to the new folder is what makes the box start in that
        ' folder.
        WADMimeServer.KnownMimeDirectories.AddMIMEDIRECTORYRow(False, "SAP/BW/BEx/Icons/", ls_icons, "", "", "", "")
        Using lrOwner As New Form, lrBox As New WADImgSelectBox
            Assert.Equal(New Drawing.Size(328, 20), lrBox.Size)
            Assert.Equal(ls_icons, lrBox.Foldername)
            Assert.Equal(ls_icons, lrBox.Text)

            lrOwner.Controls.Add(lrBox)
            lrOwner.Show()
            ' The file name typed into the open dialog, then Open.
            DriveModal(Of Form)(Sub() lrBox.Controls.OfType(Of Button).First.PerformClick(),
                Sub(lrDialog)
                    ' A second to show the folder: Mono's dialog draws its thumbnails on a thread of its own.
                    Dim lrWait As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew
                    Do While lrWait.ElapsedMilliseconds < 1000
                        Application.DoEvents()
                        Threading.Thread.Sleep(10)
                    Loop
                    Dim lrLabel As Label = lrDialog.Controls.OfType(Of Label).First(Function(lr) lr.Text = "File name:")
                    ' The file name box is found as the combo box vertically closest to its label.
                    lrDialog.Controls.OfType(Of ComboBox).OrderBy(Function(lr) Math.Abs(lr.Top - lrLabel.Top)).First.Text = ls_icons & "a.gif"
                    lrDialog.AcceptButton.PerformClick()
                End Sub)
            Assert.Equal(ls_icons & "a.gif", lrBox.FileName)

            ' Resolving the URL to a file name and setting it must give back the same URL.
            lrBox.FileName = WADMimeServer.ResolveURLToFN("bwmimerep:///sap/bw/mime/BEx/Icons/a.gif")
            Assert.Equal("bwmimerep:///sap/bw/mime/BEx/Icons/a.gif", lrBox.URL)
            lrBox.URL = "bwmimerep:///sap/bw/mime/x.gif"
            ' A URL under no mapped folder resolves to a file URL under the temp path's bw\MIME
            ' tree, with backslashes.
            Assert.Equal("file://" & Path.GetTempPath() & "bw\MIME\sap\bw\x.gif", lrBox.Text)
        End Using
    End Sub

End Class
