Imports OpenQA.Selenium
Imports OpenQA.Selenium.Chrome
Imports Xunit

''' <summary>
''' The page's client side in Debian's headless Chromium: the paged visit table after the Show
''' button's partial postback, and the print dialog.
''' </summary>
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own browser
    ''' and session, and Dispose quits it afterwards.
    ''' </summary>
    Private ReadOnly _driver As ChromeDriver

    Public Sub New()
        Dim options As New ChromeOptions() With {.BinaryLocation = "/usr/bin/chromium"}
        ' Headless runs without a display; the other switches turn off background traffic,
        ' updates, sync and first-run setup so the browser only loads the site.
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-background-networking", "--disable-component-update", "--disable-sync", "--no-first-run")
        _driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        ' With this implicit wait, FindElement keeps polling for up to ten seconds, which lets the
        ' tests find the table info and print dialog after partial postbacks without explicit
        ' waits.
        _driver.Manage().Timeouts().ImplicitWait = TimeSpan.FromSeconds(10)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _driver.Quit()
    End Sub

    ''' <summary>Signs in through the stand-in and searches P1001's visits from 2 to 5 November.</summary>
    Private Sub SignInAndSearch(hospitalCode As String)
        ' Opening the page without a session redirects to the sign-in form, whose post then
        ' returns to the page through ReturnUrl.
        _driver.Navigate().GoToUrl(SiteClient.BaseUrl & SiteClient.PagePath)
        _driver.FindElement(By.Id("HoCode")).SendKeys(hospitalCode)
        _driver.FindElement(By.Id("btnSignIn")).Click()
        _driver.FindElement(By.Id("txtpatientNo")).SendKeys("P1001")
        ' The marker lasts only while the page is not reloaded, as on a partial postback.
        _driver.ExecuteScript("$('#txtfrom').val('02/11/2026'); $('#txtto').val('05/11/2026'); window.samePage = true;")
        _driver.FindElement(By.Id("butsearch")).Click()
    End Sub

    Private Sub OpenPrintOfRow(index As Integer)
        ' The index counts the Print buttons in table order, so 1 is the second visit, the one on
        ' 03/11 with receipt RC5002.
        _driver.FindElements(By.CssSelector("#tblVisit .divprint"))(index).Click()
        Assert.True(_driver.FindElement(By.Id("divPrintPreview")).Displayed)
    End Sub

    <Fact>
    Public Sub SearchShowsAPagedTableWhosePrintOpensTheVisitsBill()
        SignInAndSearch("H01")
        Assert.Equal("Showing 1 to 4 of 4 entries", _driver.FindElement(By.Id("tblVisit_info")).Text)
        ' The marker set before the click survives only if the page was not reloaded, which shows
        ' that Show used a partial postback.
        Assert.Equal(True, _driver.ExecuteScript("return window.samePage"))

        OpenPrintOfRow(1)
        ' H01's digital-bill setting is "Y", so the dialog offers the digital bill.
        Assert.True(_driver.FindElement(By.Id("trDigitalBill")).Displayed)
        ' The bill opens in a new window, so the page's handle is kept and the driver switches to
        ' the other handle.
        Dim pageWindow As String = _driver.CurrentWindowHandle
        _driver.FindElement(By.Id("btnBill")).Click()
        _driver.SwitchTo().Window(_driver.WindowHandles.First(Function(handle) handle <> pageWindow))
        Dim bill As String = _driver.FindElement(By.TagName("body")).Text
        Assert.Contains("Dr. Vikram Shah", bill)
        Assert.Contains("RC5002", bill)
    End Sub

    <Fact>
    Public Sub DigitalBillIsOfferedOnlyWhereTheHospitalIssuesThem()
        ' H02's setting is "N", and its only visit in the range is V0005, at row 0.
        SignInAndSearch("H02")
        OpenPrintOfRow(0)
        Assert.True(_driver.FindElement(By.Id("trBill")).Displayed)
        Assert.False(_driver.FindElement(By.Id("trDigitalBill")).Displayed)
    End Sub
End Class
