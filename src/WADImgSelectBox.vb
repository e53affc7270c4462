''' <summary>
''' Image file picker that starts in the default image folder and exposes its selection as a URL.
''' </summary>
Public Class WADImgSelectBox
	Inherits com.sap.bi.et.common.BExControls.BExFileSelectBox

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		MyBase.Mode = com.sap.bi.et.common.BExControls.BExFileSelectBox.BExFileSelectMode.OpenFile
		MyBase.Foldername = WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.IMG)
		Me.Text = WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.IMG)

	End Sub

	''' <summary>
	''' Only the file name is stored, and WADMimeServer converts it to and from a URL on each get
	''' and set.
	''' </summary>
	Public Property URL() As String
		Get
			Return WADMimeServer.ResolveFNToURL(MyBase.FileName)
		End Get
		Set(ByVal Value As String)
			MyBase.FileName = WADMimeServer.ResolveURLToFN(Value)
		End Set
	End Property
End Class
