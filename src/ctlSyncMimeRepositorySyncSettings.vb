' A user control built on the imported Forms library's UserControl, whose constructor lays out its
' designer-defined controls, among them the chkDownloadRemoveFilesAndFolders check box.
Imports com.sap.bi.et.wad.ui.Forms

Public Class ctlSyncMimeRepositorySyncSettings
    Inherits com.sap.bi.et.wad.ui.Forms.UserControl

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region


    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' The Handles clause runs this each time that check box is ticked or cleared.
    ''' </summary>
    Private Sub chkDownloadRemoveFilesAndFolders_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDownloadRemoveFilesAndFolders.CheckedChanged

    End Sub

End Class
