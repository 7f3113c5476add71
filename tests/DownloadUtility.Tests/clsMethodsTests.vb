''' <summary>
''' The rules in clsMethods that the jobs rest on and that need no database.
''' </summary>
Public Class clsMethodsTests

    <Fact>
    Public Sub DecimalRoundUpMoney_RoundsToNearestFiveCents()
        Assert.Equal(12.35D, clsMethods.DecimalRoundUpMoney(12.37D))
        ' 12.375 lies midway between 12.35 and 12.40 and goes to 12.40, and the negative case
        ' shows the tie moves away from zero.
        Assert.Equal(12.4D, clsMethods.DecimalRoundUpMoney(12.375D))
        Assert.Equal(-12.4D, clsMethods.DecimalRoundUpMoney(-12.375D))
        ' Doubling overflows: the value comes back unrounded.
        Assert.Equal(Decimal.MaxValue, clsMethods.DecimalRoundUpMoney(Decimal.MaxValue))
    End Sub

    <Fact>
    Public Sub ConvertStringToDate_ReadsDayFirstWithDesignator()
        ' "05/12" is read day first, so December 5, and a single-digit hour is accepted.
        Assert.Equal(New Date(2026, 12, 5, 9, 5, 0), clsMethods.ConvertStringToDate("05/12/2026 9:05:00 AM"))
        ' The two-digit year 26 becomes 2026, and PM turns hour 09 into 21.
        Assert.Equal(New Date(2026, 12, 5, 21, 5, 0), clsMethods.ConvertStringToDate("05/12/26 09:05:00 PM"))
        ' A year-first string and Nothing both give Date.MinValue instead of throwing.
        Assert.Equal(Date.MinValue, clsMethods.ConvertStringToDate("2026-12-05 09:05:00"))
        Assert.Equal(Date.MinValue, clsMethods.ConvertStringToDate(Nothing))
    End Sub

    <Fact>
    Public Sub ConvertBitToBool_OnlyOneOrTrueIsTrue()
        Assert.True(clsMethods.ConvertBitToBool(" 1 "))
        Assert.True(clsMethods.ConvertBitToBool("True"))
        Assert.False(clsMethods.ConvertBitToBool("0"))
        Assert.False(clsMethods.ConvertBitToBool("yes"))
        ' Unlike other unmatched text such as "yes", Nothing throws rather than returning False.
        Assert.Throws(Of NullReferenceException)(Sub() clsMethods.ConvertBitToBool(Nothing))
    End Sub

    <Fact>
    Public Sub ExportDataTableToCSV_QuotesEveryField()
        Dim dt As New DataTable
        dt.Columns.Add("ID", GetType(Integer))
        dt.Columns.Add("DESC", GetType(String))
        dt.Rows.Add(1, "Bolt ""M8""")
        dt.Rows.Add(2, DBNull.Value)
        ' Every field is quoted, inner quotes are doubled, DBNull becomes an empty quoted field,
        ' and each row ends with a space before CRLF.
        Assert.Equal("""ID"",""DESC"" " & vbCrLf & """1"",""Bolt """"M8"""""" " & vbCrLf & """2"","""" " & vbCrLf,
                     clsMethods.ExportDataTableToCSV(dt))
    End Sub

    <Fact>
    Public Sub ExtractServerConnectionString_KeepsTextBetweenFirstAndSecondEquals()
        Dim sp As ServerProperties = clsMethods.ExtractServerConnectionString("Data Source=127.0.0.1,14330;Initial Catalog=VeltaRio;User ID=sa;Password=a=b")
        Assert.Equal("127.0.0.1,14330", sp.ServerName)
        Assert.Equal("VeltaRio", sp.DatabaseName)
        Assert.Equal("sa", sp.Username)
        ' "a=b" yields "a" because each part keeps only the text between its first and second
        ' equals sign.
        Assert.Equal("a", sp.Password)
    End Sub

End Class
