Partial Class frmSyncMimeRepositorySyncSettings
	Inherits com.sap.bi.et.wad.ui.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents Label3 As com.sap.bi.et.wad.ui.Forms.Label
	Friend WithEvents ctlSyncSettings As ctlSyncMimeRepositorySyncSettings
	Friend WithEvents TextBox4 As com.sap.bi.et.wad.ui.Forms.TextBox
	Friend WithEvents Label2 As com.sap.bi.et.wad.ui.Forms.Label
	Friend WithEvents txtBox As com.sap.bi.et.wad.ui.Forms.TextBox
	Friend WithEvents lblDownloadEveryN As com.sap.bi.et.wad.ui.Forms.Label
	Friend WithEvents txtSystemList As com.sap.bi.et.wad.ui.Forms.TextBox
	Friend WithEvents chkActive As com.sap.bi.et.wad.ui.Forms.CheckBox
	Friend WithEvents btnOK As com.sap.bi.et.wad.ui.Forms.Button
	Friend WithEvents btnCancel As com.sap.bi.et.wad.ui.Forms.Button
	Friend WithEvents chkDownloadRemove As com.sap.bi.et.wad.ui.Forms.CheckBox

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSyncMimeRepositorySyncSettings))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtBox = New com.sap.bi.et.wad.ui.Forms.TextBox
		Me.lblDownloadEveryN = New com.sap.bi.et.wad.ui.Forms.Label
		Me.txtSystemList = New com.sap.bi.et.wad.ui.Forms.TextBox
		Me.Label3 = New com.sap.bi.et.wad.ui.Forms.Label
		Me.ctlSyncSettings = New ctlSyncMimeRepositorySyncSettings
		Me.chkDownloadRemove = New com.sap.bi.et.wad.ui.Forms.CheckBox
		Me.Label2 = New com.sap.bi.et.wad.ui.Forms.Label
		Me.TextBox4 = New com.sap.bi.et.wad.ui.Forms.TextBox
		Me.chkActive = New com.sap.bi.et.wad.ui.Forms.CheckBox
		Me.btnOK = New com.sap.bi.et.wad.ui.Forms.Button
		Me.btnCancel = New com.sap.bi.et.wad.ui.Forms.Button
		Me.ctlSyncSettings.SuspendLayout()
		Me.SuspendLayout()
		'
		'txtBox
		'
		Me.txtBox.Location = New System.Drawing.Point(224, 40)
		Me.txtBox.Name = "txtBox"
		Me.txtBox.Size = New System.Drawing.Size(24, 20)
		Me.txtBox.TabIndex = 6
		Me.txtBox.Text = "10"
		'
		'lblDownloadEveryN
		'
		Me.lblDownloadEveryN.Location = New System.Drawing.Point(8, 40)
		Me.lblDownloadEveryN.Name = "lblDownloadEveryN"
		Me.lblDownloadEveryN.Size = New System.Drawing.Size(144, 22)
		Me.lblDownloadEveryN.TabIndex = 7
		Me.lblDownloadEveryN.Text = "Download every n days"
		Me.lblDownloadEveryN.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'txtSystemList
		'
		Me.txtSystemList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtSystemList.Location = New System.Drawing.Point(224, 72)
		Me.txtSystemList.Name = "txtSystemList"
		Me.txtSystemList.Size = New System.Drawing.Size(256, 20)
		Me.txtSystemList.TabIndex = 11
		Me.txtSystemList.Text = ""
		'
		'Label3
		'
		Me.Label3.Location = New System.Drawing.Point(8, 64)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(216, 32)
		Me.Label3.TabIndex = 12
		Me.Label3.Text = "Download only for Systems (Enter list separated by ; or leave blank for all) "
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ctlSyncSettings
		'
		Me.ctlSyncSettings.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.ctlSyncSettings.Controls.Add(Me.chkDownloadRemove)
		Me.ctlSyncSettings.Controls.Add(Me.Label2)
		Me.ctlSyncSettings.Controls.Add(Me.TextBox4)
		Me.ctlSyncSettings.Controls.Add(Me.chkActive)
		Me.ctlSyncSettings.Controls.Add(Me.txtBox)
		Me.ctlSyncSettings.Controls.Add(Me.txtSystemList)
		Me.ctlSyncSettings.Controls.Add(Me.lblDownloadEveryN)
		Me.ctlSyncSettings.Controls.Add(Me.Label3)
		Me.ctlSyncSettings.Location = New System.Drawing.Point(0, 0)
		Me.ctlSyncSettings.Name = "ctlSyncSettings"
		Me.ctlSyncSettings.Size = New System.Drawing.Size(496, 136)
		Me.ctlSyncSettings.TabIndex = 13
		Me.ctlSyncSettings.TabStop = True
		'
		'chkDownloadRemove
		'
		Me.chkDownloadRemove.Checked = True
		Me.chkDownloadRemove.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chkDownloadRemove.Location = New System.Drawing.Point(224, 16)
		Me.chkDownloadRemove.Name = "chkDownloadRemove"
		Me.chkDownloadRemove.Size = New System.Drawing.Size(232, 24)
		Me.chkDownloadRemove.TabIndex = 17
		Me.chkDownloadRemove.Text = "Remove Files/Folders no longer present"
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(8, 96)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(200, 22)
		Me.Label2.TabIndex = 15
		Me.Label2.Text = "Example:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		'
		'TextBox4
		'
		Me.TextBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TextBox4.BackColor = System.Drawing.SystemColors.Control
		Me.TextBox4.Enabled = False
		Me.TextBox4.Location = New System.Drawing.Point(224, 96)
		Me.TextBox4.Name = "TextBox4"
		Me.TextBox4.Size = New System.Drawing.Size(256, 20)
		Me.TextBox4.TabIndex = 14
		Me.TextBox4.Text = "BWD;BWQ;BWP;SED;SEQ"
		'
		'chkActive
		'
		Me.chkActive.Location = New System.Drawing.Point(8, 16)
		Me.chkActive.Name = "chkActive"
		Me.chkActive.Size = New System.Drawing.Size(96, 22)
		Me.chkActive.TabIndex = 13
		Me.chkActive.Text = "Active"
		'
		'btnOK
		'
		Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnOK.Location = New System.Drawing.Point(320, 144)
		Me.btnOK.Name = "btnOK"
		Me.btnOK.Size = New System.Drawing.Size(88, 24)
		Me.btnOK.TabIndex = 14
		Me.btnOK.Text = "OK"
		'
		'btnCancel
		'
		Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnCancel.Location = New System.Drawing.Point(416, 144)
		Me.btnCancel.Name = "btnCancel"
		Me.btnCancel.Size = New System.Drawing.Size(72, 24)
		Me.btnCancel.TabIndex = 15
		Me.btnCancel.Text = "Cancel"
		'
		'frmSyncMimeRepositorySyncSettings
		'
		Me.AcceptButton = Me.btnOK
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.CancelButton = Me.btnCancel
		Me.ClientSize = New System.Drawing.Size(496, 173)
		Me.Controls.Add(Me.btnCancel)
		Me.Controls.Add(Me.btnOK)
		Me.Controls.Add(Me.ctlSyncSettings)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "frmSyncMimeRepositorySyncSettings"
		Me.Text = "Synchronize Local Mime Repository"
		Me.ctlSyncSettings.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
End Class
