''' <summary>
''' Typed data set of the parsed style sheets: a STYLESHEET row for each parsed sheet and a
''' CSSCLASSNAME row for each tag and class it defines.
''' </summary>
Public Class DTSStyleSheets
    Inherits DataSet

    ''' <summary>
    ''' The two tables are linked only by equal STYLESHEET strings; no key or relation is declared,
    ''' so duplicates and orphan class rows are accepted.
    ''' </summary>
    Private mSTYLESHEET As New STYLESHEETDataTable
    Private mCSSCLASSNAME As New CSSCLASSNAMEDataTable

    Public Sub New()
        MyBase.New("DTSStyleSheets")
        Tables.Add(mSTYLESHEET)
        Tables.Add(mCSSCLASSNAME)
    End Sub

    Public ReadOnly Property STYLESHEET() As STYLESHEETDataTable
        Get
            Return mSTYLESHEET
        End Get
    End Property

    Public ReadOnly Property CSSCLASSNAME() As CSSCLASSNAMEDataTable
        Get
            Return mCSSCLASSNAME
        End Get
    End Property

    Public Class STYLESHEETDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("STYLESHEET")
            Columns.Add("STYLESHEET", GetType(String))
            ' This TMSTMP is a Long, while MIMEDIRECTORY keeps its TMSTMP as a string.
            Columns.Add("TMSTMP", GetType(Long))
        End Sub

        Public Function AddSTYLESHEETRow(ByVal iSTYLESHEET As String, ByVal iTMSTMP As Long) As DataRow
            ' The values go in by column position and come back as an untyped DataRow.
            Return Rows.Add(iSTYLESHEET, iTMSTMP)
        End Function
    End Class

    Public Class CSSCLASSNAMEDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("CSSCLASSNAME")
            Columns.Add("STYLESHEET", GetType(String))
            Columns.Add("TAGNAME", GetType(String))
            Columns.Add("CSSCLASSNAME", GetType(String))
        End Sub

        ''' <summary>
        ''' One row for each pair of tag and class found in a sheet, keyed to the sheet only by its
        ''' name.
        ''' </summary>
        Public Function AddCSSCLASSNAMERow(ByVal iSTYLESHEET As String, ByVal iTAGNAME As String, ByVal iCSSCLASSNAME As String) As DataRow
            Return Rows.Add(iSTYLESHEET, iTAGNAME, iCSSCLASSNAME)
        End Function
    End Class

End Class
