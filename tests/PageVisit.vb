Imports System.Net
Imports System.Net.Http
Imports System.Text.RegularExpressions
Imports Npgsql
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One user's visit of the page that run.sh serves (PAGE_URL): the page as the last response left
''' it, and postbacks that send its own fields as the browser does.
''' </summary>
Public Class PageVisit

    Private ReadOnly client As New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer()})

    Public Property Html As String

    Public Sub New()
        Html = client.GetStringAsync(Environment.GetEnvironmentVariable("PAGE_URL")).Result
    End Sub

    ''' <summary>
    ''' Posts the page's fields back with __EVENTTARGET set to the control. The changes are name,
    ''' value pairs; a value of Nothing leaves the field out (an unticked box).
    ''' </summary>
    Public Sub Post(ByVal target As String, ByVal ParamArray changes() As String)
        Html = Send(target, False, changes)
    End Sub

    ''' <summary>
    ''' The same as an asynchronous postback of updMessage: the delta that the page script gets.
    ''' </summary>
    Public Function PostAsync(ByVal target As String) As String
        Return Send(target, True)
    End Function

    Private Function Send(ByVal target As String, ByVal asynchronous As Boolean, ByVal ParamArray changes() As String) As String
        Dim form As Dictionary(Of String, String) = Fields()
        form("__EVENTTARGET") = target
        For i As Integer = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then form.Remove(changes(i)) Else form(changes(i)) = changes(i + 1)
        Next
        Dim request As New HttpRequestMessage(HttpMethod.Post, Environment.GetEnvironmentVariable("PAGE_URL"))
        If asynchronous Then
            form("script1") = "updMessage|" & target
            form("__ASYNCPOST") = "true"
            request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        End If
        request.Content = New FormUrlEncodedContent(form)
        Dim response As HttpResponseMessage = client.SendAsync(request).Result
        Assert.Equal(HttpStatusCode.OK, response.StatusCode)
        Return response.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>
    ''' The fields that the browser would send: the hidden and text inputs, the ticked boxes and the
    ''' selected option of each list.
    ''' </summary>
    Public Function Fields() As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        For Each tag As Match In Regex.Matches(Html, "<input[^>]*>")
            Dim name As String = Attribute(tag.Value, "name"), type As String = Attribute(tag.Value, "type")
            If name Is Nothing OrElse type = "button" OrElse type = "image" Then Continue For
            If type = "checkbox" AndAlso Attribute(tag.Value, "checked") Is Nothing Then Continue For
            result(name) = If(Attribute(tag.Value, "value"), If(type = "checkbox", "on", ""))
        Next
        For Each list As Match In Regex.Matches(Html, "<select name=""([^""]*)""")
            Dim chosen As Dictionary(Of String, String) = Options(list.Groups(1).Value).Find(Function(o) o.ContainsKey("selected"))
            If chosen Is Nothing Then chosen = Options(list.Groups(1).Value).FirstOrDefault()
            If chosen IsNot Nothing Then result(list.Groups(1).Value) = chosen("value")
        Next
        Return result
    End Function

    ''' <summary>
    ''' The options of a list, each with its attributes and its text under "text".
    ''' </summary>
    Public Function Options(ByVal list As String) As List(Of Dictionary(Of String, String))
        Dim body As String = Regex.Match(Html, "<select name=""" & Regex.Escape(list) & """.*?</select>", RegexOptions.Singleline).Value
        Dim result As New List(Of Dictionary(Of String, String))
        For Each item As Match In Regex.Matches(body, "<option([^>]*)>([^<]*)</option>")
            Dim attributes As New Dictionary(Of String, String) From {{"text", WebUtility.HtmlDecode(item.Groups(2).Value)}}
            For Each pair As Match In Regex.Matches(item.Groups(1).Value, "([\w-]+)=""([^""]*)""")
                attributes(pair.Groups(1).Value) = WebUtility.HtmlDecode(pair.Groups(2).Value)
            Next
            result.Add(attributes)
        Next
        Return result
    End Function

    ''' <summary>
    ''' The option texts of a list.
    ''' </summary>
    Public Function Texts(ByVal list As String) As List(Of String)
        Return Options(list).Select(Function(o) o("text")).ToList()
    End Function

    ''' <summary>
    ''' The chosen columns as their hidden fields hold them: "name|id|type|order" a row.
    ''' </summary>
    Public Function Columns() As List(Of String)
        Dim form As Dictionary(Of String, String) = Fields()
        Return form.Keys.Where(Function(k) k.EndsWith("$hidRPTColumnName")).Select(Function(k) k.Replace("$hidRPTColumnName", "")).
            Select(Function(row) String.Join("|", {"Name", "ID", "Type", "Order"}.Select(Function(part) form(row & "$hidRPTColumn" & part)))).ToList()
    End Function

    ''' <summary>
    ''' The data heads listed for ticking: "TF_SLNO|head" a row.
    ''' </summary>
    Public Function Heads() As List(Of String)
        Dim form As Dictionary(Of String, String) = Fields()
        Return form.Keys.Where(Function(k) k.EndsWith("$hidTfSlno")).Select(Function(k) form(k) & "|" & form(k.Replace("$hidTfSlno", "$hidTFData"))).ToList()
    End Function

    ''' <summary>
    ''' The columns that the page left in Session("ReportHeads") for the report, as Columns gives them.
    ''' </summary>
    Public Function ReportHeads() As List(Of String)
        Dim url As New Uri(New Uri(Environment.GetEnvironmentVariable("PAGE_URL")), "/ReportHeads.axd")
        Return client.GetStringAsync(url).Result.Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).ToList()
    End Function

    Public Function Value(ByVal id As String) As String
        Return Attribute(Regex.Match(Html, "<input[^>]*id=""" & id & """[^>]*>").Value, "value")
    End Function

    Public Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>
    ''' Empties the test database (TEST_DATABASE) and gives it two departments, two organs and four
    ''' data heads: Cardiology has Ejection fraction and Heart rate (Heart) and Stroke scale (Brain);
    ''' Neurology has GCS (Brain).
    ''' </summary>
    Public Shared Sub ResetDatabase()
        Execute("TRUNCATE department, organ, followup_datahead, report_template, report_template_column RESTART IDENTITY CASCADE;
                 INSERT INTO department VALUES ('CARD', 'Cardiology'), ('NEURO', 'Neurology');
                 INSERT INTO organ VALUES ('HRT', 'Heart'), ('BRN', 'Brain');
                 INSERT INTO followup_datahead (tf_dp_code, tf_oc_code, tfc_datahead) VALUES
                     ('CARD', 'HRT', 'Ejection fraction'), ('CARD', 'HRT', 'Heart rate'), ('CARD', 'BRN', 'Stroke scale'), ('NEURO', 'BRN', 'GCS')")
    End Sub

    Public Shared Sub Execute(ByVal sql As String)
        Using con As New NpgsqlConnection(Environment.GetEnvironmentVariable("TEST_DATABASE")), cmd As New NpgsqlCommand(sql, con)
            con.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>
    ''' The rows of a query, each as its values joined by "|".
    ''' </summary>
    Public Shared Function Query(ByVal sql As String) As List(Of String)
        Dim rows As New List(Of String)
        Using con As New NpgsqlConnection(Environment.GetEnvironmentVariable("TEST_DATABASE")), cmd As New NpgsqlCommand(sql, con)
            con.Open()
            Using reader As NpgsqlDataReader = cmd.ExecuteReader()
                While reader.Read()
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) Convert.ToString(reader(i)))))
                End While
            End Using
        End Using
        Return rows
    End Function

End Class
