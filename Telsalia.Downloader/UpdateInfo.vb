''' <summary>
''' 更新情報 (GsCrossRide_Update.xml): the version that the downloader compares between this machine and the server.
''' </summary>
Public Class UpdateInfo
    Inherits DataSet

    Public ReadOnly Property Version As New VersionDataTable

    Public Sub New()
        DataSetName = "UpdateInfo"
        ' Version is the only table, and it is added under the name "Version". When this DataSet
        ' reads XML, elements named Version fill its rows, and the DataSet is named "UpdateInfo".
        Tables.Add(Version)
    End Sub

    Public Class VersionDataTable
        Inherits ConfigTable(Of VersionRow)

        Public Sub New()
            ' All four parts are stored as strings, so nothing here checks them or parses them as
            ' numbers. Any code that compares versions must convert the parts itself.
            MyBase.New("Version", Column("Major", GetType(String)), Column("Minor", GetType(String)),
                       Column("Build", GetType(String)), Column("Revision", GetType(String)))
        End Sub
    End Class

    Public Class VersionRow
        Inherits ConfigRow

        Public Sub New(builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public ReadOnly Property Major As String
            Get
                Return GetField(Of String)("Major")
            End Get
        End Property

        Public ReadOnly Property Minor As String
            Get
                Return GetField(Of String)("Minor")
            End Get
        End Property

        Public ReadOnly Property Build As String
            Get
                Return GetField(Of String)("Build")
            End Get
        End Property

        Public ReadOnly Property Revision As String
            Get
                Return GetField(Of String)("Revision")
            End Get
        End Property
    End Class
End Class
