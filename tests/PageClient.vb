Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Xml.Linq
Imports Npgsql

''' <summary>A browser's part: signs in through the stand-in, keeps the cookie, and posts the page's form back
''' with the fields that it rendered.</summary>
Public Class PageClient
    ''' <summary>
    ''' The SITE_URL environment variable overrides the local default.
    ''' </summary>
    Public Shared ReadOnly SiteUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/Collection/CashCloseView.aspx"
    Private ReadOnly _http As HttpClient
    ''' <summary>
    ''' Body of the last response; Fields, Click and the row readers all parse it, so they describe
    ''' the page as last fetched.
    ''' </summary>
    Public Property Html As String = ""

    Public Sub New(Optional followRedirects As Boolean = True)
        ' The cookie container keeps the session cookie between requests; turning redirects off
        ' lets a test see a 302 itself.
        _http = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = followRedirects})
    End Sub

    Public Function [Get](path As String) As HttpResponseMessage
        ' .Result blocks until the response arrives, keeping the tests sequential.
        Dim response As HttpResponseMessage = _http.GetAsync(SiteUrl & path).Result
        Html = response.Content.ReadAsStringAsync().Result
        Return response
    End Function

    Public Sub SignIn(userCode As String, userName As String, hoCode As String)
        ' Only the user name is URL-encoded; with redirects on, the redirect to the page is
        ' followed, so Html ends as the list page.
        [Get]("/SignIn.axd?UserCode=" & userCode & "&UserName=" & HttpUtility.UrlEncode(userName) & "&HoCode=" & hoCode)
    End Sub

    ''' <summary>The value of each enabled input that the page rendered, by name.</summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        ' Scans the inputs with a regex; only double-quoted attributes are read, names are
        ' lower-cased and values HTML-decoded.
        For Each input As Match In Regex.Matches(Html, "<input\b[^>]*>")
            Dim attributes As New Dictionary(Of String, String)
            For Each attribute As Match In Regex.Matches(input.Value, "([\w-]+)=""([^""]*)""")
                attributes(attribute.Groups(1).Value.ToLowerInvariant()) = WebUtility.HtmlDecode(attribute.Groups(2).Value)
            Next
            ' Disabled inputs and buttons are left out, since a browser posts neither unless a
            ' button is the one clicked.
            If attributes.ContainsKey("name") AndAlso Not attributes.ContainsKey("disabled") AndAlso
               Not {"submit", "image", "button"}.Contains(attributes("type")) Then
                result(attributes("name")) = If(attributes.ContainsKey("value"), attributes("value"), "")
            End If
        Next
        Return result
    End Function

    ''' <summary>Posts the form back as a click on the control: a submit button's name, an image button's
    ''' coordinates, or __EVENTTARGET for a button that posts back through script.</summary>
    Public Sub Click(control As String, Optional changes As Dictionary(Of String, String) = Nothing)
        ' Starting from the rendered fields posts hidden state such as view state back unchanged;
        ' changes override or add values.
        Dim form As Dictionary(Of String, String) = Fields()
        If changes IsNot Nothing Then
            For Each change In changes
                form(change.Key) = change.Value
            Next
        End If
        ' An image button posts its click point as name.x and name.y; this pattern expects type
        ' right before name.
        If Regex.IsMatch(Html, "type=""image"" name=""" & Regex.Escape(control) & """") Then
            form(control & ".x") = "4"
            form(control & ".y") = "4"
        ElseIf Regex.IsMatch(Html, "name=""" & Regex.Escape(control) & """[^>]*type=""submit""") Then
            form(control) = "x"
        Else
            ' Anything else is sent as the postback target, as script-driven controls do.
            form("__EVENTTARGET") = control
        End If
        Dim body As String = String.Join("&", form.Select(Function(f) HttpUtility.UrlEncode(f.Key) & "=" & HttpUtility.UrlEncode(f.Value)))
        Dim response As HttpResponseMessage = _http.PostAsync(SiteUrl & PagePath, New StringContent(body, Text.Encoding.UTF8, "application/x-www-form-urlencoded")).Result
        Html = response.Content.ReadAsStringAsync().Result
        ' A server error fails the test at the click rather than at a later assertion.
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
    End Sub

    ''' <summary>The list's rows as "user total".</summary>
    Public Function ListRows() As List(Of String)
        ' Pairs the user cell's title with the first word of the next total cell, found by its
        ' exact inline style, giving e.g. "Tess Able 1000.00".
        Return Regex.Matches(Html, "title='([^']*)'>\s*[^<]*</td>\s*<td style=""width: 15%; text-align: right; font-size: 13px;"" title='[^']*'>\s*([^\s<]+)").
            Cast(Of Match).Select(Function(m) m.Groups(1).Value & " " & m.Groups(2).Value).ToList()
    End Function

    ''' <summary>The name of a row button (ImageButton1 views, DietListingimgEdit edits) of the list row "user total".</summary>
    Public Function RowButton(row As String, button As String) As String
        ' IndexOf takes the first of equal rows; list row 0 gives
        ' rptCollection$ctl01$ImageButton1.
        Dim index As Integer = ListRows().IndexOf(row)
        Assert.True(index >= 0, "no list row " & row)
        Return String.Format("rptCollection$ctl{0:00}${1}", index + 1, button)
    End Function

    ''' <summary>The denomination grid's rows as "description currencies coins amount"; a disabled box shows as "-".</summary>
    Public Function GridRows() As List(Of String)
        ' Matches lazily from each denomination label through the next currency box, coin box and
        ' amount label; Trim drops the space left by an empty amount, giving "200 Note 0 -".
        Return Regex.Matches(Html, "lblDenomination[^>]*>([^<]*)</span>[\s\S]*?(<input[^>]*txtNoOfCurrency[^>]*>)[\s\S]*?(<input[^>]*txtNoOfCoin[^>]*>)[\s\S]*?lblAmount[^>]*>([^<]*)</span>").
            Cast(Of Match).Select(Function(m) String.Join(" ", m.Groups(1).Value, BoxValue(m.Groups(2).Value), BoxValue(m.Groups(3).Value), m.Groups(4).Value).Trim()).ToList()
    End Function

    Private Shared Function BoxValue(input As String) As String
        ' Any mention of disabled in the tag marks the box as off.
        If input.Contains("disabled") Then Return "-"
        Return Regex.Match(input, "value=""([^""]*)""").Groups(1).Value
    End Function

    Public Shared Function GridBox(row As Integer, box As String) As String
        ' Grid row 0 is ctl02, so GridBox(6, "txtNoOfCoin") gives
        ' grdDenominations$ctl08$txtNoOfCoin.
        Return String.Format("grdDenominations$ctl{0:00}${1}", row + 2, box)
    End Function

    Public Function Shows(id As String) As Boolean
        ' Only checks that an element with that id is in the markup, not whether it is styled
        ' hidden.
        Return Html.Contains("id=""" & id & """")
    End Function
End Class

''' <summary>The tests' own rows, written into the database that src/web.config names.</summary>
Public Module TestDb
    ''' <summary>
    ''' Read once for the module.
    ''' </summary>
    Private ReadOnly ConnectionString As String = LoadConnectionString()

    Private Function LoadConnectionString() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        ' Climbs from the test binaries' folder until it finds a folder holding src/web.config.
        Do Until File.Exists(Path.Combine(folder.FullName, "src", "web.config"))
            folder = folder.Parent
        Loop
        ' Takes the first add element named CashClose, the same entry DataAccess reads.
        Return XDocument.Load(Path.Combine(folder.FullName, "src", "web.config")).Descendants("add").
            First(Function(e) CStr(e.Attribute("name")) = "CashClose").Attribute("connectionString").Value
    End Function

    ''' <summary>
    ''' Unlike DataAccess.NewCommand, it passes Nothing through as given; it returns the first
    ''' column of the first row, or Nothing when there is no row.
    ''' </summary>
    Public Function Query(sql As String, ParamArray nameValues() As Object) As Object
        Using con As New NpgsqlConnection(ConnectionString)
            con.Open()
            Using cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To nameValues.Length - 2 Step 2
                    cmd.Parameters.AddWithValue(CStr(nameValues(i)), nameValues(i + 1))
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>A close of the user in the hospital, closed at the time, with counts as "denomination serial:notes:coins".</summary>
    Public Sub AddClose(cmcSlno As Integer, hoCode As String, userCode As String, closedAt As Date, ParamArray counts() As String)
        ' Values go in table order: serial, hospital, user, a start eight hours before the close,
        ' then the close time.
        Query("INSERT INTO cash_close VALUES (@cmc, @ho, @us, @closed - interval '8 hours', @closed)", "cmc", cmcSlno, "ho", hoCode, "us", userCode, "closed", closedAt)
        For Each count As String In counts
            Dim part() As String = count.Split(":"c)
            ' The amount is computed from the denomination table as the page's save does, e.g.
            ' "7:0:6" gives 6 × 5 = 30; an unknown serial inserts nothing, and the user is stored
            ' as both owner and editor.
            Query("INSERT INTO cash_close_denomination SELECT @cmc, cdn_slno, @notes, @coins, (@notes + @coins) * cdn_denomination, @us, @ho, @us " &
                  "FROM denomination WHERE cdn_slno = @cdn", "cmc", cmcSlno, "cdn", CInt(part(0)), "notes", CInt(part(1)), "coins", CInt(part(2)), "us", userCode, "ho", hoCode)
        Next
    End Sub
End Module
