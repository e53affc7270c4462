<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ctlSyncMimeRepositorySyncSettings
    Inherits com.sap.bi.et.wad.ui.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As com.sap.bi.et.wad.ui.Forms.Label
    Friend WithEvents GroupBox1 As com.sap.bi.et.wad.ui.Forms.GroupBox
    Friend WithEvents TextBox4 As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents Label2 As com.sap.bi.et.wad.ui.Forms.Label
    Friend WithEvents lblDownloadEveryN As com.sap.bi.et.wad.ui.Forms.Label
    Friend WithEvents txtSystemList As com.sap.bi.et.wad.ui.Forms.TextBox
    Friend WithEvents nudEveryNDays As com.sap.bi.et.wad.ui.Forms.NumericUpDown
    Friend WithEvents chkDownloadRemoveFilesAndFolders As com.sap.bi.et.wad.ui.Forms.CheckBox
    Friend WithEvents chkDownloadActive As com.sap.bi.et.wad.ui.Forms.CheckBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.nudEveryNDays = New com.sap.bi.et.wad.ui.Forms.NumericUpDown()
        Me.lblDownloadEveryN = New com.sap.bi.et.wad.ui.Forms.Label()
        Me.txtSystemList = New com.sap.bi.et.wad.ui.Forms.TextBox()
        Me.Label3 = New com.sap.bi.et.wad.ui.Forms.Label()
        Me.GroupBox1 = New com.sap.bi.et.wad.ui.Forms.GroupBox()
        Me.chkDownloadRemoveFilesAndFolders = New com.sap.bi.et.wad.ui.Forms.CheckBox()
        Me.Label2 = New com.sap.bi.et.wad.ui.Forms.Label()
        Me.TextBox4 = New com.sap.bi.et.wad.ui.Forms.TextBox()
        Me.chkDownloadActive = New com.sap.bi.et.wad.ui.Forms.CheckBox()
        CType(Me.nudEveryNDays, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'nudEveryNDays
        '
        Me.nudEveryNDays.Location = New System.Drawing.Point(224, 40)
        Me.nudEveryNDays.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudEveryNDays.Name = "nudEveryNDays"
        Me.nudEveryNDays.Size = New System.Drawing.Size(40, 20)
        Me.nudEveryNDays.TabIndex = 6
        Me.nudEveryNDays.Value = New Decimal(New Integer() {30, 0, 0, 0})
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
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.chkDownloadRemoveFilesAndFolders)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.TextBox4)
        Me.GroupBox1.Controls.Add(Me.chkDownloadActive)
        Me.GroupBox1.Controls.Add(Me.nudEveryNDays)
        Me.GroupBox1.Controls.Add(Me.txtSystemList)
        Me.GroupBox1.Controls.Add(Me.lblDownloadEveryN)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 5)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(496, 123)
        Me.GroupBox1.TabIndex = 13
        Me.GroupBox1.TabStop = True
        Me.GroupBox1.Text = "Automatic Mime Repository Synchronization Every (n) Days "
        '
        'chkDownloadRemoveFilesAndFolders
        '
        Me.chkDownloadRemoveFilesAndFolders.Checked = True
        Me.chkDownloadRemoveFilesAndFolders.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDownloadRemoveFilesAndFolders.Location = New System.Drawing.Point(224, 16)
        Me.chkDownloadRemoveFilesAndFolders.Name = "chkDownloadRemoveFilesAndFolders"
        Me.chkDownloadRemoveFilesAndFolders.Size = New System.Drawing.Size(232, 24)
        Me.chkDownloadRemoveFilesAndFolders.TabIndex = 17
        Me.chkDownloadRemoveFilesAndFolders.Text = "Remove Files/Folders no longer present"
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
        'chkDownloadActive
        '
        Me.chkDownloadActive.Location = New System.Drawing.Point(8, 16)
        Me.chkDownloadActive.Name = "chkDownloadActive"
        Me.chkDownloadActive.Size = New System.Drawing.Size(68, 22)
        Me.chkDownloadActive.TabIndex = 13
        Me.chkDownloadActive.Text = "Active"
        '
        'ctlSyncMimeRepositorySyncSettings
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctlSyncMimeRepositorySyncSettings"
        Me.Size = New System.Drawing.Size(496, 136)
        CType(Me.nudEveryNDays, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
