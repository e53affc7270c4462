' Test form that reads a stylesheet file, hands its path and text to WADStyleSheetServer, and
' shows the server's KnownCSSClassNames in a grid. The path box restores its value from the
' registry on load, and a second button writes the server's style dataset to XML.
Option Strict On
Option Explicit On 

Imports System.IO
Imports System.Xml

Imports com.sap.bi.et.wad.wadconst
Imports com.sap.bi.et.wad.wadservices
Friend Class FormTestStyleSheetParse
	Inherits com.sap.bi.et.wad.ui.Forms.Form

#Region " Windows-Formular-Designer-Generierter Code "

	Public Sub New()
		MyBase.New()

		'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
		InitializeComponent()
	End Sub

#End Region

	Private Sub btnLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoad.Click
		' A missing file is ignored without any message, so the grid keeps its previous contents.
		If File.Exists(Me.txtCSSFN.Text) Then
			Dim sContent As String = com.sap.bi.et.common.BExFileServices.FileToStringFN(txtCSSFN.Text)
			WADStyleSheetServer.LoadStyleSheet(txtCSSFN.Text, sContent)
			Me.DataGrid1.BeginInit()
			Me.DataGrid1.DataSource = WADStyleSheetServer.KnownCSSClassNames
			Me.DataGrid1.EndInit()
			Me.DataGrid1.Refresh()
		End If
	End Sub

	Private Sub FormTestStyleSheetParse_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Me.txtCSSFN.RegGetValue("WADSTYLESHEETTEST", "REGFN", com.sap.bi.et.common.BExControls.BExControlsConst.EnumRegMode.ReadWrite)
		Me.DataGrid1.DataSource = WADStyleSheetServer.KnownCSSClassNames
	End Sub

	Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
		' This is a relative path, so the file is written to the process's current directory.
		WADStyleSheetServer.msDTSStyles.WriteXml("stylesheets.xml")
	End Sub

End Class
