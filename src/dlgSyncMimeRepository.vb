' A dialog that shows the shared MIMEDIRECTORY table from WADMimeServer in a grid and in two bound
' text boxes, and lets the user reload the table, download, or open the automatic sync settings.
' On load it points the grid and view at that table, sets the captions, binds the text boxes, and
' enables the server buttons only if CommunicationFactory reports a connection. Run shows a new
' instance modally over a parent form, and Exit returns OK.
Imports com.sap.bi.et.wad.ui.Forms

Public Class dlgSyncMimeRepository
    Inherits com.sap.bi.et.wad.ui.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub InitTexts()
        ' Each caption is looked up by WADText from a text key paired with an English string, and
        ' both transfer buttons keep the leading spaces.
        btnUpload.Text = "       " & wadconst.WADR3Text.WADText("260", "Upload to Server")

        dcoMimeSynced.HeaderText = "X"
        dcoMimesPath.HeaderText = wadconst.WADR3Text.WADText("261", "Mime Repository Path")
        dcoMimesMount.HeaderText = wadconst.WADR3Text.WADText("262", "Mount Directory")
        dcoMimesPrefix.HeaderText = wadconst.WADR3Text.WADText("263", "Mimes Web Prefix")

        btnDownload.Text = "       " & wadconst.WADR3Text.WADText("264", "Download to PC")
        btnEXIT.Text = wadconst.WADR3Text.WADText(wadconst.WADR3Text.cExit, "Exit")

        ToolTip1.SetToolTip(btnEXIT, wadconst.WADR3Text.WADText("265", "Exit This Form"))

        btnConfigureAutomatic.Text = wadconst.WADR3Text.WADText("266", "Configure Automatic")
        ToolTip1.SetToolTip(btnConfigureAutomatic, wadconst.WADR3Text.WADText("267", "Configure Automatic Download"))

        ' Load binds these boxes after InitTexts, so these placeholder texts are replaced by the
        ' current row's values.
        txtMimeDir.Text = "txtMimeDir"
        txtMimeMount.Text = "txtMimeMount"
        Label4.Text = "Mime Path"
        Label5.Text = "Mime Dir"
        txtTimeStamp.Text = "0000"

        Text = "Synchronize Local Mime Repository"
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub dlgSyncMimeRepository_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Swaps the designer's own data set for the shared MIMEDIRECTORY table. The table style
        ' maps by that table name, so the columns still apply.
        ' The grid leaves the view first: else it keeps the first row's tick from the empty set.
        Me.dtg.DataSource = WADMimeServer.msDTSMimes.MIMEDIRECTORY
        Me.dtvDirectories.Table = WADMimeServer.msDTSMimes.MIMEDIRECTORY
        InitTexts()



        ' Both boxes follow the table's current row, so they change as the grid selection moves.
        txtMimeDir.DataBindings.Add(New Binding("Text", WADMimeServer.msDTSMimes.MIMEDIRECTORY, "MIMEDIR"))
        txtMimeMount.DataBindings.Add(New Binding("Text", WADMimeServer.msDTSMimes.MIMEDIRECTORY, "MIMEMOUNT"))


        ' The connection state is read only once here, so the buttons do not follow a later
        ' connect or disconnect.
        btnRefresh.Enabled = com.sap.bi.et.Communication.CommunicationFactory.Connected
        btnUpload.Enabled = com.sap.bi.et.Communication.CommunicationFactory.Connected
        btnDownload.Enabled = com.sap.bi.et.Communication.CommunicationFactory.Connected

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ' The state is checked again at click time because it may have changed since the dialog
        ' loaded.
        If com.sap.bi.et.Communication.CommunicationFactory.Connected Then
            WADMimeServer.ReloadDirectories()
        End If
    End Sub



    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        ' AcceptChanges is called before DownloadMimes, so the table is in that state when the
        ' download begins.
        WADMimeServer.AcceptChanges()
        WADMimeServer.DownloadMimes()
    End Sub

    Private Sub dtg_Navigate(ByVal sender As System.Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dtg.Navigate

    End Sub

    Private Sub dtg_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtg.Resize

        ' The path column takes the width left over after the other three columns. For example, a
        ' 500 grid with prefix 100, tick 20 and mount 150 leaves 230 for the path, which is
        ' applied because it exceeds 25.
        If 25 < dtg.Width - dcoMimesPrefix.Width - dcoMimeSynced.Width - dcoMimesMount.Width Then
            Me.dcoMimesPath.Width = dtg.Width - dcoMimesPrefix.Width - dcoMimeSynced.Width - dcoMimesMount.Width
        Else
            Me.dcoMimesMount.Width = 25
        End If
    End Sub

    Private Sub btnConfigureAutomatic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnConfigureAutomatic.Click
        Dim lr_form As New frmSyncMimeRepositorySyncSettings()
        ' The form gets the settings object held by PubSettings.AppSettings before it is shown.
        lr_form.MimeSyncSettings = wadconst.PubSettings.AppSettings.MimeSyncSettings

        wadconst.WADDialogStarter.ShowDialog(lr_form)
    End Sub

    Private Sub btnEXIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEXIT.Click
        ' Exit hides the form rather than disposing it and reports OK to the code that showed it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Hide()
    End Sub

    Public Overloads Shared Sub Run(ByVal iParentForm As System.Windows.Forms.Form)
        ' A new dialog is built on each call, so Load binds and captions it again every time.
        wadconst.WADDialogStarter.ShowDialog(New dlgSyncMimeRepository(), iParentForm)
    End Sub
End Class
