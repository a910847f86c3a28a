Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' A browser without scripts for the site that start.sh starts (SITE_URL): signs in through the
''' stand-in and posts the page's form back as a full postback, keeping the session cookie.
''' </summary>
Public Class SiteClient
    Public Shared ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/OP/PatientWiseVisitSearch.aspx"
    Private ReadOnly _cookies As New CookieContainer()

    Public Property Html As String
    Public Property Url As Uri

    Public Sub Open(path As String, Optional body As String = Nothing)
        Dim request As HttpWebRequest = DirectCast(WebRequest.Create(BaseUrl & path), HttpWebRequest)
        request.CookieContainer = _cookies
        If body IsNot Nothing Then
            request.Method = "POST"
            request.ContentType = "application/x-www-form-urlencoded"
            Using writer As New StreamWriter(request.GetRequestStream())
                writer.Write(body)
            End Using
        End If
        Using response As HttpWebResponse = DirectCast(request.GetResponse(), HttpWebResponse)
            Url = response.ResponseUri
            Using reader As New StreamReader(response.GetResponseStream())
                Html = reader.ReadToEnd()
            End Using
        End Using
    End Sub

    ''' <summary>Signs in with the hospital code and lands on the page.</summary>
    Public Sub SignIn(hospitalCode As String)
        Open("/Login.aspx?ReturnUrl=" & Uri.EscapeDataString(PagePath), "HoCode=" & hospitalCode)
    End Sub

    ''' <summary>
    ''' Posts the page's form with its fields as rendered, changed by the name and value pairs.
    ''' </summary>
    Public Sub PostBack(ParamArray nameValuePairs() As String)
        Dim fields As New Dictionary(Of String, String)
        For Each input As Match In Regex.Matches(Html, "<input [^>]*>")
            Dim type As String = Attribute(input.Value, "type")
            If Attribute(input.Value, "name") IsNot Nothing AndAlso type <> "submit" AndAlso type <> "button" Then
                fields(Attribute(input.Value, "name")) = If(Attribute(input.Value, "value"), "")
            End If
        Next
        For index As Integer = 0 To nameValuePairs.Length - 2 Step 2
            fields(nameValuePairs(index)) = nameValuePairs(index + 1)
        Next
        Open(PagePath, String.Join("&", fields.Select(Function(field) Uri.EscapeDataString(field.Key) & "=" & Uri.EscapeDataString(field.Value))))
    End Sub

    ''' <summary>Searches as the Show button does.</summary>
    Public Sub Search(patientNo As String, fromDate As String, toDate As String)
        PostBack("txtpatientNo", patientNo, "txtfrom", fromDate, "txtto", toDate, "butsearch", "Show [Alt+H]")
    End Sub

    Private Shared Function Attribute(tag As String, name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

    ''' <summary>The value of the input with that id; "" where it has none.</summary>
    Public Function Value(id As String) As String
        Return If(Attribute(Regex.Match(Html, "<input [^>]*id=""" & id & """[^>]*>").Value, "value"), "")
    End Function

    ''' <summary>The text of the element with that id; Nothing where the page does not render it.</summary>
    Public Function Text(id As String) As String
        Dim found As Match = Regex.Match(Html, "id=""" & id & """[^>]*>([^<]*)<")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value).Trim(), Nothing)
    End Function

    ''' <summary>The visit rows, each as its cells' text and its Print button's tag.</summary>
    Public Function VisitRows() As List(Of String())
        Dim rows As New List(Of String())
        For Each row As Match In Regex.Matches(Html, "<tr>\s*<td style=""width: 5%;"">.*?</tr>", RegexOptions.Singleline)
            Dim cells As IEnumerable(Of String) = Regex.Matches(row.Value, "<td[^>]*>(.*?)</td>", RegexOptions.Singleline).Cast(Of Match)().Select(Function(cell) Regex.Replace(cell.Groups(1).Value, "<[^>]*>", "").Trim())
            rows.Add(cells.Concat({Regex.Match(row.Value, "<div id=""btnPrint""[^>]*>", RegexOptions.Singleline).Value}).ToArray())
        Next
        Return rows
    End Function
End Class
