Partial Class FormTestStyleSheetParse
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

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.DataGrid1 = New com.sap.bi.et.wad.ui.Forms.DataGrid
		Me.Button1 = New com.sap.bi.et.wad.ui.Forms.Button
		Me.txtCSSFN = New com.sap.bi.et.common.BExControls.BExFileSelectBox
		Me.btnLoad = New com.sap.bi.et.wad.ui.Forms.Button
		CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'DataGrid1
		'
		Me.DataGrid1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
					Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
		Me.DataGrid1.DataMember = ""
		Me.DataGrid1.HeaderForeColor = System.Drawing.SystemColors.ControlText
		Me.DataGrid1.Location = New System.Drawing.Point(5, 37)
		Me.DataGrid1.Name = "DataGrid1"
		Me.DataGrid1.Size = New System.Drawing.Size(468, 166)
		Me.DataGrid1.TabIndex = 0
		'
		'Button1
		'
		Me.Button1.Location = New System.Drawing.Point(9, 212)
		Me.Button1.Name = "Button1"
		Me.Button1.TabIndex = 1
		Me.Button1.Text = "Save"
		'
		'txtCSSFN
		'
		Me.txtCSSFN.FileName = "C:\"
		Me.txtCSSFN.Foldername = Nothing
		Me.txtCSSFN.InitReg = "C:\"
		Me.txtCSSFN.Location = New System.Drawing.Point(9, 5)
		Me.txtCSSFN.Mask = "All Files(*.*)|*.*"
		Me.txtCSSFN.Mode = com.sap.bi.et.common.BExControls.BExFileSelectBox.BExFileSelectMode.OpenFile
		Me.txtCSSFN.Name = "txtCSSFN"
		Me.txtCSSFN.Size = New System.Drawing.Size(343, 20)
		Me.txtCSSFN.TabIndex = 2
		Me.txtCSSFN.ZInitReg = "C:\"
		'
		'btnLoad
		'
		Me.btnLoad.Location = New System.Drawing.Point(369, 4)
		Me.btnLoad.Name = "btnLoad"
		Me.btnLoad.TabIndex = 3
		Me.btnLoad.Text = "Load"
		'
		'FormTestStyleSheetParse
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(475, 250)
		Me.Controls.Add(Me.btnLoad)
		Me.Controls.Add(Me.txtCSSFN)
		Me.Controls.Add(Me.Button1)
		Me.Controls.Add(Me.DataGrid1)
		Me.Name = "FormTestStyleSheetParse"
		Me.Text = "FormTestStylesheetParse"
		CType(Me.DataGrid1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents DataGrid1 As com.sap.bi.et.wad.ui.Forms.DataGrid
	Friend WithEvents Button1 As com.sap.bi.et.wad.ui.Forms.Button
	Friend WithEvents txtCSSFN As com.sap.bi.et.common.BExControls.BExFileSelectBox
	Friend WithEvents btnLoad As com.sap.bi.et.wad.ui.Forms.Button
	Friend WithEvents DtsStyleSheets1 As DTSStyleSheets
End Class
