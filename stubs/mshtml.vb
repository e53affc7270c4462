' Stand-in for the browser's HTML document interfaces (mshtml), with only the members the
' library calls. The caller of the library hands in an element that implements them.
Namespace mshtml

    Public Interface IHTMLElement
        ReadOnly Property document() As Object
    End Interface

    Public Interface IHTMLDocument2
        ReadOnly Property styleSheets() As IHTMLStyleSheetsCollection
    End Interface

    Public Interface IHTMLStyleSheetsCollection
        ReadOnly Property length() As Integer
        Default ReadOnly Property item(ByVal iIndex As Object) As Object
    End Interface

    Public Interface IHTMLStyleSheet
        ReadOnly Property href() As String
    End Interface

End Namespace
