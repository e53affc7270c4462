' Builds a cache of CSS class names for each stylesheet so callers can list the classes that apply
' to an HTML tag. LoadStyleSheets reads the linked stylesheet URLs of an HTML document, maps each
' one to a local file through WADMimeServer.ResolveURLToFN, and parses every sheet not yet
' recorded with LoadStyleSheet. LoadStyleSheet replaces any earlier class rows of that sheet and
' records the sheet with a tick timestamp. AvailableClassNames then filters the class rows by tag.
Option Explicit On 

Imports com.sap.bi.et.wad.wadconst
Imports com.sap.bi.et.common
Imports com.sap.bi.et.common.appl
Imports com.sap.bi.et.common.BExData
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml

Public Class WADStyleSheetServer

    ''' <summary>
    ''' Holds one STYLESHEET row per parsed sheet and CSSCLASSNAME rows of (sheet, tag, class).
    ''' </summary>
    Public Shared msDTSStyles As New DTSStyleSheets

    Public Shared ReadOnly Property KnownCSSClassNames() As DTSStyleSheets.CSSCLASSNAMEDataTable
        Get
            Return msDTSStyles.CSSCLASSNAME
        End Get
    End Property

    ''' <summary>
    ''' A sheet is skipped if it is already recorded in STYLESHEET or its local file does not exist,
    ''' so a changed file is parsed again only when LoadStyleSheet is called directly. Single quotes
    ''' are doubled to fit DataTable filter syntax.
    ''' </summary>
    Friend Shared Sub LoadStyleSheets(ByVal iHTMLElement As mshtml.IHTMLElement)
        Dim StyleSheets As ArrayList = ExtractStyleSheets(iHTMLElement)
        If Not StyleSheets Is Nothing Then
            For Each iStyleSheet As String In StyleSheets
                Dim ls As String = WADMimeServer.ResolveURLToFN(iStyleSheet)
                If BExCommonData.SelectSingleRow(msDTSStyles.STYLESHEET, "STYLESHEET='" & iStyleSheet.Replace("'", "''") & "'") Is Nothing AndAlso File.Exists(ls) Then
                    LoadStyleSheet(iStyleSheet, BExFileServices.FileToStringFN(ls))
                End If
            Next
        End If
    End Sub

    Public Shared Function ExtractStyleSheets(ByVal iHTMLElement As mshtml.IHTMLElement) As ArrayList
        Dim StyleSheets As ArrayList = Nothing
        Try
            Dim HTMLDoc As mshtml.IHTMLDocument2 = iHTMLElement.document
            StyleSheets = New ArrayList
            Dim ix As Integer
            For ix = 0 To HTMLDoc.styleSheets.length - 1
                Dim iCSS As mshtml.IHTMLStyleSheet = HTMLDoc.styleSheets(ix)
                If iCSS.href = String.Empty Then Continue For
                StyleSheets.Add(iCSS.href)
            Next
        Catch ex As Exception
            Log.Debug.Exception("$ ", ex)
        End Try
        Return StyleSheets
    End Function


    ''' <summary>
    ''' Selects link elements in the "h" namespace prefix whose rel is stylesheet or whose type is
    ''' text/css, skipping links without an href. A null document gives an empty list.
    ''' </summary>
    Public Shared Function ExtractStyleSheets(ByVal iXMLDoc As XmlDocument) As ArrayList
        Dim StyleSheets As New ArrayList
        If iXMLDoc Is Nothing Then Return StyleSheets

        Dim xnl As XmlNodeList = iXMLDoc.SelectNodes("//h:link[@rel='stylesheet' or @type='text/css']", BINamespaceManager.xmlnsmgr)
        Dim xn As XmlElement
        For Each xn In xnl
            If xn.GetAttribute("href") <> String.Empty Then
                StyleSheets.Add(xn.GetAttribute("href"))
            End If
        Next

        Return StyleSheets
    End Function

    ''' <summary>
    ''' Matches rows whose TAGNAME equals the upper-cased tag or is the literal "NULL" that
    ''' LoadStyleSheet stores for classes without a tag; a Nothing tag therefore matches only those
    ''' rows. The view sits over the shared table.
    ''' </summary>
    Public Shared Function AvailableClassNames(ByVal iTag As String) As Data.DataView
        Dim lr As New Data.DataView

        If iTag Is Nothing Then iTag = ""
        lr.BeginInit()
        lr.Table = KnownCSSClassNames
        lr.RowFilter = "TAGNAME='" & iTag.ToUpper & "' or TAGNAME='NULL'"
        lr.EndInit()
        Return lr

    End Function

    Friend Shared Sub LoadStyleSheet(ByVal iStyleSheetRelativeURL As String, ByVal iStyleSheetContent As String)
        ' The old STYLESHEET row is deleted and committed before parsing, so the row added at the
        ' end does not sit beside a stale one.
        Dim lr As Data.DataRow = BExCommonData.SelectSingleRow(msDTSStyles.STYLESHEET, "STYLESHEET='" & iStyleSheetRelativeURL.Replace("'", "''") & "'")
        If Not lr Is Nothing Then
            lr.Delete()
        End If
        msDTSStyles.STYLESHEET.AcceptChanges()

        RemoveStyleSheetClassnames(iStyleSheetRelativeURL)

        Dim ls As String = iStyleSheetContent

        ' Remove comments
        ls = Regex.Replace(ls, "\/\*(.*?)(?=\*\/)\*\/", "", RegexOptions.Singleline)

        ' remove style properties inside '{}'
        ls = Regex.Replace(ls, "\{[^{}]+\}", "{}")
        ls = Regex.Replace(ls, "\{[^{}]+\}", "{}")

        ' find all the Classes
        Dim mc As Match
        ' Matches a run of selector characters (letters, digits, _ , : . and whitespace) that ends
        ' at "{". A selector containing another character, such as "#", is matched only from after
        ' that character.
        Dim rgBlock As Regex = New Regex("([a-zA-Z0-9_,:.]|\s)+\{")
        ' Group 1 captures a leading colon for a pseudo-class, group 3 an optional tag before the
        ' dot, and group 4 the name; each match ends at "{" or ",". For example, "td.grid, .hdr {"
        ' yields ("td", "grid") and then ("NULL", "hdr").
        Dim rgNames As Regex = New Regex("(:)?(([a-zA-Z]+)?\.)?([a-zA-Z0-9_]+)\s*(\{|,)")

        Dim nextPosBlock As Integer = 0
        Dim nextPosNames As Integer = 0

        Dim TAGNAME As String
        Dim CSSCLASSNAME As String

        ' find next class-block
        mc = rgBlock.Match(ls, 0)

        ' BeginLoadData suspends constraint and index upkeep during the bulk add; AcceptChanges
        ' then marks the new rows as unchanged.
        KnownCSSClassNames.BeginInit()
        KnownCSSClassNames.BeginLoadData()
        While mc.Success
            Dim ls_selectors As String = mc.Value
            nextPosNames = 0
            Dim mc2 As Match = rgNames.Match(ls_selectors, 0)
            While mc2.Success
                ' Pseudo-class matches such as ":hover" store nothing, but the scan position still
                ' moves past them.
                If mc2.Groups(1).Value = ":" Then
                    ' take the next match
                Else
                    TAGNAME = mc2.Groups(3).Value
                    CSSCLASSNAME = mc2.Groups(4).Value
                    ' A name with no dot is a tag selector such as "body {"; its class part is
                    ' empty, so no row is stored for it.
                    If mc2.Groups(2).Value = String.Empty Then
                        TAGNAME = CSSCLASSNAME
                        CSSCLASSNAME = ""
                    End If
                    If TAGNAME = String.Empty Then TAGNAME = "NULL"
                    If CSSCLASSNAME <> String.Empty Then
                        KnownCSSClassNames.AddCSSCLASSNAMERow(iStyleSheetRelativeURL, TAGNAME, CSSCLASSNAME)
                    End If
                End If
                nextPosNames = mc2.Index + mc2.Length
                mc2 = rgNames.Match(ls_selectors, nextPosNames)
            End While

            nextPosBlock = mc.Index + mc.Length
            mc = rgBlock.Match(ls, nextPosBlock)
        End While
        KnownCSSClassNames.AcceptChanges()
        KnownCSSClassNames.EndLoadData()
        KnownCSSClassNames.EndInit()

        ' The sheet is recorded after its classes, and this record is what makes LoadStyleSheets
        ' skip it next time.
        msDTSStyles.STYLESHEET.AddSTYLESHEETRow(iStyleSheetRelativeURL, DateTime.Now.Ticks)

    End Sub
    ''' <summary>
    ''' AcceptChanges after Delete removes the rows from the table entirely instead of leaving them
    ''' marked as deleted.
    ''' </summary>
    Private Shared Sub RemoveStyleSheetClassnames(ByVal iStyleSheetName As String)
        Dim lrs() As Data.DataRow = KnownCSSClassNames.Select("STYLESHEET='" & iStyleSheetName.Replace("'", "''") & "'")
        KnownCSSClassNames.BeginInit()
        For Each lr As Data.DataRow In lrs
            lr.Delete()
        Next
        KnownCSSClassNames.AcceptChanges()
        KnownCSSClassNames.EndInit()

    End Sub
End Class
