Imports System.Globalization
Imports Xunit

''' <summary>The search and clear jobs, through the page as a user posts its form.</summary>
Public Class SearchTests
    ''' <summary>
    ''' Each test gets a new instance and so a new client with its own cookies, which means its own
    ''' session signed in as H01.
    ''' </summary>
    Private ReadOnly _site As New SiteClient()

    Public Sub New()
        _site.SignIn("H01")
    End Sub

    <Fact>
    Public Sub SearchShowsThePatientAndOneRowPerVisit()
        ' The number is sent with spaces and in lower case, and the next check expects it back
        ' trimmed and upper-case.
        _site.Search(" p1001 ", "02/11/2026", "05/11/2026")
        Assert.Equal("P1001", _site.Value("txtpatientNo"))
        Assert.Equal("Name   :  Ravi Kumar", _site.Text("txtpatientName"))
        Assert.Equal("Gender: Male", _site.Text("lblgender"))
        Assert.EndsWith(" Yrs", _site.Text("lblyear"))
        Assert.Equal("10/01/2025", _site.Text("lblregdate"))
        ' The optional space lets the check match both "display:none" and "display: none".
        Assert.Matches("id=""MLCbl"" style=""display: ?none", _site.Html)

        Dim rows As List(Of String()) = _site.VisitRows()
        Assert.Equal({"1", "2", "3", "4"}, rows.Select(Function(row) row(0)))
        Assert.Equal({"Dr. Anita Rao", "02/11/2026", "reception1", "Yes(From Appointment)"}, rows(0).Skip(1).Take(4))
        Assert.Equal({"Dr. Vikram Shah", "03/11/2026", "frontdesk2", "250.00"}, rows(1).Skip(1).Take(4))
        ' Index 7 is the Print tag that VisitRows appends after the row's seven cells.
        Assert.Contains("data-rpcslno='RC5002'", rows(1)(7))
        Assert.DoesNotContain("display:none", rows(1)(7))
        ' The visit on the 4th has no receipt: its Print is hidden.
        Assert.Contains("style='display:none;width:60px;'", rows(2)(7))
    End Sub

    <Fact>
    Public Sub SearchHidesWhatThePatientDoesNotHave()
        ' Under a year old and no sex recorded: no year part and no gender.
        _site.Search("P1003", "05/11/2026", "05/11/2026")
        Assert.Equal("Name   :  Baby of Sunita", _site.Text("txtpatientName"))
        ' Text returns Nothing only where the element is not rendered at all, so these checks show
        ' that the labels are left out rather than emptied.
        Assert.Null(_site.Text("lblyear"))
        Assert.Null(_site.Text("lblgender"))
        Assert.EndsWith(" :Months", _site.Text("lblmonth"))

        _site.Search("P1002", "04/11/2026", "04/11/2026")
        Assert.Matches("id=""MLCbl"" style=""display: ?block", _site.Html)
    End Sub

    <Fact>
    Public Sub SearchWarnsOfTheMistakesItChecks()
        _site.Search("", "02/11/2026", "05/11/2026")
        Assert.Contains("ShowError('Warning','Please enter patient ID');", _site.Html)

        _site.Search("P1001", "05/11/2026", "02/11/2026")
        Assert.Contains("ShowError('Warning','From date must be less than To date')", _site.Html)
        Assert.Empty(_site.VisitRows())

        ' A successful search first fills the patient panel, so the next check proves that an
        ' empty range clears it again.
        _site.Search("P1001", "02/11/2026", "05/11/2026")
        _site.Search("P1001", "01/10/2026", "31/10/2026")
        Assert.Contains("ShowError('Warning','No records found');", _site.Html)
        Assert.Equal("", _site.Text("txtpatientName"))
        Assert.Equal("", _site.Text("lblgender"))
        Assert.Empty(_site.VisitRows())
    End Sub

    <Fact>
    Public Sub ClearEmptiesTheSearchAndSetsTodaysDates()
        _site.Search("P1001", "02/11/2026", "05/11/2026")
        ' PostBack drops submit inputs, so naming btnClear as the event target raises only the
        ' Clear event.
        _site.PostBack("__EVENTTARGET", "btnClear")
        Dim today As String = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        Assert.Equal("", _site.Value("txtpatientNo"))
        Assert.Equal("", _site.Text("txtpatientName"))
        Assert.Equal("", _site.Text("lblgender"))
        Assert.Equal("", _site.Text("lblregdate"))
        Assert.Equal(today, _site.Value("txtfrom"))
        Assert.Equal(today, _site.Value("txtto"))
        Assert.Empty(_site.VisitRows())
    End Sub
End Class
