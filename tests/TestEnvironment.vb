Imports com.sap.bi.et.common
Imports com.sap.bi.et.wad.wadconst

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Run the tests with HOME, TMPDIR and APPDATA pointing at a fresh temporary folder (README).
''' </summary>
Friend Module TestEnvironment

    ''' <summary>
    ''' Starts the mime server as a new process would: the type initialiser runs again and reads
    ''' the user copy of the directory list, or seeds the default row if there is none.
    ''' </summary>
    Friend Sub StartMimeServer(Optional ByVal iDeleteUserCopy As Boolean = True)
        If iDeleteUserCopy Then File.Delete(BExFileServices.ResolveFilename(Resources.DTSMimeDirectoriesUSER))
        GetType(WADMimeServer).TypeInitializer.Invoke(Nothing, Nothing)
    End Sub

    Friend Function NewFolder() As String
        Dim ls As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N")) & Path.DirectorySeparatorChar
        Directory.CreateDirectory(ls)
        Return ls
    End Function

    ''' <summary>
    ''' A repository for the stand-in server: folders Icons and StyleSheets (with sub) below
    ''' SAP/BW/BEx/, each with a file.
    ''' </summary>
    Friend Function NewRepository() As String
        Dim ls As String = NewFolder()
        WriteFile(ls & "SAP/BW/BEx/Icons/a.gif", "gif")
        WriteFile(ls & "SAP/BW/BEx/StyleSheets/b.css", ".b {}")
        WriteFile(ls & "SAP/BW/BEx/StyleSheets/sub/c.css", ".c {}")
        Return ls
    End Function

    Friend Sub WriteFile(ByVal iFN As String, ByVal iContent As String)
        Directory.CreateDirectory(Path.GetDirectoryName(iFN))
        File.WriteAllText(iFN, iContent)
    End Sub

    ''' <summary>
    ''' Waits up to ten seconds for a file that another thread writes.
    ''' </summary>
    Friend Function WaitForFile(ByVal iFN As String, ByVal iContent As String) As Boolean
        For li As Integer = 1 To 100
            Try
                If File.Exists(iFN) AndAlso File.ReadAllText(iFN) = iContent Then Return True
            Catch ex As IOException
            End Try
            Threading.Thread.Sleep(100)
        Next
        Return False
    End Function

    ''' <summary>
    ''' Runs iShow, which opens a modal T, and drives that form with iDrive once it is shown;
    ''' the form is closed afterwards if iDrive left it open, and iDrive's failure is raised.
    ''' </summary>
    Friend Sub DriveModal(Of T As Form)(ByVal iShow As Action, ByVal iDrive As Action(Of T))
        Dim lrFailure As Exception = Nothing
        Using lrTimer As New Timer With {.Interval = 50}
            AddHandler lrTimer.Tick, Sub()
                                         Dim lrForm As T = Application.OpenForms.OfType(Of T).LastOrDefault(Function(lr) lr.Visible)
                                         If lrForm Is Nothing Then Return
                                         lrTimer.Stop()
                                         Try
                                             iDrive(lrForm)
                                         Catch ex As Exception
                                             lrFailure = ex
                                         End Try
                                         If lrForm.Visible AndAlso lrForm.DialogResult = DialogResult.None Then lrForm.Close()
                                     End Sub
            lrTimer.Start()
            iShow()
        End Using
        If lrFailure IsNot Nothing Then Throw New Exception(lrFailure.Message, lrFailure)
    End Sub

End Module
