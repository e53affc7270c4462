Partial Class dlgSyncMimeRepository
    Inherits com.sap.bi.et.wad.ui.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents btnUpload As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnDownload As com.sap.bi.et.wad.ui.Forms.Button

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents dtg As com.sap.bi.et.wad.ui.Forms.DataGrid
    Friend WithEvents DtsMimeDirectories1 As com.sap.bi.et.wad.WADStyleSheetServices.DTSMimeDirectories
    Friend WithEvents dtvDirectories As System.Data.DataView
    Friend WithEvents dgsMimes As com.sap.bi.et.wad.ui.Forms.DataGridTableStyle
    Friend WithEvents dcoMimesPath As com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoMimeSynced As com.sap.bi.et.wad.ui.Forms.DataGridBoolColumn
    Friend WithEvents dcoMimesMount As com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents dcoMimesPrefix As com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn
    Friend WithEvents txtMimeDir As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents txtMimeMount As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents Label4 As com.sap.bi.et.wad.ui.Forms.Label
    Friend WithEvents Label5 As com.sap.bi.et.wad.ui.Forms.Label
    Friend WithEvents btnRefresh As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents txtTimeStamp As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents btnEXIT As com.sap.bi.et.wad.ui.Forms.Button
    Friend WithEvents btnConfigureAutomatic As com.sap.bi.et.wad.ui.Forms.Button

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(dlgSyncMimeRepository))

        Me.btnUpload = New com.sap.bi.et.wad.ui.Forms.Button()
        Me.dtg = New com.sap.bi.et.wad.ui.Forms.DataGrid
        Me.dtvDirectories = New System.Data.DataView()
        Me.DtsMimeDirectories1 = New com.sap.bi.et.wad.WADStyleSheetServices.DTSMimeDirectories()
        Me.dgsMimes = New com.sap.bi.et.wad.ui.Forms.DataGridTableStyle()
        Me.dcoMimeSynced = New com.sap.bi.et.wad.ui.Forms.DataGridBoolColumn()
        Me.dcoMimesPath = New com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.dcoMimesMount = New com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.dcoMimesPrefix = New com.sap.bi.et.wad.ui.Forms.DataGridTextBoxColumn()
        Me.btnDownload = New com.sap.bi.et.wad.ui.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnEXIT = New com.sap.bi.et.wad.ui.Forms.Button()
        Me.btnConfigureAutomatic = New com.sap.bi.et.wad.ui.Forms.Button
        Me.txtMimeDir = New com.sap.bi.et.wad.ui.Forms.TextBox()
        Me.txtMimeMount = New com.sap.bi.et.wad.ui.Forms.TextBox()
        Me.Label4 = New com.sap.bi.et.wad.ui.Forms.Label()
        Me.Label5 = New com.sap.bi.et.wad.ui.Forms.Label()
        Me.btnRefresh = New com.sap.bi.et.wad.ui.Forms.Button()
        Me.txtTimeStamp = New com.sap.bi.et.wad.ui.Forms.TextBox()
        CType(Me.dtg, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtvDirectories, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DtsMimeDirectories1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnUpload
        '
        Me.btnUpload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnUpload.Image = CType(resources.GetObject("btnUpload.Image"), System.Drawing.Image)
        Me.btnUpload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUpload.Location = New System.Drawing.Point(288, 256)
        Me.btnUpload.Name = "btnUpload"
        Me.btnUpload.Size = New System.Drawing.Size(128, 24)
        Me.btnUpload.TabIndex = 2
        Me.btnUpload.Text = "       Upload to Server"
        Me.btnUpload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.btnUpload, "Requires Gui Installation and Relogon! ")
        Me.btnUpload.Visible = False
        '
        'dtg
        '
        Me.dtg.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtg.CaptionVisible = False
        Me.dtg.DataMember = ""
        Me.dtg.DataSource = Me.dtvDirectories
        Me.dtg.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dtg.Location = New System.Drawing.Point(0, 0)
        Me.dtg.Name = "dtg"
        Me.dtg.Size = New System.Drawing.Size(680, 240)
        Me.dtg.TabIndex = 3
        Me.dtg.TableStyles.AddRange(New System.Windows.Forms.DataGridTableStyle() {Me.dgsMimes})
        '
        'dtvDirectories
        '
        Me.dtvDirectories.Table = Me.DtsMimeDirectories1.MIMEDIRECTORY
        '
        'DtsMimeDirectories1
        '
        Me.DtsMimeDirectories1.DataSetName = "DTSMimeDirectories"
        Me.DtsMimeDirectories1.Locale = New System.Globalization.CultureInfo("en-US")
        '
        'dgsMimes
        '
        Me.dgsMimes.DataGrid = Me.dtg
        Me.dgsMimes.GridColumnStyles.AddRange(New System.Windows.Forms.DataGridColumnStyle() {Me.dcoMimeSynced, Me.dcoMimesPath, Me.dcoMimesMount, Me.dcoMimesPrefix})
        Me.dgsMimes.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.dgsMimes.MappingName = "MIMEDIRECTORY"
        '
        'dcoMimeSynced
        '
        Me.dcoMimeSynced.FalseValue = CType(False, Object)
        Me.dcoMimeSynced.HeaderText = "X"
        Me.dcoMimeSynced.MappingName = "SYNCED"
        Me.dcoMimeSynced.NullValue = CType("False", Object)
        Me.dcoMimeSynced.TrueValue = CType(True, Object)
        Me.dcoMimeSynced.Width = 25
        '
        'dcoMimesPath
        '
        Me.dcoMimesPath.Format = ""
        Me.dcoMimesPath.FormatInfo = Nothing
        Me.dcoMimesPath.HeaderText = "Mime Repository Path"
        Me.dcoMimesPath.MappingName = "MIMEDIR"
        Me.dcoMimesPath.Width = 430
        '
        'dcoMimesMount
        '
        Me.dcoMimesMount.Format = ""
        Me.dcoMimesMount.FormatInfo = Nothing
        Me.dcoMimesMount.HeaderText = "Mount Directory"
        Me.dcoMimesMount.MappingName = "MIMEMOUNT"
        Me.dcoMimesMount.Width = 125
        '
        'dcoMimesPrefix
        '
        Me.dcoMimesPrefix.Format = ""
        Me.dcoMimesPrefix.FormatInfo = Nothing
        Me.dcoMimesPrefix.HeaderText = "Mimes Web Prefix"
        Me.dcoMimesPrefix.MappingName = "WEBPREFIX"
        Me.dcoMimesPrefix.Width = 125
        '
        'btnDownload
        '
        Me.btnDownload.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDownload.Image = CType(resources.GetObject("btnDownload.Image"), System.Drawing.Image)
        Me.btnDownload.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDownload.Location = New System.Drawing.Point(432, 256)
        Me.btnDownload.Name = "btnDownload"
        Me.btnDownload.Size = New System.Drawing.Size(128, 24)
        Me.btnDownload.TabIndex = 4
        Me.btnDownload.Text = "       Download to PC"
        Me.btnDownload.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEXIT
        '
        Me.btnEXIT.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnEXIT.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnEXIT.Location = New System.Drawing.Point(576, 256)
        Me.btnEXIT.Name = "btnEXIT"
        Me.btnEXIT.Size = New System.Drawing.Size(96, 24)
        Me.btnEXIT.TabIndex = 20
        Me.btnEXIT.Text = "Exit"
        Me.ToolTip1.SetToolTip(Me.btnEXIT, "Exit This Form")
        '
        'btnConfigureAutomatic
        '
        Me.btnConfigureAutomatic.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnConfigureAutomatic.Image = CType(resources.GetObject("btnConfigureAutomatic.Image"), System.Drawing.Image)
        Me.btnConfigureAutomatic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfigureAutomatic.Location = New System.Drawing.Point(8, 256)
        Me.btnConfigureAutomatic.Name = "btnConfigureAutomatic"
        Me.btnConfigureAutomatic.Size = New System.Drawing.Size(144, 24)
        Me.btnConfigureAutomatic.TabIndex = 21
        Me.btnConfigureAutomatic.Text = "Configure Automatic"
        Me.btnConfigureAutomatic.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnConfigureAutomatic, "Configure Automatic Download")
        Me.btnConfigureAutomatic.Visible = False
        '
        'txtMimeDir
        '
        Me.txtMimeDir.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMimeDir.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.txtMimeDir.Enabled = False
        Me.txtMimeDir.Location = New System.Drawing.Point(80, 184)
        Me.txtMimeDir.Name = "txtMimeDir"
        Me.txtMimeDir.Size = New System.Drawing.Size(416, 20)
        Me.txtMimeDir.TabIndex = 14
        Me.txtMimeDir.Text = "txtMimeDir"
        '
        'txtMimeMount
        '
        Me.txtMimeMount.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMimeMount.Location = New System.Drawing.Point(80, 160)
        Me.txtMimeMount.Name = "txtMimeMount"
        Me.txtMimeMount.Size = New System.Drawing.Size(416, 20)
        Me.txtMimeMount.TabIndex = 15
        Me.txtMimeMount.Text = "txtMimeMount"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.Location = New System.Drawing.Point(8, 160)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Mime Path"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.Location = New System.Drawing.Point(8, 176)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 24)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "Mime Dir"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = CType(resources.GetObject("btnRefresh.Image"), System.Drawing.Image)
        Me.btnRefresh.Location = New System.Drawing.Point(2, 2)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(36, 19)
        Me.btnRefresh.TabIndex = 18
        Me.btnRefresh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTimeStamp
        '
        Me.txtTimeStamp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTimeStamp.BackColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.txtTimeStamp.Enabled = False
        Me.txtTimeStamp.Location = New System.Drawing.Point(520, 184)
        Me.txtTimeStamp.Name = "txtTimeStamp"
        Me.txtTimeStamp.Size = New System.Drawing.Size(152, 20)
        Me.txtTimeStamp.TabIndex = 19
        Me.txtTimeStamp.Text = "0000"
        '
        'dlgSyncMimeRepository
        '
        Me.AcceptButton = Me.btnEXIT
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.btnEXIT
        Me.ClientSize = New System.Drawing.Size(680, 285)
        Me.Controls.Add(Me.btnConfigureAutomatic)
        Me.Controls.Add(Me.btnEXIT)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.btnDownload)
        Me.Controls.Add(Me.btnUpload)
        Me.Controls.Add(Me.dtg)
        Me.Controls.Add(Me.txtTimeStamp)
        Me.Controls.Add(Me.txtMimeMount)
        Me.Controls.Add(Me.txtMimeDir)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "dlgSyncMimeRepository"
        Me.Text = "Synchronize Local Mime Repository"
        CType(Me.dtg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtvDirectories, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DtsMimeDirectories1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
