''' <summary>
''' Typed data set of the mime directory list: one MIMEDIRECTORY row for each server folder and
''' its local copy.
''' </summary>
Public Class DTSMimeDirectories
    Inherits DataSet

    ''' <summary>
    ''' The single table is created together with the set and added in the constructor; the
    ''' MIMEDIRECTORY property always returns this same instance.
    ''' </summary>
    Private mMIMEDIRECTORY As New MIMEDIRECTORYDataTable

    Public Sub New()
        MyBase.New("DTSMimeDirectories")
        Tables.Add(mMIMEDIRECTORY)
    End Sub

    Public ReadOnly Property MIMEDIRECTORY() As MIMEDIRECTORYDataTable
        Get
            Return mMIMEDIRECTORY
        End Get
    End Property

    Public Class MIMEDIRECTORYDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("MIMEDIRECTORY")
            Columns.Add("SYNCED", GetType(Boolean))
            ' The column order SYNCED, MIMEDIR, MIMEMOUNT, WEBPREFIX, TMSTMP, LANG, SYSID is what
            ' AddMIMEDIRECTORYRow relies on, because it passes its values by position.
            For Each ls As String In New String() {"MIMEDIR", "MIMEMOUNT", "WEBPREFIX", "TMSTMP", "LANG", "SYSID"}
                Columns.Add(ls, GetType(String))
            Next
        End Sub

        Public ReadOnly Property Count() As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' The cast holds because NewRowFromBuilder makes every row in this table a
        ''' MIMEDIRECTORYRow.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As MIMEDIRECTORYRow
            Get
                Return CType(Rows(iIndex), MIMEDIRECTORYRow)
            End Get
        End Property

        ''' <summary>
        ''' WEBPREFIX is stored in its column but has no typed property on the row, so it can only
        ''' be read through the column name.
        ''' </summary>
        Public Function AddMIMEDIRECTORYRow(ByVal iSYNCED As Boolean, ByVal iMIMEDIR As String, ByVal iMIMEMOUNT As String, ByVal iWEBPREFIX As String, ByVal iTMSTMP As String, ByVal iLANG As String, ByVal iSYSID As String) As MIMEDIRECTORYRow
            Return CType(Rows.Add(iSYNCED, iMIMEDIR, iMIMEMOUNT, iWEBPREFIX, iTMSTMP, iLANG, iSYSID), MIMEDIRECTORYRow)
        End Function

        ''' <summary>
        ''' Rows.Add and NewRow build their rows through this method, so without it rows would be
        ''' plain DataRows and the casts in Item and in callers' For Each loops would fail.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal iBuilder As DataRowBuilder) As DataRow
            Return New MIMEDIRECTORYRow(iBuilder)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(MIMEDIRECTORYRow)
        End Function
    End Class

    Public Class MIMEDIRECTORYRow
        Inherits DataRow

        Friend Sub New(ByVal iBuilder As DataRowBuilder)
            MyBase.New(iBuilder)
        End Sub

        Public Property SYNCED() As Boolean
            Get
                ' CBool and the CStr calls below throw on DBNull; call IsSYNCEDNull first for rows
                ' that were added without a SYNCED value.
                Return CBool(Me("SYNCED"))
            End Get
            Set(ByVal Value As Boolean)
                Me("SYNCED") = Value
            End Set
        End Property

        Public Function IsSYNCEDNull() As Boolean
            Return IsNull("SYNCED")
        End Function

        Public Property MIMEDIR() As String
            Get
                Return CStr(Me("MIMEDIR"))
            End Get
            Set(ByVal Value As String)
                Me("MIMEDIR") = Value
            End Set
        End Property

        Public Property MIMEMOUNT() As String
            Get
                Return CStr(Me("MIMEMOUNT"))
            End Get
            Set(ByVal Value As String)
                Me("MIMEMOUNT") = Value
            End Set
        End Property

        Public Property TMSTMP() As String
            Get
                Return CStr(Me("TMSTMP"))
            End Get
            Set(ByVal Value As String)
                Me("TMSTMP") = Value
            End Set
        End Property

        Public Property LANG() As String
            Get
                Return CStr(Me("LANG"))
            End Get
            Set(ByVal Value As String)
                Me("LANG") = Value
            End Set
        End Property

        Public Property SYSID() As String
            Get
                Return CStr(Me("SYSID"))
            End Get
            Set(ByVal Value As String)
                Me("SYSID") = Value
            End Set
        End Property
    End Class

End Class
