Imports System.Reflection

''' <summary>
''' The data exchanged with the web order service, as one DataSet: the catalog tables, the media,
''' and the orders with their lines. Written and read as XML with the element names below.
''' </summary>
Public Class WebOrderData
    Inherits DataSet

    ''' <summary>
    ''' Each table gets its columns from name and type pairs. No table sets a primary key or
    ''' constraint, so rows are kept as read, duplicates included.
    ''' </summary>
    Public ReadOnly Property _grartikel_kategorien As New WebOrderTable(Of DataRow)("grartikel_kategorien", "Nummer", GetType(Integer), "Name", GetType(String))
    ''' <summary>
    ''' The columns are the ones grartikelTableAdapter selects, so a Fill matches them by name, and
    ''' the rows come out as grartikelRow.
    ''' </summary>
    Public ReadOnly Property grartikel As New WebOrderTable(Of grartikelRow)("grartikel", "ArtNr", GetType(Integer), "Bezeichnung", GetType(String),
        "Beschreibung", GetType(String), "ArtKatNr", GetType(Integer), "PreisATS", GetType(Decimal), "PreisATS_Brutto", GetType(Decimal),
        "MWST", GetType(Decimal), "Bild", GetType(String))
    Public ReadOnly Property ofvars As New WebOrderTable(Of DataRow)("ofvars", "Name", GetType(String), "Wert", GetType(String))
    Public ReadOnly Property grstrassen As New WebOrderTable(Of DataRow)("grstrassen", "IDNR", GetType(Integer), "Strasse", GetType(String),
        "PLZ", GetType(String), "Ort", GetType(String))
    Public ReadOnly Property grzahlungsmethode As New WebOrderTable(Of DataRow)("grzahlungsmethode", "Nummer", GetType(Integer), "Methode", GetType(String))
    Public ReadOnly Property ofmitarbeiter As New WebOrderTable(Of DataRow)("ofmitarbeiter", "Nummer", GetType(Integer), "Name", GetType(String))
    Public ReadOnly Property ofadressen As New WebOrderTable(Of DataRow)("ofadressen", "IDNR", GetType(Integer), "Art", GetType(String), "Name", GetType(String))
    Public ReadOnly Property media As New WebOrderTable(Of mediaRow)("media", "Name", GetType(String), "Base64", GetType(String), "ArtNr", GetType(Integer))
    ''' <summary>
    ''' ImportFile inserts every one of these columns into buchVorgang, so each must also exist
    ''' there.
    ''' </summary>
    Public ReadOnly Property buchvorgang As New WebOrderTable(Of buchvorgangRow)("buchvorgang", "Typ", GetType(String), "Nummer", GetType(Integer),
        "Datum", GetType(Date), "KundNr", GetType(Integer), "Woher", GetType(String), "TransportMethode", GetType(String),
        "Zustellzeit", GetType(String), "Mitarbeiter", GetType(Integer), "Summe", GetType(Decimal), "Notiz", GetType(String))
    ''' <summary>
    ''' On import Typ, Nummer and Zeile are overwritten, and Stk times Preis summed gives the
    ''' order's Summe.
    ''' </summary>
    Public ReadOnly Property buchvorgang_artikel As New WebOrderTable(Of DataRow)("buchvorgang_artikel", "Typ", GetType(String), "Nummer", GetType(Integer),
        "Zeile", GetType(Integer), "ArtNr", GetType(Integer), "Bezeichnung", GetType(String), "Stk", GetType(Decimal), "Preis", GetType(Decimal))

    Public Sub New()
        ' DataSetName is the name of the root element when the set is written as XML.
        DataSetName = "WebOrderData"
        ' The property initializers have already built the tables; adding them here lets ReadXml
        ' and WriteXml handle them as one set.
        Tables.AddRange({_grartikel_kategorien, grartikel, ofvars, grstrassen, grzahlungsmethode, ofmitarbeiter, ofadressen, media, buchvorgang, buchvorgang_artikel})
    End Sub

    ''' <summary>
    ''' A table with the given columns (pairs of name and type) and rows of type TRow.
    ''' </summary>
    Public Class WebOrderTable(Of TRow As DataRow)
        Inherits TypedTableBase(Of TRow)

        ''' <summary>
        ''' The name and type arguments alternate: ("media", "Name", GetType(String), "ArtNr",
        ''' GetType(Integer)) gives a table media with a String and an Integer column. An odd count
        ''' of arguments throws on the missing type.
        ''' </summary>
        Public Sub New(name As String, ParamArray columns() As Object)
            TableName = name
            For i As Integer = 0 To columns.Length - 1 Step 2
                Me.Columns.Add(CStr(columns(i)), CType(columns(i + 1), Type))
            Next
        End Sub

        ''' <summary>
        ''' Counts every row in Rows, whatever its state; ImportFile checks it for exactly one
        ''' order.
        ''' </summary>
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>
        ''' Creates a row of this table's row type through NewRowFromBuilder. The row joins the
        ''' table only when it is added to Rows.
        ''' </summary>
        Public Function NewmediaRow() As TRow
            Return CType(NewRow(), TRow)
        End Function

        Protected Overrides Function GetRowType() As Type
            Return GetType(TRow)
        End Function

        ''' <summary>
        ''' DataTable calls this for every row it makes, in NewRow, ReadXml and Fill alike, so each
        ''' row is a TRow and the typed properties work. NonPublic is needed because the row
        ''' constructors are Protected Friend, and TRow must have a constructor taking one
        ''' DataRowBuilder.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
            Return CType(Activator.CreateInstance(GetType(TRow), BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic, Nothing, {builder}, Nothing), DataRow)
        End Function
    End Class

    Public Class WebOrderRow
        Inherits DataRow

        ''' <summary>
        ''' Reached only through NewRowFromBuilder; the builder ties the row to its table.
        ''' </summary>
        Protected Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' An empty field gives the type's default (Nothing, 0).
        ''' </summary>
        Protected Function GetValue(Of T)(column As String) As T
            ' The stored value is converted to T with CType, and a column name the table lacks
            ' throws. An empty Nummer reads as 0 and an empty Woher as Nothing.
            Return If(IsDBNull(Me(column)), Nothing, CType(Me(column), T))
        End Function
    End Class

    ''' <summary>
    ''' Only four of the grartikel columns have properties; the others are read through the row's
    ''' indexer by column name.
    ''' </summary>
    Public Class grartikelRow
        Inherits WebOrderRow
        Protected Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property ArtNr As Integer
            Get
                Return GetValue(Of Integer)("ArtNr")
            End Get
            Set(value As Integer)
                ' Setters store the value as given; none of them writes DBNull, so a field can't
                ' be emptied through these properties.
                Me("ArtNr") = value
            End Set
        End Property
        Public Property PreisATS As Decimal
            Get
                Return GetValue(Of Decimal)("PreisATS")
            End Get
            Set(value As Decimal)
                Me("PreisATS") = value
            End Set
        End Property
        Public Property PreisATS_Brutto As Decimal
            Get
                Return GetValue(Of Decimal)("PreisATS_Brutto")
            End Get
            Set(value As Decimal)
                Me("PreisATS_Brutto") = value
            End Set
        End Property
        Public Property MWST As Decimal
            Get
                Return GetValue(Of Decimal)("MWST")
            End Get
            Set(value As Decimal)
                Me("MWST") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The Base64 text is kept as it is; nothing here decodes it.
    ''' </summary>
    Public Class mediaRow
        Inherits WebOrderRow
        Protected Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Name As String
            Get
                Return GetValue(Of String)("Name")
            End Get
            Set(value As String)
                Me("Name") = value
            End Set
        End Property
        Public Property Base64 As String
            Get
                Return GetValue(Of String)("Base64")
            End Get
            Set(value As String)
                Me("Base64") = value
            End Set
        End Property
        Public Property ArtNr As Integer
            Get
                Return GetValue(Of Integer)("ArtNr")
            End Get
            Set(value As Integer)
                Me("ArtNr") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' ImportFile sets Typ, Nummer and Woher through these properties before writing the row.
    ''' </summary>
    Public Class buchvorgangRow
        Inherits WebOrderRow
        Protected Friend Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub
        Public Property Typ As String
            Get
                Return GetValue(Of String)("Typ")
            End Get
            Set(value As String)
                Me("Typ") = value
            End Set
        End Property
        Public Property Nummer As Integer
            Get
                Return GetValue(Of Integer)("Nummer")
            End Get
            Set(value As Integer)
                Me("Nummer") = value
            End Set
        End Property
        Public Property Woher As String
            Get
                Return GetValue(Of String)("Woher")
            End Get
            Set(value As String)
                Me("Woher") = value
            End Set
        End Property
        Public Property TransportMethode As String
            Get
                Return GetValue(Of String)("TransportMethode")
            End Get
            Set(value As String)
                Me("TransportMethode") = value
            End Set
        End Property
    End Class
End Class
