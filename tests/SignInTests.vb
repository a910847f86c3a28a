Imports System.Globalization
Imports Xunit

Public Class SignInTests
    <Fact>
    Public Sub PageOpensBehindTheSignInWithTodayAndTheHospitalsBillSetting()
        Dim site As New SiteClient()
        ' HttpWebRequest follows the redirect, so Url ends up at the sign-in page.
        site.Open(SiteClient.PagePath)
        Assert.EndsWith("/Login.aspx", site.Url.AbsolutePath)

        ' Signing in returns to the page, which sets today's dates and H01's digital-bill setting.
        site.SignIn("H01")
        Dim today As String = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
        Assert.Equal(SiteClient.PagePath, site.Url.AbsolutePath)
        Assert.Equal(today, site.Value("txtfrom"))
        Assert.Equal(today, site.Value("txtto"))
        Assert.Equal("Y", site.Value("hdnDigitalBill"))
    End Sub
End Class
