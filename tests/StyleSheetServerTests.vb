Imports System.Xml

Public Class StyleSheetServerTests

    ''' <summary>
    ''' A page as the browser hands it in: element, document and style sheet list at once.
    ''' </summary>
    Private Class FakePage
        Implements mshtml.IHTMLElement, mshtml.IHTMLDocument2, mshtml.IHTMLStyleSheetsCollection

        ''' <summary>
        ''' One href per style sheet, in order; an empty href models an embedded sheet.
        ''' </summary>
        Private mHrefs() As String

        Public Sub New(ByVal ParamArray iHrefs() As String)
            mHrefs = iHrefs
        End Sub

        Public ReadOnly Property document As Object Implements mshtml.IHTMLElement.document
            Get
                ' Returning Me lets code walk element.document.styleSheets on one object.
                Return Me
            End Get
        End Property

        Public ReadOnly Property styleSheets As mshtml.IHTMLStyleSheetsCollection Implements mshtml.IHTMLDocument2.styleSheets
            Get
                Return Me
            End Get
        End Property

        Public ReadOnly Property length As Integer Implements mshtml.IHTMLStyleSheetsCollection.length
            Get
                Return mHrefs.Length
            End Get
        End Property

        Default Public ReadOnly Property item(ByVal iIndex As Object) As Object Implements mshtml.IHTMLStyleSheetsCollection.item
            Get
                ' The COM index arrives as Object, hence CInt; each access builds a new sheet.
                Return New FakeStyleSheet With {.mHref = mHrefs(CInt(iIndex))}
            End Get
        End Property
    End Class

    Private Class FakeStyleSheet
        Implements mshtml.IHTMLStyleSheet
        Public mHref As String

        Public ReadOnly Property href As String Implements mshtml.IHTMLStyleSheet.href
            Get
                Return mHref
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Tag and class pairs are sorted ordinally, so "NULL.note" (N is 78) precedes "td.cell" (t is
    ''' 116) regardless of parse order.
    ''' </summary>
    Private Shared Function ClassesOf(ByVal iStyleSheet As String) As String()
        Return WADStyleSheetServer.KnownCSSClassNames.Select("STYLESHEET='" & iStyleSheet & "'").Select(Function(lr) lr("TAGNAME").ToString & "." & lr("CSSCLASSNAME").ToString).OrderBy(Function(ls) ls, StringComparer.Ordinal).ToArray
    End Function

    <Fact>
    Public Sub LoadStyleSheetRecordsTagClassPairsAndReplacesEarlierResults()
        ' Expected: "td.cell" and tagless "NULL.note"; the hover rule, "p" without class and the
        ' commented ".gone" add nothing.
        WADStyleSheetServer.LoadStyleSheet("sheet.css", "td.cell, .note { color: red; }" & vbLf & "a.x:hover { } p { margin: 0 } /* .gone { } */")
        Assert.Equal({"NULL.note", "td.cell"}, ClassesOf("sheet.css"))

        ' Loading the same sheet name again replaces its earlier rows instead of adding to them.
        WADStyleSheetServer.LoadStyleSheet("sheet.css", "div.box { } .other { }")
        Assert.Equal({"NULL.other", "div.box"}, ClassesOf("sheet.css"))
        Dim lrNames As String() = WADStyleSheetServer.AvailableClassNames("div").Cast(Of DataRowView).Select(Function(lr) lr("CSSCLASSNAME").ToString).ToArray
        Assert.Contains("box", lrNames)
        Assert.Contains("other", lrNames)
        ' A tagless class is offered for div, but td's list lacks div's "box".
        Assert.DoesNotContain(WADStyleSheetServer.AvailableClassNames("td").Cast(Of DataRowView), Function(lr) lr("CSSCLASSNAME").ToString = "box")

        ' Indentation and trailing blank lines with no "{" after them are parsed in one pass.
        Dim lrParse As Threading.Tasks.Task = Threading.Tasks.Task.Run(Sub() WADStyleSheetServer.LoadStyleSheet("sheet.css", ".tail { }" & StrDup(40, vbLf) & StrDup(40, " "c)))
        ' Wait returns False after ten seconds, so a parser that loops on the trailing whitespace
        ' fails instead of hanging.
        Assert.True(lrParse.Wait(10000))
        Assert.Equal({"NULL.tail"}, ClassesOf("sheet.css"))
    End Sub

    <Fact>
    Public Sub ExtractStyleSheetsReadsXhtmlLinks()
        Dim lrDoc As New XmlDocument
        lrDoc.LoadXml("<html xmlns='http://www.w3.org/1999/xhtml'><head><link rel='stylesheet' href='a.css'/><link type='text/css' href='b.css'/><link rel='icon' href='i.ico'/><link rel='stylesheet' href=''/></head></html>")
        ' Only links marked as style sheets by rel or type and with a non-empty href count.
        Assert.Equal({"a.css", "b.css"}, WADStyleSheetServer.ExtractStyleSheets(lrDoc).Cast(Of String))
        ' The XML overload gives an empty list for Nothing, while the element overload gives
        ' Nothing.
        Assert.Empty(WADStyleSheetServer.ExtractStyleSheets(CType(Nothing, XmlDocument)))
    End Sub

    <Fact>
    Public Sub ExtractStyleSheetsOfAnElementSkipsEmbeddedSheets()
        Dim lrPage As New FakePage("a.css", "", "b.css")
        Assert.Equal({"a.css", "b.css"}, WADStyleSheetServer.ExtractStyleSheets(lrPage).Cast(Of String))
        Assert.Equal({"a.css", "b.css"}, WADMimeServer.ExtractStyleSheets(lrPage).Cast(Of String))
        Assert.Null(WADStyleSheetServer.ExtractStyleSheets(CType(Nothing, mshtml.IHTMLElement)))
    End Sub

    <Fact>
    Public Sub LoadStyleSheetsParsesEachLocalSheetOnce()
        Dim ls_css As String = NewFolder() & "page.css"
        Dim ls_missing As String = Path.GetDirectoryName(ls_css) & "/missing.css"
        WriteFile(ls_css, ".first { }")
        Dim lrPage As New FakePage(ls_css, ls_missing)
        WADStyleSheetServer.LoadStyleSheets(lrPage)
        ' The file changes after the first load, and the second load must not parse it again, so
        ' ".first" stays.
        WriteFile(ls_css, ".second { }")
        WADStyleSheetServer.LoadStyleSheets(lrPage)
        Assert.Equal({"NULL.first"}, ClassesOf(ls_css))
        ' A sheet that cannot be read leaves no STYLESHEET row.
        Assert.Empty(WADStyleSheetServer.msDTSStyles.STYLESHEET.Select("STYLESHEET='" & ls_missing & "'"))
    End Sub

End Class
