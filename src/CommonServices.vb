Imports System.IO
Imports System.Xml
Imports com.sap.bi.et.Communication.RSWAD

Namespace Global.com.sap.bi.et.common

    ''' <summary>
    ''' Queries that use prefix h match elements in the XHTML namespace, e.g. "//h:link"; unprefixed
    ''' names would only match elements with no namespace.
    ''' </summary>
    Public Class BINamespaceManager
        ''' <summary>
        ''' Prefix h stands for the XHTML namespace.
        ''' </summary>
        Public Shared ReadOnly xmlnsmgr As XmlNamespaceManager = CreateNamespaceManager()

        ''' <summary>
        ''' The shared field initializer runs this once, so every user gets the same manager and its
        ''' own NameTable.
        ''' </summary>
        Private Shared Function CreateNamespaceManager() As XmlNamespaceManager
            Dim lr As New XmlNamespaceManager(New NameTable)
            lr.AddNamespace("h", "http://www.w3.org/1999/xhtml")
            Return lr
        End Function
    End Class

    Public Class BExCAServices
        ''' <summary>
        ''' Writes each downloaded object's content to its local file name, creating its folder.
        ''' </summary>
        Public Shared Sub WriteClientBuffer(ByVal iObjects As RSZWMD_TX_MIME, ByVal iBlobData As RSZW_T_BLOBDATA, ByVal iReserved1 As Object, ByVal iReserved2 As Object)
            ' Objects and blobs are paired by index, so iBlobData needs at least as many entries
            ' as iObjects; CreateDirectory does nothing for an existing folder, and WriteAllBytes
            ' overwrites an existing file.
            For li As Integer = 0 To iObjects.Count - 1
                Directory.CreateDirectory(Path.GetDirectoryName(iObjects(li).NAME))
                File.WriteAllBytes(iObjects(li).NAME, iBlobData(li))
            Next
        End Sub
    End Class

End Namespace

Namespace Global.com.sap.bi.et.common.appl

    ''' <summary>
    ''' The program's log, written to System.Diagnostics.Trace.
    ''' </summary>
    Public Class Log
        Public Class Debug
            ''' <summary>
            ''' ToString includes the exception type, message and stack trace; the line is written
            ''' under the category "Exception".
            ''' </summary>
            Public Shared Sub Exception(ByVal iText As String, ByVal iException As System.Exception)
                System.Diagnostics.Trace.WriteLine(iText & ": " & iException.ToString, "Exception")
            End Sub

            ''' <summary>
            ''' Writes only when the condition is False and never throws, so execution always goes
            ''' on.
            ''' </summary>
            Public Shared Sub Assert(ByVal iCondition As Boolean, ByVal iText As String, ByVal iDetail As String)
                If Not iCondition Then System.Diagnostics.Trace.WriteLine(iText & " " & iDetail, "Assert")
            End Sub
        End Class

        Public Class Trace
            ''' <summary>
            ''' Always writes under the category "Fail" and, unlike Trace.Fail, never throws.
            ''' </summary>
            Public Shared Sub Fail(ByVal iText As String, ByVal iDetail As String)
                System.Diagnostics.Trace.WriteLine(iText & " " & iDetail, "Fail")
            End Sub
        End Class
    End Class

End Namespace

Namespace Global.com.sap.bi.et.common.BExSB

    ''' <summary>
    ''' Set once in the constructor and read-only afterwards, so a message handed to handlers cannot
    ''' change later.
    ''' </summary>
    Public Class BExSBMsg
        Public Enum EnumBEXSBState
            Progressing
            Failed
        End Enum

        Public ReadOnly State As EnumBEXSBState
        Public ReadOnly Text As String

        Public Sub New(ByVal iState As EnumBEXSBState, ByVal iText As String)
            State = iState
            Text = iText
        End Sub
    End Class

    ''' <summary>
    ''' Keeps the status bar's message; the host shows it when SBMessageChanged is raised.
    ''' </summary>
    Public Class BExSBMgr
        ''' <summary>
        ''' The event is Shared, so handlers stay attached until removed; it is raised on the thread
        ''' that calls SetSBMessage, which is why MainForm marshals with BeginInvoke.
        ''' </summary>
        Public Shared Event SBMessageChanged(ByVal iMsg As BExSBMsg)

        Public Shared ReadOnly Property SBMessage() As BExSBMsg

        Public Shared Sub SetSBMessage(ByVal iMsg As BExSBMsg)
            ' The message is stored before the event is raised, so a handler that reads SBMessage
            ' sees the new message.
            _SBMessage = iMsg
            RaiseEvent SBMessageChanged(iMsg)
        End Sub
    End Class

End Namespace

Namespace Global.com.sap.bi.et.common.BExData

    Public Class BExCommonData
        ''' <summary>
        ''' The first row the filter selects, or Nothing.
        ''' </summary>
        Public Shared Function SelectSingleRow(ByVal iTable As DataTable, ByVal iFilter As String) As DataRow
            ' A filter Select cannot parse raises an exception; no match returns Nothing rather
            ' than throwing.
            Dim lrs() As DataRow = iTable.Select(iFilter)
            If lrs.Length = 0 Then Return Nothing
            Return lrs(0)
        End Function
    End Class

End Namespace
