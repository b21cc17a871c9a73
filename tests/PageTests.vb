Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql

''' <summary>
''' Puts in the petty cash rows that the page tests search for, and removes them afterwards:
''' 777701 to 777711 of hospital HO1 (the sign-in stand-in's code) on 01/03/2026, Receipt for odd
''' numbers, 777703 cancelled; 777712, a Payment of HO1 on 02/03/2026; and 777700, a Receipt of
''' hospital HO2 on 01/03/2026 that the page must never list.
''' </summary>
Public Class PettyCashRows
    Implements IDisposable

    Public Sub New()
        Dispose() ' rows left by a run that stopped midway
        ' generate_series yields n from 0 to 12, one row each, and n / 12 is integer division, so
        ' only n = 12 moves to the next day. For n = 3 the row is 777703, type R, amount 30,
        ' serial '3' and cancel 1, which the page shows as 30.00 with a checked box.
        Execute("INSERT INTO IPPETTYCASH (ITC_MHCODE, PC_NO, PCD_DATE, PCC_TYPE, PCC_DESC, PCN_AMOUNT, PCC_SLNO, PCCANCEL) " &
                "SELECT CASE WHEN n = 0 THEN 'HO2' ELSE 'HO1' END, (777700 + n)::text, @day + interval '10 hours' + (n / 12) * interval '1 day', " &
                "CASE WHEN n % 2 = 0 AND n > 0 THEN 'P' ELSE 'R' END, 'Test row ' || n, n * 10, n::text, CASE WHEN n = 3 THEN 1 ELSE 0 END " &
                "FROM generate_series(0, 12) AS n")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs after the tests and again before inserting; the two-day window and the 7777 prefix
        ' keep it away from other rows.
        Execute("DELETE FROM IPPETTYCASH WHERE PCD_DATE >= @day AND PCD_DATE < @day + interval '2 days' AND PC_NO LIKE '7777%'")
    End Sub

    Private Shared Sub Execute(ByVal sql As String)
        Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("CAS").ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.Parameters.AddWithValue("day", New Date(2026, 3, 1))
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

End Class

''' <summary>
''' What a user does on the page, driven over HTTP against the running site (start.sh) with plain postbacks.
''' </summary>
Public Class PageTests
    Implements IClassFixture(Of PettyCashRows)

    Private Shared ReadOnly PageUrl As String = "http://127.0.0.1:" & If(Environment.GetEnvironmentVariable("PORT"), "8080") & "/IP/SearchPettyCash.aspx"
    ''' <summary>
    ''' Formatted with the invariant culture so it compares equal to the date the page prefills.
    ''' </summary>
    Private Shared ReadOnly Today As String = Date.Today.ToString("dd/MM/yyyy", Globalization.CultureInfo.InvariantCulture)
    ''' <summary>
    ''' The default handler keeps cookies, so the session, and with it the hospital code, carries
    ''' from Open to each postback.
    ''' </summary>
    Private ReadOnly _client As New HttpClient

    Private Function Open() As String
        Return _client.GetStringAsync(PageUrl).Result
    End Function

    ''' <summary>Posts the page back with its hidden state, the search inputs and the given fields.</summary>
    Private Function PostBack(ByVal page As String, ByVal pettyCash As String, ByVal dateText As String, ByVal type As String, ByVal ParamArray fields() As String) As String
        ' The hidden state comes from the response being posted back, so each step continues from
        ' the page that the previous one returned.
        Dim form As New Dictionary(Of String, String) From {
            {"__VIEWSTATE", Hidden(page, "__VIEWSTATE")}, {"__EVENTVALIDATION", Hidden(page, "__EVENTVALIDATION")},
            {"txtpettycash", pettyCash}, {"txtdate", dateText}, {"DdlType", type}}
        ' fields holds name, value pairs; a pair may overwrite a search input as well as add a
        ' field.
        For i As Integer = 0 To fields.Length - 1 Step 2
            form(fields(i)) = fields(i + 1)
        Next
        Return _client.PostAsync(PageUrl, New FormUrlEncodedContent(form)).Result.Content.ReadAsStringAsync().Result
    End Function

    Private Function Search(ByVal page As String, ByVal pettyCash As String, ByVal dateText As String, ByVal type As String) As String
        ' The button's name and caption are what a browser sends when that button is clicked.
        Return PostBack(page, pettyCash, dateText, type, "btnPatientSearch", "Search [Alt+R]")
    End Function

    ''' <summary>
    ''' Expects id to come before value in the tag; when nothing matches, Groups(1).Value is an
    ''' empty string.
    ''' </summary>
    Private Shared Function Hidden(ByVal page As String, ByVal name As String) As String
        Return Regex.Match(page, "id=""" & name & """ value=""([^""]*)""").Groups(1).Value
    End Function

    Private Shared Function Value(ByVal page As String, ByVal name As String) As String
        Return Regex.Match(page, "name=""" & name & """[^>]* value=""([^""]*)""").Groups(1).Value
    End Function

    ''' <summary>The petty cash numbers that the grid lists, in order.</summary>
    Private Shared Function Listed(ByVal page As String) As String()
        ' Only cells whose whole text is a six-digit 7777 number count, so the serial and amount
        ' cells are left out.
        Return Regex.Matches(page, "<td[^>]*>(7777\d\d)</td>").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function

    <Fact>
    Public Sub OpenShowsTodayNoTypeAndAnEmptyGrid()
        Dim page As String = Open()
        Assert.Equal(Today, Value(page, "txtdate"))
        Assert.DoesNotMatch("selected=""selected"" value=""[12]""", page)
        Assert.DoesNotContain("id=""grdPatients""", page)
    End Sub

    <Fact>
    Public Sub SearchListsMatchingRowsOfTheSessionsHospitalOnly()
        ' Prefix 77770 with type 1 keeps the odd Receipt rows up to 777709: 777711 fails the
        ' prefix, the even rows are Payments, and 777700 belongs to HO2.
        Dim page As String = Search(Open(), "77770", "01/03/2026", "1")
        Assert.Equal({"777701", "777703", "777705", "777707", "777709"}, Listed(page))
        Assert.Matches("<thead>\s*<tr[^>]*>\s*<th[^>]*>Sl#</th><th[^>]*>Petty Cash #</th><th[^>]*>Date</th><th[^>]*>Type</th><th[^>]*>Description</th><th[^>]*>Amount</th><th[^>]*>Cancel</th>", page)
        Assert.Matches(">777703</td><td[^>]*>[^<]*2026 10:00:00</td><td[^>]*>R</td><td[^>]*>Test row 3</td><td[^>]*>30.00</td><td[^>]*>\s*<input id=""pccslno"" type=""hidden"" data-pccslno='3'[^>]*>\s*<span[^>]*><input [^>]*checked=""checked""", page)
        ' Only the cancelled row, 777703, has a checked box.
        Assert.Equal(1, Regex.Matches(page, "checked=""checked""").Count)
        ' Searching again from the results page: the next day with type 2 finds only the Payment.
        Assert.Equal({"777712"}, Listed(Search(page, "7777", "02/03/2026", "2")))
    End Sub

    <Fact>
    Public Sub SearchWithADateThatDoesNotExistWarnsAndDoesNotSearch()
        ' The same impossible date that ConvertToDate rejects; the page warns instead of querying.
        Dim page As String = Search(Open(), "7777", "31/02/2026", "0")
        Assert.Contains("ShowError('Warning','Invalid date')", page)
        Assert.Empty(Listed(page))
    End Sub

    <Fact>
    Public Sub SearchThatMatchesNothingWarnsAndEmptiesTheGrid()
        ' A first search fills the grid so that the second can show a miss empties it.
        Dim page As String = Search(Open(), "7777", "01/03/2026", "0")
        Assert.NotEmpty(Listed(page))
        page = Search(page, "777799", "01/03/2026", "0")
        Assert.Contains("ShowError('Warning','Petty Cash Not Found ')", page)
        Assert.Empty(Listed(page))
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheInputsAndTheGrid()
        Dim page As String = Search(Open(), "7777", "01/03/2026", "2")
        Assert.NotEmpty(Listed(page))
        page = PostBack(page, "7777", "01/03/2026", "2", "btnClear", " Clear [Alt+C]")
        Assert.Equal("", Value(page, "txtpettycash"))
        Assert.Equal(Today, Value(page, "txtdate"))
        Assert.DoesNotMatch("selected=""selected"" value=""[12]""", page)
        Assert.Empty(Listed(page))
    End Sub

    <Fact>
    Public Sub PageTwoShowsTheNextRowsNumberedOn()
        Dim page As String = Search(Open(), "7777", "01/03/2026", "0")
        ' Type 0 matches both R and P rows, so all eleven HO1 rows of the day match, and the first
        ' page holds ten.
        Assert.Equal(10, Listed(page).Length)
        ' These two fields are what the grid's pager link posts for page two.
        page = PostBack(page, "7777", "01/03/2026", "0", "__EVENTTARGET", "grdPatients", "__EVENTARGUMENT", "Page$2")
        Assert.Equal({"777711"}, Listed(page))
        ' The serial column keeps counting across pages, so the one row on page two is numbered
        ' 11.
        Assert.Matches("<td[^>]*>\s*11\s*</td><td[^>]*>777711</td>", page)
    End Sub

End Class
