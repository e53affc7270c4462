' Dialog that edits a WADMimeSyncSettings object in place. The caller must set MimeSyncSettings
' before showing the dialog, and that setter copies the values into the embedded settings control.
' OK writes the control values back to the same object and returns DialogResult.OK. Cancel leaves
' the object untouched. Both buttons drop the held reference before closing.
Option Explicit On
Option Strict On


Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.wad.wadconst

Friend Class frmSyncMimeRepositorySyncSettings
	Inherits com.sap.bi.et.wad.ui.Forms.Form
	' Class holding form fields

	Private mMimeSyncSettings As WADMimeSyncSettings

#Region " Standard-Code für Multiuse Forms "

	Public Sub New()
		MyBase.New()

		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
	End Sub

#End Region
	Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

	End Sub

	Private Sub chkDownloadRemove_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDownloadRemove.CheckedChanged

	End Sub

	Public WriteOnly Property MimeSyncSettings() As WADMimeSyncSettings
		Set(ByVal Value As WADMimeSyncSettings)
			mMimeSyncSettings = Value
			' read properties
			ctlSyncSettings.txtSystemList.Text = Value.DownloadSystemList
			ctlSyncSettings.chkDownloadActive.Checked = Value.DownloadActive
			ctlSyncSettings.chkDownloadRemoveFilesAndFolders.Checked = Value.RemoveNonExistentFilesandFolders
			' The count is assigned through Text, but FormToValues reads it back through Value, so
			' the round trip goes through the control's own text parsing.
			ctlSyncSettings.nudEveryNDays.Text = Value.DownloadEveryNDays.ToString
		End Set
	End Property

	Private Sub FormToValues()
		Log.Debug.Assert(Not mMimeSyncSettings Is Nothing, "No information provided", "")
		mMimeSyncSettings.DownloadActive = ctlSyncSettings.chkDownloadActive.Checked
		' Convert.ToInt32 rounds a fractional Decimal to the nearest even integer, so 2.5 becomes
		' 2.
		mMimeSyncSettings.DownloadEveryNDays = Convert.ToInt32(ctlSyncSettings.nudEveryNDays.Value)
		mMimeSyncSettings.DownloadSystemList = ctlSyncSettings.txtSystemList.Text
		mMimeSyncSettings.RemoveNonExistentFilesandFolders = ctlSyncSettings.chkDownloadRemoveFilesAndFolders.Checked
	End Sub
	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
		FormToValues()
		DialogResult = DialogResult.OK
		' The reference is cleared only after FormToValues has copied the values back, so the
		' setter must run again before another OK.
		mMimeSyncSettings = Nothing	' destroy reference
		Close()
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
		DialogResult = DialogResult.Cancel
		mMimeSyncSettings = Nothing	' destroy reference
		Close()
	End Sub
End Class
