Imports System.IO
Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports System.Web.Script.Serialization
Imports Npgsql

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The site as scripts/start serves it, driven as a browser does: a signed-in session, GETs, postbacks
''' that send the form's fields back, and page methods called as JSON. The database is refilled with
''' data.sql before each test.
''' </summary>
Public Class Site
    ''' <summary>
    ''' Every request starts from Root: Open and PostBack go to Root &amp; Url, while PageMethod
    ''' goes to Root &amp; PagePath, so page methods never carry the bill query.
    ''' </summary>
    Public Const Root As String = "http://127.0.0.1:8080"
    Public Const PagePath As String = "/LabResult/NormalValueResultEntry.aspx"
    Public Const BillQuery As String = "?BmcSlno=B1&bmcCnt=1&PdCode=&Module=LR&TestPdCode=GLU"
    Private Const ConnectionString As String = "Host=127.0.0.1;Port=5433;Username=postgres;Database=labresult"

    ''' <summary>
    ''' Each Site has its own client, and its CookieContainer carries the sign-in cookies to every
    ''' later call. Redirects are not followed, so Open can report a 302 instead of landing on the
    ''' target.
    ''' </summary>
    Private ReadOnly client As HttpClient
    Public Property Url As String = PagePath & BillQuery

    Public Sub New(Optional ByVal signedIn As Boolean = True)
        client = New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = False})
        ' The sign-in response is never read; only the cookies it sets are kept. A Site made with
        ' signedIn False sends every request without them.
        If signedIn Then client.GetAsync(Root & "/SignIn.ashx?HoCode=H1&UserCode=U1&UserName=Asha&LbCode=L1&PgCode=ALL&OutletCode=L1&CounterCode=C1&ReturnUrl=" & Uri.EscapeDataString(Url)).Wait()
    End Sub

    ''' <summary>
    ''' The truncate and data.sql go in one command, so every test starts from the same rows in all
    ''' the listed tables. data.sql is read from the test output directory.
    ''' </summary>
    Public Shared Sub Refill()
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Dim tables As String = "hospital, users, usermenu, labparameter, labtechnician, labsymbol, proceduregroup, usergroup, procedure, doctor, patient, billmast, equipment, testresult, labmethod, agecategory, normalrange, normalvaluelist"
            Using command As New NpgsqlCommand("truncate " & tables & "; " & File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data.sql")), connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Shared Function Query(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using connection As New NpgsqlConnection(ConnectionString)
            ' Fill opens and closes the connection itself, which is why no Open is called here.
            Using adapter As New NpgsqlDataAdapter(sql, connection)
                adapter.Fill(table)
            End Using
        End Using
        Return table
    End Function

    Public Shared Sub Execute(ByVal sql As String)
        Using connection As New NpgsqlConnection(ConnectionString)
            connection.Open()
            Using command As New NpgsqlCommand(sql, connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Form fields or page-method arguments from name, value pairs.</summary>
    Public Shared Function Changes(ByVal ParamArray pairs() As String) As Dictionary(Of String, String)
        ' Pairs are read two at a time, and a repeated name keeps its last value. For example,
        ' Changes("a","1","b","2") gives {a:1, b:2}. An odd count throws on the final pairs(i +
        ' 1).
        Dim result As New Dictionary(Of String, String)
        For i As Integer = 0 To pairs.Length - 1 Step 2
            result(pairs(i)) = pairs(i + 1)
        Next
        Return result
    End Function

    ''' <summary>GETs the page; a redirect answers "Location: " and where it goes.</summary>
    Public Function Open() As String
        Dim response As HttpResponseMessage = client.GetAsync(Root & Url).Result
        ' Only 302 is turned into a Location line; any other status returns its body unchanged.
        If CInt(response.StatusCode) = 302 Then Return "Location: " & response.Headers.Location.ToString()
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Posts the form of page back with what a browser sends, and the changes given.</summary>
    Public Function PostBack(ByVal page As String, ByVal changes As Dictionary(Of String, String)) As String
        ' The post starts from everything Fields finds on the page, hidden inputs included, so the
        ' page receives its own state back; the changes then overwrite or add names.
        Dim form As Dictionary(Of String, String) = Fields(page)
        For Each change As KeyValuePair(Of String, String) In changes
            form(change.Key) = change.Value
        Next
        Dim body As New FormUrlEncodedContent(form)
        ' The status is not checked; whatever body comes back is returned.
        Return client.PostAsync(Root & Url, body).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>Clicks a server button (HtmlInputButton, or an ASP.NET Button when value is given).</summary>
    Public Function Click(ByVal page As String, ByVal name As String, Optional ByVal value As String = Nothing, Optional ByVal changes As Dictionary(Of String, String) = Nothing) As String
        ' The caller's dictionary is copied, so adding the button does not change it.
        Dim all As New Dictionary(Of String, String)(If(changes, New Dictionary(Of String, String)))
        ' Fields drops button and submit inputs because a browser sends only the one clicked.
        ' Without a value, the name goes in __EVENTTARGET; with a value, the name=value pair is
        ' sent as a submit button's would be.
        If value Is Nothing Then all("__EVENTTARGET") = name Else all(name) = value
        Return PostBack(page, all)
    End Function

    ''' <summary>Clicks an image button, such as a grid row's result button.</summary>
    Public Function ClickImage(ByVal page As String, ByVal name As String) As String
        ' An image button counts as clicked when its .x and .y coordinates are posted; the values
        ' themselves do not matter.
        Return PostBack(page, New Dictionary(Of String, String) From {{name & ".x", "1"}, {name & ".y", "1"}})
    End Function

    ''' <summary>Picks a grid row for editing (0 is the first row).</summary>
    Public Function PickRow(ByVal page As String, ByVal index As Integer) As String
        ' The grid's first row is ctl02, so index 0 gives grdResult$ctl02$btnResultEntry and index
        ' 9 gives ctl11.
        Return ClickImage(page, "grdResult$ctl" & (index + 2).ToString("00") & "$btnResultEntry")
    End Function

    Public Function PageMethod(ByVal name As String, ByVal paramData As Dictionary(Of String, String)) As Object
        Dim json As New JavaScriptSerializer
        ' The body is {"paramData": {...}}, so the page method must take one argument named
        ' paramData.
        Dim content As New StringContent(json.Serialize(New Dictionary(Of String, Object) From {{"paramData", paramData}}), Encoding.UTF8, "application/json")
        Dim answer As String = client.PostAsync(Root & PagePath & "/" & name, content).Result.Content.ReadAsStringAsync().Result
        ' The reply's value sits under "d", and that value is returned as JavaScriptSerializer
        ' builds it.
        Return json.Deserialize(Of Dictionary(Of String, Object))(answer)("d")
    End Function

    ''' <summary>The form fields a browser would post: enabled inputs, checked boxes, text areas, selected options.</summary>
    Public Shared Function Fields(ByVal page As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        ' Matching is regex-based and only finds attributes written with double quotes.
        For Each m As Match In Regex.Matches(page, "<input([^>]*)>")
            Dim attributes As String = m.Groups(1).Value
            Dim name As String = Attribute(attributes, "name")
            Dim type As String = If(Attribute(attributes, "type"), "text")
            ' Disabled is recognised only in the exact form disabled="disabled".
            If name Is Nothing OrElse {"button", "submit", "image"}.Contains(type) OrElse attributes.Contains("disabled=""disabled""") Then Continue For
            ' Any attribute text containing "checked" counts as checked. A checked box with no
            ' value posts "on".
            If type = "checkbox" AndAlso Not attributes.Contains("checked") Then Continue For
            result(name) = If(Attribute(attributes, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each m As Match In Regex.Matches(page, "<textarea([^>]*)>(.*?)</textarea>", RegexOptions.Singleline)
            Dim name As String = Attribute(m.Groups(1).Value, "name")
            ' Leading CR and LF characters are dropped, matching the newline a browser strips
            ' after the opening tag.
            If name IsNot Nothing Then result(name) = HttpUtility.HtmlDecode(m.Groups(2).Value.TrimStart(ControlChars.Cr, ControlChars.Lf))
        Next
        For Each m As Match In Regex.Matches(page, "<select([^>]*)>(.*?)</select>", RegexOptions.Singleline)
            Dim name As String = Attribute(m.Groups(1).Value, "name")
            If name Is Nothing OrElse m.Groups(1).Value.Contains("disabled") Then Continue For
            Dim options As MatchCollection = Regex.Matches(m.Groups(2).Value, "<option([^>]*)>")
            ' Options are tested by the substring "selected".
            Dim chosen = options.Cast(Of Match).FirstOrDefault(Function(o) o.Groups(1).Value.Contains("selected"))
            ' When no option is marked, the first one is posted, as a browser would do; a select
            ' with no options posts nothing.
            If chosen Is Nothing AndAlso options.Count > 0 Then chosen = options(0)
            If chosen IsNot Nothing Then result(name) = Attribute(chosen.Groups(1).Value, "value")
        Next
        Return result
    End Function

    Private Shared Function Attribute(ByVal attributes As String, ByVal name As String) As String
        ' \b keeps a name from matching the tail of a longer word, so "type" does not match inside
        ' "prototype=". A missing attribute returns Nothing rather than an empty string, so
        ' callers can tell the two apart.
        Dim m As Match = Regex.Match(attributes, "\b" & name & "=""([^""]*)""")
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The text inside the element with that id.</summary>
    Public Shared Function Text(ByVal page As String, ByVal id As String) As String
        ' Only the text before the element's first child tag is taken, then decoded and trimmed. A
        ' missing id returns Nothing.
        Dim m As Match = Regex.Match(page, "id=""" & id & """[^>]*>([^<]*)<")
        Return If(m.Success, HttpUtility.HtmlDecode(m.Groups(1).Value).Trim, Nothing)
    End Function

    ''' <summary>The messages that the response asks ShowError to show.</summary>
    Public Shared Function Messages(ByVal page As String) As List(Of String)
        ' Only calls after the first "<form" count, which skips the function's own definition
        ' earlier in the page. With no form, IndexOf returns -1 and every call counts. Each
        ' message comes out as "kind: text", and text containing an apostrophe is not matched.
        Return Regex.Matches(page, "ShowError\('(\w+)','([^']*)'\)").Cast(Of Match).Where(Function(m) m.Index > page.IndexOf("<form")).Select(Function(m) m.Groups(1).Value & ": " & m.Groups(2).Value.Trim).ToList()
    End Function
End Class
