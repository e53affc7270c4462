''' <summary>
''' Holds a file name; URL converts to and from it through WADMimeServer.
''' </summary>
Public Class WADImgSelectBox
	Inherits com.sap.bi.et.common.BExControls.BExFileSelectBox

	''' <summary>
	''' Starts in the default image folder.
	''' </summary>
	Public Sub New()
		MyBase.New()
		InitializeComponent()
		MyBase.Mode = CType(0, com.sap.bi.et.common.BExControls.BExFileSelectBox.BExFileSelectMode)
		MyBase.Foldername = WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.img)
		Me.Text = WADMimeServer.GetDefaultDir(WADMimeServer.EnumMimeType.img)

	End Sub

	Public Property URL() As String
		Get
			Return WADMimeServer.ResolveFNToURL(MyBase.FileName)
		End Get
		Set(ByVal Value As String)
			MyBase.FileName = WADMimeServer.ResolveURLToFN(Value)
		End Set
	End Property
End Class
