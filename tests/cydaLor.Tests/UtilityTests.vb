' The library's Utility jobs as a caller uses them: configuration, the OLE DB object on a .mdb file of
' the database stand-in, the DataList conversions and the input checks.
Public Class UtilityTests

    Public Class Person
        Public Property Name As String
        Public Property Age As Integer
    End Class

    ''' <summary>Reads the settings through the library in the AppDomain it is created in.</summary>
    Public Class ConfigReader
        Inherits MarshalByRefObject
        Public Function Read() As String()
            Return {Config.Instance.getAppValue("SiteName"), Config.Instance.getAppValue("NoSuchKey"), Config.Instance.getConStr("testDb")}
        End Function
    End Class

    ''' <summary>
    ''' In a second AppDomain, such as the runner's, Mono's System.Web reads machine.config in place of the domain's
    ''' config file once its HttpRuntime has started (a rendered web control starts it), so this reads in a fresh domain.
    ''' </summary>
    <Fact>
    Public Sub Config_ReadsTheAppSettingsAndConnectionStringsOfTheConfigFile()
        Dim setup As New AppDomainSetup With {.ApplicationBase = Path.GetDirectoryName(GetType(ConfigReader).Assembly.Location),
                                              .ConfigurationFile = GetType(ConfigReader).Assembly.Location & ".config"}
        Dim domain As AppDomain = AppDomain.CreateDomain("config", Nothing, setup)
        Try
            Dim reader As ConfigReader = CType(domain.CreateInstanceAndUnwrap(GetType(ConfigReader).Assembly.FullName, GetType(ConfigReader).FullName), ConfigReader)
            Assert.Equal({"cydaLor tests", Nothing, "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=Test.mdb"}, reader.Read())
        Finally
            AppDomain.Unload(domain)
        End Try
    End Sub

    ''' <summary>Runs body on an open OleDbObject over a new, empty .mdb file, then closes it and deletes the file.</summary>
    Private Sub WithDatabase(ByVal body As Action(Of Sql.OleDbObject))
        Dim file As String = Path.GetTempFileName()
        Dim db As New Sql.OleDbObject("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & file)
        Try
            db.Open()
            body(db)
        Finally
            db.Close()
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub OleDbObject_CreatesATableInsertsRowsAndReadsThemBack()
        WithDatabase(Sub(db)
                         Assert.Equal(0, db.ExecuteSql("CREATE TABLE Door (ID INTEGER, DoorName TEXT(50))"))
                         Assert.Equal(1, db.ExecuteSql("INSERT INTO Door (ID, DoorName) VALUES (1, 'Front')"))
                         db.ExecuteSql("INSERT INTO Door (ID, DoorName) VALUES (2, 'Back')")
                         Dim dt As DataTable = db.getDataTable("SELECT DoorName FROM Door ORDER BY ID")
                         Assert.Equal({"Front", "Back"}, {dt.Rows(0)(0), dt.Rows(1)(0)})
                         Assert.Equal(2, db.getRecordCount("SELECT COUNT(*) FROM Door"))
                     End Sub)
    End Sub

    <Fact>
    Public Sub OleDbObject_OnAMissingTable_ThrowsWithTheProvidersMessage()
        WithDatabase(Sub(db)
                         Dim ex As Exception = Assert.Throws(Of Exception)(Function() db.getDataTable("SELECT * FROM Missing"))
                         Assert.Contains("no such table: Missing", ex.Message)
                     End Sub)
    End Sub

    <Fact>
    Public Sub DataList_TableToXmlAndBack_KeepsTheTableNameAndValues()
        Dim dt As New DataTable("Door")
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("DoorName", GetType(String))
        dt.Rows.Add(1, "Front")
        dt.Rows.Add(2, "Back")
        Dim xml As String = DataList.Instance.ConvertDataTableToXML(dt)
        Assert.StartsWith("<DocumentElement><Door><ID>1</ID><DoorName>Front</DoorName></Door>", xml)
        Dim back As DataTable = DataList.Instance.ConvertXMLToDataSet(xml).Tables("Door")
        Assert.Equal(2, back.Rows.Count)
        ' Without a schema in the XML every value comes back as text.
        Assert.Equal({"2", "Back"}, {back.Rows(1)("ID"), back.Rows(1)("DoorName")})
    End Sub

    <Fact>
    Public Sub DataList_ListToTableAndBack_KeepsEveryItem()
        Dim people As New List(Of Object) From {New Person With {.Name = "Ann", .Age = 30}, New Person With {.Name = "Bo", .Age = 41}}
        Dim dt As DataTable = DataList.Instance.getDataTableByList(people)
        Assert.Equal(GetType(Integer), dt.Columns("Age").DataType)
        Dim back As List(Of Person) = DataList.Instance.getListByDataTable(Of Person)(dt)
        Assert.Equal({"Ann:30", "Bo:41"}, back.ConvertAll(Function(p) p.Name & ":" & p.Age))
    End Sub

    <Fact>
    Public Sub Check_IsNumberAndIsDateTime_TellGoodInputFromBad()
        Assert.True(Check.Instance.IsNumber("12.5"))
        Assert.False(Check.Instance.IsNumber("12a"))
        Assert.True(Check.Instance.IsDateTime("2024-01-31 08:30"))
        Assert.False(Check.Instance.IsDateTime("2024-02-31"))
    End Sub

    ''' <summary>Four dot-separated parts below 256, or six parts (the first four checked), are accepted.</summary>
    <Theory>
    <InlineData("127.0.0.1", True)>
    <InlineData("127.255.255.255", True)>
    <InlineData("127.0.0.1.0.0", True)>
    <InlineData("127.0.0.256", False)>
    <InlineData("127.0.1", False)>
    <InlineData("127.0.0.1.1", False)>
    <InlineData("localhost", False)>
    <InlineData("", False)>
    Public Sub Check_IsValidIP_AcceptsAndRefusesTheseForms(ByVal ip As String, ByVal valid As Boolean)
        Assert.Equal(valid, Check.Instance.IsValidIP(ip))
    End Sub

    <Fact>
    Public Sub Check_IsValidIP_RefusesAnAddressWithTextAttached()
        Assert.False(Check.Instance.IsValidIP("127.0.0.1x"))
    End Sub

End Class
