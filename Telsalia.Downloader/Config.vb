''' <summary>
''' 設定データ (GsCrossRide_Data.xml): the settings that the downloader and the main window read and write.
''' </summary>
Public Class Config
    Inherits DataSet

    ''' <summary>
    ''' Created once per Config instance and added to Tables in the constructor. It is the only
    ''' table this data set adds, so reading or writing the settings XML covers just the "Main"
    ''' table.
    ''' </summary>
    Public ReadOnly Property Main As New MainDataTable

    Public Sub New()
        ' DataSet.WriteXml uses DataSetName as the root element name, and ReadXml matches tables
        ' under that root, so "Config" must stay the same for saved files to load.
        DataSetName = "Config"
        ' A DataTable can belong to only one DataSet, so this same Main instance must not be added
        ' to another Config.
        Tables.Add(Main)
    End Sub

    ''' <summary>
    ''' Encrypts a saved credential for the current user, so the file holds no plain password or token.
    ''' </summary>
    Public Shared Function Protect(text As String) As String
        ' Nothing and "" are returned as they are, without encryption. Unprotect has the same
        ' guard, so an empty credential survives a save and load round trip as empty.
        If String.IsNullOrEmpty(text) Then Return text
        ' DPAPI with CurrentUser scope ties the ciphertext to the Windows account that wrote it,
        ' and no extra entropy is given. The encrypted bytes are Base64 encoded so they fit in a
        ' String column and in the XML file.
        Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(text), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' Decrypts what Protect wrote. A value saved before in plain text is returned as it is.
    ''' </summary>
    Public Shared Function Unprotect(text As String) As String
        ' Same guard as Protect, so the empty values Protect passed through come back unchanged.
        If String.IsNullOrEmpty(text) Then Return text
        Try
            ' Reverses Protect step by step: Base64 decode, DPAPI decrypt for the current user,
            ' then UTF-8 decode.
            Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(text), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception When TypeOf ex Is FormatException OrElse TypeOf ex Is System.Security.Cryptography.CryptographicException
            ' Either failure means the text was not something Protect wrote for this user. For
            ' example, "abc" has a length that is not a multiple of 4, so decoding throws
            ' FormatException and "abc" is returned. "abcd" is valid Base64, but DPAPI rejects its
            ' 3 bytes, so it also comes back unchanged. A value encrypted under another account
            ' likewise comes back as its Base64 text rather than throwing.
            Return text
        End Try
    End Function

    ''' <summary>
    ''' Typed table named "Main" whose rows are MainRow, through the row factory in ConfigTable.
    ''' </summary>
    Public Class MainDataTable
        Inherits ConfigTable(Of MainRow)

        Public Sub New()
            ' The names here are the XML element names and the keys the MainRow properties read
            ' by, so renaming a column means renaming it in the matching property too. The
            ' argument order fixes the column ordinals. No column has a default value, so every
            ' field of a new row starts as DBNull.
            MyBase.New("Main", Column("DMA_URL1", GetType(Integer)), Column("DMA_URL2", GetType(String)), Column("DMA_IDUSR", _
                       GetType(String)), Column("DMA_PSWRD", GetType(String)), Column("DMA_TOKEN", GetType(String)), _
                       Column("DMA_PROXY", GetType(Integer)), Column("DMA_PRADD", GetType(String)), Column("DMA_PRPOR", _
                       GetType(String)), Column("DMA_KBDAT", GetType(Integer)), Column("DMA_ACCES", GetType(Integer)), _
                       Column("DMA_STRUP", GetType(Integer)), Column("DMA_BROWS", GetType(String)), Column("DMA_LOGIN", _
                       GetType(Integer)), Column("DMA_KBZAI_LIN", GetType(Integer)), Column("DMA_NMCOM_LIN", _
                       GetType(String)), Column("DMA_FGCOM_LIN", GetType(Integer)), Column("DMA_SCSTR", _
                       GetType(Integer)), Column("DMA_KBZAI_SST", GetType(Integer)), Column("DMA_NMCOM_SST", _
                       GetType(String)), Column("DMA_FGCOM_SST", GetType(Integer)), Column("DMA_SCEND", _
                       GetType(Integer)), Column("DMA_KBZAI_SEN", GetType(Integer)), Column("DMA_NMCOM_SEN", _
                       GetType(String)), Column("DMA_FGCOM_SEN", GetType(Integer)), Column("DMA_LOGOUT", _
                       GetType(Integer)), Column("DMA_KBZAI_LOU", GetType(Integer)), Column("DMA_NMCOM_LOU", _
                       GetType(String)), Column("DMA_FGCOM_LOU", GetType(Integer)), Column("DMA_RMIND", _
                       GetType(Integer)), Column("DMA_FGTUT1", GetType(Integer)), Column("DMA_DTTUT1", _
                       GetType(Integer)), Column("DMA_FGTUT2", GetType(Integer)), Column("DMA_DTTUT2", _
                       GetType(Integer)), Column("DMA_FGTUT3", GetType(Integer)), Column("DMA_DTTUT3", _
                       GetType(Integer)), Column("DMA_SMAIL", GetType(Integer)), Column("DMA_KAIRA", GetType(Integer)), _
                       Column("DMA_KEIJI", GetType(Integer)), Column("DMA_RINGI", GetType(Integer)), _
                       Column("DMA_VERSION", GetType(String)), Column("DMA_APSTR", GetType(Integer)), _
                       Column("DMA_WMAIL", GetType(Integer)), Column("DMA_WMACC", GetType(String)), _
                       Column("DMA_FGDSD_FIL", GetType(Integer)), Column("DMA_FGUPD_FIL", GetType(Integer)))
        End Sub

        ''' <summary>
        ''' NewRow goes through ConfigTable.NewRowFromBuilder, which constructs a MainRow, so this
        ''' cast succeeds. The row stays detached until AddMainRow is called.
        ''' </summary>
        Public Function NewMainRow() As MainRow
            Return CType(NewRow(), MainRow)
        End Function

        Public Sub AddMainRow(row As MainRow)
            ' DataRowCollection.Add throws if the row already belongs to a table.
            Rows.Add(row)
        End Sub
    End Class

    Public Class MainRow
        Inherits ConfigRow

        ''' <summary>
        ''' ConfigTable creates rows by reflection through this exact (DataRowBuilder) signature, so
        ''' it must stay public.
        ''' </summary>
        Public Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Function IsDMA_BROWSNull() As Boolean
            ' The only null test MainRow offers. The DMA_BROWS getter already yields Nothing for a
            ' null field, so checking that getter for Nothing gives the same answer.
            Return IsNull("DMA_BROWS")
        End Function

        Public Property DMA_URL1 As Integer
            Get
                ' Through GetField a DBNull field reads as 0, so an unset Integer setting is
                ' indistinguishable from one saved as 0. The same holds for every Integer property
                ' below.
                Return GetField(Of Integer)("DMA_URL1")
            End Get
            Set(value As Integer)
                ' The indexer checks the value against the column's type and raises the usual
                ' column-changed events. It throws if this row's table has no such column.
                Me("DMA_URL1") = value
            End Set
        End Property

        Public Property DMA_URL2 As String
            Get
                Return GetField(Of String)("DMA_URL2")
            End Get
            Set(value As String)
                Me("DMA_URL2") = value
            End Set
        End Property

        Public Property DMA_IDUSR As String
            Get
                Return GetField(Of String)("DMA_IDUSR")
            End Get
            Set(value As String)
                Me("DMA_IDUSR") = value
            End Set
        End Property

        Public Property DMA_PSWRD As String
            Get
                ' The column stores Protect output, so callers get plain text here. Anything
                ' reading the column directly, such as the XML file, sees Base64 ciphertext. A
                ' plain value from an older file passes through Unprotect unchanged.
                Return Unprotect(GetField(Of String)("DMA_PSWRD"))
            End Get
            Set(value As String)
                ' Encrypted before it reaches the row. Nothing or "" is stored as it is, since
                ' Protect skips empty input.
                Me("DMA_PSWRD") = Protect(value)
            End Set
        End Property

        Public Property DMA_TOKEN As String
            Get
                ' Same scheme as DMA_PSWRD: decrypt on read, with a fallback to the stored text.
                Return Unprotect(GetField(Of String)("DMA_TOKEN"))
            End Get
            Set(value As String)
                ' Encrypted on write, like DMA_PSWRD. Because the key is tied to the current
                ' Windows account, a file copied to another account yields Base64 text from the
                ' getter.
                Me("DMA_TOKEN") = Protect(value)
            End Set
        End Property

        Public Property DMA_PROXY As Integer
            Get
                ' Reads 0 when the element was absent from the loaded file.
                Return GetField(Of Integer)("DMA_PROXY")
            End Get
            Set(value As Integer)
                Me("DMA_PROXY") = value
            End Set
        End Property

        Public Property DMA_PRADD As String
            Get
                Return GetField(Of String)("DMA_PRADD")
            End Get
            Set(value As String)
                Me("DMA_PRADD") = value
            End Set
        End Property

        Public Property DMA_PRPOR As String
            Get
                ' Kept as String in the column even though its neighbours are Integer, so no
                ' numeric check is applied when it is stored.
                Return GetField(Of String)("DMA_PRPOR")
            End Get
            Set(value As String)
                Me("DMA_PRPOR") = value
            End Set
        End Property

        Public Property DMA_KBDAT As Integer
            Get
                Return GetField(Of Integer)("DMA_KBDAT")
            End Get
            Set(value As Integer)
                Me("DMA_KBDAT") = value
            End Set
        End Property

        Public Property DMA_ACCES As Integer
            Get
                Return GetField(Of Integer)("DMA_ACCES")
            End Get
            Set(value As Integer)
                Me("DMA_ACCES") = value
            End Set
        End Property

        Public Property DMA_STRUP As Integer
            Get
                Return GetField(Of Integer)("DMA_STRUP")
            End Get
            Set(value As Integer)
                Me("DMA_STRUP") = value
            End Set
        End Property

        Public Property DMA_BROWS As String
            Get
                ' Returns Nothing when IsDMA_BROWSNull is True.
                Return GetField(Of String)("DMA_BROWS")
            End Get
            Set(value As String)
                Me("DMA_BROWS") = value
            End Set
        End Property

        Public Property DMA_LOGIN As Integer
            Get
                Return GetField(Of Integer)("DMA_LOGIN")
            End Get
            Set(value As Integer)
                Me("DMA_LOGIN") = value
            End Set
        End Property

        Public Property DMA_KBZAI_LIN As Integer
            Get
                Return GetField(Of Integer)("DMA_KBZAI_LIN")
            End Get
            Set(value As Integer)
                Me("DMA_KBZAI_LIN") = value
            End Set
        End Property

        Public Property DMA_NMCOM_LIN As String
            Get
                ' String settings read as Nothing, not "", when the field is DBNull.
                Return GetField(Of String)("DMA_NMCOM_LIN")
            End Get
            Set(value As String)
                Me("DMA_NMCOM_LIN") = value
            End Set
        End Property

        Public Property DMA_FGCOM_LIN As Integer
            Get
                Return GetField(Of Integer)("DMA_FGCOM_LIN")
            End Get
            Set(value As Integer)
                Me("DMA_FGCOM_LIN") = value
            End Set
        End Property

        Public Property DMA_SCSTR As Integer
            Get
                Return GetField(Of Integer)("DMA_SCSTR")
            End Get
            Set(value As Integer)
                Me("DMA_SCSTR") = value
            End Set
        End Property

        Public Property DMA_KBZAI_SST As Integer
            Get
                Return GetField(Of Integer)("DMA_KBZAI_SST")
            End Get
            Set(value As Integer)
                Me("DMA_KBZAI_SST") = value
            End Set
        End Property

        Public Property DMA_NMCOM_SST As String
            Get
                Return GetField(Of String)("DMA_NMCOM_SST")
            End Get
            Set(value As String)
                Me("DMA_NMCOM_SST") = value
            End Set
        End Property

        Public Property DMA_FGCOM_SST As Integer
            Get
                Return GetField(Of Integer)("DMA_FGCOM_SST")
            End Get
            Set(value As Integer)
                Me("DMA_FGCOM_SST") = value
            End Set
        End Property

        Public Property DMA_SCEND As Integer
            Get
                Return GetField(Of Integer)("DMA_SCEND")
            End Get
            Set(value As Integer)
                Me("DMA_SCEND") = value
            End Set
        End Property

        Public Property DMA_KBZAI_SEN As Integer
            Get
                Return GetField(Of Integer)("DMA_KBZAI_SEN")
            End Get
            Set(value As Integer)
                Me("DMA_KBZAI_SEN") = value
            End Set
        End Property

        Public Property DMA_NMCOM_SEN As String
            Get
                Return GetField(Of String)("DMA_NMCOM_SEN")
            End Get
            Set(value As String)
                Me("DMA_NMCOM_SEN") = value
            End Set
        End Property

        Public Property DMA_FGCOM_SEN As Integer
            Get
                Return GetField(Of Integer)("DMA_FGCOM_SEN")
            End Get
            Set(value As Integer)
                Me("DMA_FGCOM_SEN") = value
            End Set
        End Property

        Public Property DMA_LOGOUT As Integer
            Get
                Return GetField(Of Integer)("DMA_LOGOUT")
            End Get
            Set(value As Integer)
                Me("DMA_LOGOUT") = value
            End Set
        End Property

        Public Property DMA_KBZAI_LOU As Integer
            Get
                Return GetField(Of Integer)("DMA_KBZAI_LOU")
            End Get
            Set(value As Integer)
                Me("DMA_KBZAI_LOU") = value
            End Set
        End Property

        Public Property DMA_NMCOM_LOU As String
            Get
                Return GetField(Of String)("DMA_NMCOM_LOU")
            End Get
            Set(value As String)
                Me("DMA_NMCOM_LOU") = value
            End Set
        End Property

        Public Property DMA_FGCOM_LOU As Integer
            Get
                Return GetField(Of Integer)("DMA_FGCOM_LOU")
            End Get
            Set(value As Integer)
                Me("DMA_FGCOM_LOU") = value
            End Set
        End Property

        Public Property DMA_RMIND As Integer
            Get
                Return GetField(Of Integer)("DMA_RMIND")
            End Get
            Set(value As Integer)
                Me("DMA_RMIND") = value
            End Set
        End Property

        Public Property DMA_FGTUT1 As Integer
            Get
                Return GetField(Of Integer)("DMA_FGTUT1")
            End Get
            Set(value As Integer)
                Me("DMA_FGTUT1") = value
            End Set
        End Property

        Public Property DMA_DTTUT1 As Integer
            Get
                Return GetField(Of Integer)("DMA_DTTUT1")
            End Get
            Set(value As Integer)
                Me("DMA_DTTUT1") = value
            End Set
        End Property

        Public Property DMA_FGTUT2 As Integer
            Get
                Return GetField(Of Integer)("DMA_FGTUT2")
            End Get
            Set(value As Integer)
                Me("DMA_FGTUT2") = value
            End Set
        End Property

        Public Property DMA_DTTUT2 As Integer
            Get
                Return GetField(Of Integer)("DMA_DTTUT2")
            End Get
            Set(value As Integer)
                Me("DMA_DTTUT2") = value
            End Set
        End Property

        Public Property DMA_FGTUT3 As Integer
            Get
                Return GetField(Of Integer)("DMA_FGTUT3")
            End Get
            Set(value As Integer)
                Me("DMA_FGTUT3") = value
            End Set
        End Property

        Public Property DMA_DTTUT3 As Integer
            Get
                Return GetField(Of Integer)("DMA_DTTUT3")
            End Get
            Set(value As Integer)
                Me("DMA_DTTUT3") = value
            End Set
        End Property

        Public Property DMA_SMAIL As Integer
            Get
                Return GetField(Of Integer)("DMA_SMAIL")
            End Get
            Set(value As Integer)
                Me("DMA_SMAIL") = value
            End Set
        End Property

        Public Property DMA_KAIRA As Integer
            Get
                Return GetField(Of Integer)("DMA_KAIRA")
            End Get
            Set(value As Integer)
                Me("DMA_KAIRA") = value
            End Set
        End Property

        Public Property DMA_KEIJI As Integer
            Get
                Return GetField(Of Integer)("DMA_KEIJI")
            End Get
            Set(value As Integer)
                Me("DMA_KEIJI") = value
            End Set
        End Property

        Public Property DMA_RINGI As Integer
            Get
                Return GetField(Of Integer)("DMA_RINGI")
            End Get
            Set(value As Integer)
                Me("DMA_RINGI") = value
            End Set
        End Property

        Public Property DMA_VERSION As String
            Get
                ' Stored and returned as plain text, with no parsing in this row.
                Return GetField(Of String)("DMA_VERSION")
            End Get
            Set(value As String)
                Me("DMA_VERSION") = value
            End Set
        End Property

        Public Property DMA_APSTR As Integer
            Get
                Return GetField(Of Integer)("DMA_APSTR")
            End Get
            Set(value As Integer)
                Me("DMA_APSTR") = value
            End Set
        End Property

        Public Property DMA_WMAIL As Integer
            Get
                Return GetField(Of Integer)("DMA_WMAIL")
            End Get
            Set(value As Integer)
                Me("DMA_WMAIL") = value
            End Set
        End Property

        Public Property DMA_WMACC As String
            Get
                Return GetField(Of String)("DMA_WMACC")
            End Get
            Set(value As String)
                Me("DMA_WMACC") = value
            End Set
        End Property

        Public Property DMA_FGDSD_FIL As Integer
            Get
                Return GetField(Of Integer)("DMA_FGDSD_FIL")
            End Get
            Set(value As Integer)
                Me("DMA_FGDSD_FIL") = value
            End Set
        End Property

        Public Property DMA_FGUPD_FIL As Integer
            Get
                ' Last column of the table; it reads 0 for files saved before the column existed,
                ' through the DBNull rule in GetField.
                Return GetField(Of Integer)("DMA_FGUPD_FIL")
            End Get
            Set(value As Integer)
                Me("DMA_FGUPD_FIL") = value
            End Set
        End Property
    End Class

    ''' <summary>自動更新間隔 (milliseconds)</summary>
    Public Class ConnSpanDataTable
        Inherits ConfigTable(Of ConfigRow)

        Public Sub New()
            ' Rows hold a span and the text shown for it. The rows are plain ConfigRow, so values
            ' are read through the column properties below rather than through typed row
            ' properties.
            MyBase.New("ConnSpan", Column("Span", GetType(Integer)), Column("LabelText", GetType(String)))
        End Sub

        ''' <summary>
        ''' Auto-property initializers run right after the MyBase.New call, so the columns already
        ''' exist when looked up. DataColumnCollection returns Nothing for an unknown name.
        ''' </summary>
        Public ReadOnly Property SpanColumn As DataColumn = Columns("Span")
        Public ReadOnly Property LabelTextColumn As DataColumn = Columns("LabelText")

        Public Sub AddConnSpanRow(span As Integer, labelText As String)
            ' Values are matched to columns by position, Span first and then LabelText, so the
            ' argument order must follow the constructor's column order.
            Rows.Add(span, labelText)
        End Sub
    End Class

    ''' <summary>ブラウザー (path of the program, display name)</summary>
    Public Class ConnBrowserDataTable
        Inherits ConfigTable(Of ConnBrowserRow)

        Public Sub New()
            ' Path comes before Name, which is the order AddConnBrowserRow relies on.
            MyBase.New("ConnBrowser", Column("Path", GetType(String)), Column("Name", GetType(String)))
        End Sub

        Public ReadOnly Property PathColumn As DataColumn = Columns("Path")
        Public ReadOnly Property NameColumn As DataColumn = Columns("Name")

        Public Sub AddConnBrowserRow(path As String, name As String)
            ' Rows.Add with values builds the row through NewRowFromBuilder, so the stored row is
            ' a ConnBrowserRow.
            Rows.Add(path, name)
        End Sub
    End Class

    Public Class ConnBrowserRow
        Inherits ConfigRow

        Public Sub New(builder As DataRowBuilder)
            ' Needed for the reflection call in ConfigTable.NewRowFromBuilder.
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property Path As String
            Get
                ' Read only; a DBNull Path comes back as Nothing.
                Return GetField(Of String)("Path")
            End Get
        End Property

        Public ReadOnly Property Name As String
            Get
                ' Read only; a DBNull Name comes back as Nothing.
                Return GetField(Of String)("Name")
            End Get
        End Property
    End Class
End Class

''' <summary>
''' A typed table of the data sets in this part: rows of type TRow, columns given by name and type.
''' </summary>
Public Class ConfigTable(Of TRow As DataRow)
    Inherits TypedTableBase(Of TRow)

    ''' <summary>
    ''' Leaves the table with no name and no columns. Derived tables use the protected overload
    ''' instead.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Columns are added in the given order, which sets their ordinals for positional Rows.Add
    ''' calls.
    ''' </summary>
    Protected Sub New(name As String, ParamArray columnList As DataColumn())
        TableName = name
        Columns.AddRange(columnList)
    End Sub

    Protected Shared Function Column(name As String, type As Type) As DataColumn
        ' Shorthand that lets derived constructors build their column list inline inside the
        ' MyBase.New call.
        Return New DataColumn(name, type)
    End Function

    Default Public ReadOnly Property Item(index As Integer) As TRow
        Get
            ' Out-of-range indexes throw from the Rows collection. The cast holds because
            ' NewRowFromBuilder creates every row as TRow.
            Return CType(Rows(index), TRow)
        End Get
    End Property

    Protected Overrides Function GetRowType() As Type
        ' Tells DataTable which row class this table holds.
        Return GetType(TRow)
    End Function

    Protected Overrides Function NewRowFromBuilder(builder As DataRowBuilder) As DataRow
        ' The As DataRow constraint does not guarantee a (DataRowBuilder) constructor. If TRow
        ' lacks a public one, this fails at run time with MissingMethodException.
        Return CType(Activator.CreateInstance(GetType(TRow), builder), DataRow)
    End Function

    Protected Overrides Function CreateInstance() As DataTable
        ' DataTable calls this when cloning or copying. Using Me.GetType() keeps the derived table
        ' type, so every derived table needs a public parameterless constructor.
        Return CType(Activator.CreateInstance(Me.GetType()), DataTable)
    End Function
End Class

''' <summary>
''' A row whose typed properties read an empty (null) field as Nothing, so a file lacking a column still loads.
''' </summary>
Public Class ConfigRow
    Inherits DataRow

    Public Sub New(builder As DataRowBuilder)
        MyBase.New(builder)
    End Sub

    Protected Function GetField(Of T)(name As String) As T
        ' DBNull becomes Nothing, which converts to the type's default: 0 for Integer, Nothing for
        ' String. Any other value is cast directly, since the column has already enforced its
        ' type. IsNull throws if the table has no column of that name.
        Return If(IsNull(name), Nothing, CType(Me(name), T))
    End Function
End Class
