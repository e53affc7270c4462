Imports Microsoft.Win32

Namespace Global.com.sap.bi.et.common.BExControls

    ''' <summary>
    ''' RegGetValue compares its mode only with ReadWrite: a call with ReadWrite also keeps the key
    ''' for later writes, and a call with any other value just reads the stored name once.
    ''' </summary>
    Public Class BExControlsConst
        ''' <summary>
        ''' How RegGetValue uses the user's registry.
        ''' </summary>
        Public Enum EnumRegMode
            ''' <summary>Read the stored file name now and store it again whenever it changes.</summary>
            ReadWrite = 3
        End Enum
    End Class

    ''' <summary>
    ''' A text box holding a file name, and a button that browses for the file.
    ''' </summary>
    Public Class BExFileSelectBox
        Inherits System.Windows.Forms.UserControl

        Public Enum BExFileSelectMode
            OpenFile = 0
        End Enum

        ''' <summary>
        ''' Every key is opened below HKEY_CURRENT_USER with this prefix, which ends in a backslash
        ''' so the caller's key joins directly, e.g. "WAD" gives "Software\BExControls\WAD".
        ''' </summary>
        Private Const cRegRoot As String = "Software\BExControls\"

        Private WithEvents mtxtFileName As New System.Windows.Forms.TextBox
        Private WithEvents mbtnBrowse As New System.Windows.Forms.Button
        ''' <summary>
        ''' Stays Nothing until RegGetValue runs in ReadWrite mode; mtxtFileName_TextChanged writes
        ''' to the registry only once it is set.
        ''' </summary>
        Private mRegKey As String
        Private mRegValueName As String

        ''' <summary>Where browsing starts.</summary>
        Public Property Foldername() As String
        ''' <summary>The browse dialog's filter.</summary>
        Public Property Mask() As String
        Public Property Mode() As BExFileSelectMode
        Public Property InitReg() As String
        Public Property ZInitReg() As String

        Public Sub New()
            MyBase.New()
            mbtnBrowse.Text = "..."
            mbtnBrowse.Width = 30
            mbtnBrowse.Dock = System.Windows.Forms.DockStyle.Right
            mtxtFileName.Dock = System.Windows.Forms.DockStyle.Fill
            ' The Fill text box is added before the Right-docked button because docking lays out
            ' later-added controls first; this gives the button its 30 pixels at the right edge
            ' and the text box the rest.
            Controls.Add(mtxtFileName)
            Controls.Add(mbtnBrowse)
        End Sub

        ''' <summary>
        ''' FileName and Text both read and write the inner text box, so setting either one raises
        ''' TextChanged and can store the name in the registry.
        ''' </summary>
        Public Property FileName() As String
            Get
                Return mtxtFileName.Text
            End Get
            Set(ByVal Value As String)
                mtxtFileName.Text = Value
            End Set
        End Property

        Public Overrides Property Text() As String
            Get
                Return mtxtFileName.Text
            End Get
            Set(ByVal Value As String)
                mtxtFileName.Text = Value
            End Set
        End Property

        ''' <summary>
        ''' Shows the file name stored under the user's registry key; in mode ReadWrite every later
        ''' change is stored there again.
        ''' </summary>
        Public Sub RegGetValue(ByVal iKey As String, ByVal iValueName As String, ByVal iMode As BExControlsConst.EnumRegMode)
            ' OpenSubKey returns Nothing for a missing key and opens read-only; when the key or
            ' the value is missing, the current FileName is kept.
            Using lr As RegistryKey = Registry.CurrentUser.OpenSubKey(cRegRoot & iKey)
                If lr IsNot Nothing AndAlso lr.GetValue(iValueName) IsNot Nothing Then
                    ' This raises TextChanged before mRegKey is assigned below, so on a first
                    ' ReadWrite call the loaded name is not written straight back; on a later call
                    ' it goes to the key kept earlier.
                    FileName = lr.GetValue(iValueName).ToString
                End If
            End Using
            If iMode = BExControlsConst.EnumRegMode.ReadWrite Then
                mRegKey = cRegRoot & iKey
                mRegValueName = iValueName
            End If
        End Sub

        Private Sub mtxtFileName_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mtxtFileName.TextChanged
            If mRegKey IsNot Nothing Then
                ' CreateSubKey opens the key for writing and creates it if needed; the whole name
                ' is written again on every change, keystroke by keystroke.
                Using lr As RegistryKey = Registry.CurrentUser.CreateSubKey(mRegKey)
                    lr.SetValue(mRegValueName, FileName)
                End Using
            End If
        End Sub

        Private Sub mbtnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mbtnBrowse.Click
            Using ldlg As New System.Windows.Forms.OpenFileDialog
                ldlg.InitialDirectory = Foldername
                ldlg.Filter = Mask
                ' Only OK replaces the name; a cancelled dialog leaves FileName and the registry
                ' value untouched.
                If ldlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then FileName = ldlg.FileName
            End Using
        End Sub

    End Class

End Namespace
