Imports com.sap.bi.et.common.BExSB
Imports com.sap.bi.et.Communication

''' <summary>
''' Does the host program's part: logs on to the stand-in server when WAD_MIME_REPOSITORY names
''' its mime repository folder (offline otherwise), shows the library's status bar messages and
''' opens its screens.
''' </summary>
Public Class MainForm
    Inherits Form

    Private mStatusBar As New StatusBar
    Private WithEvents mbtnSync As New Button With {.Text = "Synchronize mime repository...", .Width = 200, .Top = 40, .Left = 8}
    Private WithEvents mbtnStyleSheet As New Button With {.Text = "Style sheet test...", .Width = 200, .Top = 72, .Left = 8}

    Public Shared Sub Main()
        Dim ls_folder As String = Environment.GetEnvironmentVariable("WAD_MIME_REPOSITORY")
        If Not String.IsNullOrEmpty(ls_folder) Then CommunicationFactory.Logon("LOCAL", ls_folder)
        Application.Run(New MainForm)
    End Sub

    Public Sub New()
        Text = "Mime repository and style sheet services"
        ClientSize = New Drawing.Size(360, 140)
        Controls.Add(New WADImgSelectBox With {.Top = 8, .Left = 8})
        Controls.Add(mbtnSync)
        Controls.Add(mbtnStyleSheet)
        Controls.Add(mStatusBar)
        mStatusBar.Text = If(CommunicationFactory.Connected, "Connected", "Offline")
        AddHandler BExSBMgr.SBMessageChanged, AddressOf ShowSBMessage
    End Sub

    Private Sub ShowSBMessage(ByVal iMsg As BExSBMsg)
        ' The download reports from its own thread.
        BeginInvoke(Sub() mStatusBar.Text = iMsg.Text)
    End Sub

    Private Sub mbtnSync_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnSync.Click
        dlgSyncMimeRepository.Run(Me)
    End Sub

    Private Sub mbtnStyleSheet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnStyleSheet.Click
        Using lrForm As New FormTestStyleSheetParse
            lrForm.ShowDialog(Me)
        End Using
    End Sub

End Class
