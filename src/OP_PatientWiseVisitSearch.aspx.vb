' Code-behind for a page that lists one patient's visits within a date range and shows that
' patient's summary details. On first load it sets both date boxes to today in dd/MM/yyyy and
' stores a digital-bill flag for the session's HoCode in a hidden field. The search button runs
' GetData, which normalises the patient number, checks the date order and that a number was
' entered, then loads visits and, only when visits exist, the patient's details, binding the
' visits to the repeater. The clear button resets the inputs and empties the repeater.
Imports System.Data
Imports System.Globalization

Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI

Partial Public Class OP_PatientWiseVisitSearch
    Inherits System.Web.UI.Page
    Dim _genFun As New GenFunction()
    Dim _registrationBLL As New RegistrationBLL()
    ''' <summary>
    ''' Holds the patient detail rows, while dt holds the visit rows; GetData reassigns both on each
    ''' search.
    ''' </summary>
    Dim _dt As New DataTable
    Dim dt As New DataTable


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' These client calls are queued on every load, postbacks included, not only on the first
        ' request.
        _genFun.RunScript(Me, "setPageNation()", False)
        _genFun.RunScript(Me, "dateload()", False)
        If (Not IsPostBack) Then
            _genFun.CheckSession()
            txtfrom.Text = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtto.Text = DateTime.Today.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
            txtpatientNo.Focus()
            lblregdt.Visible = False
            Dim _billingBLL As BillingBLL = New BillingBLL
            Dim dtBillType As DataTable = _billingBLL.GetAssameBillType(Session("HoCode"))
            If dtBillType.Rows.Count > 0 Then
                ' Concatenating with an empty string turns a null column into an empty string
                ' before it is stored.
                hdnDigitalBill.Value = dtBillType.Rows(0)("MHC_DIGITALBILL") & ""
            End If
        End If


    End Sub
    Public Sub GetData()
        Dim frmdt As New DateTime
        Dim todt As New DateTime
        ' The raw text of both date boxes is what the visit query receives; the parsed dates below
        ' serve only the order check.
        Dim fromdate As String = txtfrom.Text()
        Dim value As String
        Dim todate As String = txtto.Text()
        If txtpatientNo.Text.Trim.Length > 0 Then
            Dim _patientbll As New PatientBLL()
            ' The entered number is replaced by PatientNumberConvert's result and copied to the
            ' client element txtPatientID; JavaScriptStringEncode escapes quotes so the value
            ' stays inside the script's string literal.
            txtpatientNo.Text = _patientbll.PatientNumberConvert(txtpatientNo.Text.Trim)
            _genFun.RunScript(Me, "$('#txtPatientID').val('" + Web.HttpUtility.JavaScriptStringEncode(txtpatientNo.Text) + "');", False)
            lblregdt.Visible = True
        Else
            ' With no number entered, the summary labels are cleared here, and the empty check
            ' further down then stops the search.
            lblgender.InnerText = ""
            lblyear.InnerText = ""
            lblmonth.InnerText = ""
            lbldays.InnerText = ""
            lblregdate.InnerText = ""
            txtpatientName.InnerText = ""
            lblregdt.Visible = False
        End If
        _genFun.ConvertToDate(txtfrom.Text().Trim, frmdt, "dd/MM/yyyy")
        _genFun.ConvertToDate(txtto.Text().Trim, todt, "dd/MM/yyyy")
        ' A from date later than the to date shows the warning; equal dates pass.
        If frmdt > todt Then

            _genFun.RunScript(Me, "ShowError('Warning','From date must be less than To date')", False)
            txtfrom.Focus()

        Else
            value = txtpatientNo.Text
            ' The empty check also re-enables the search button on the client and leaves before
            ' any query runs.
            If String.IsNullOrEmpty(value) Then
                _genFun.RunScript(Me, "ShowError('Warning','Please enter patient ID');", False)
                _genFun.RunScript(Me, "$('#butsearch').removeAttr('disabled');", True)
                txtpatientNo.Focus()
                txtpatientName.Disabled = False
                Exit Sub
            End If

            Dim patientno As String = txtpatientNo.Text()

            ' Visits are looked up by the converted number, the raw date strings and the session's
            ' HoCode.
            dt = _registrationBLL.GetPatientVisitDetail(patientno, fromdate, todate, Session("HoCode"))
            If dt.Rows.Count > 0 Then
                ' Patient details are fetched only when at least one visit exists; with no visits,
                ' the else branch clears the labels and unbinds the repeater.
                _dt = _registrationBLL.GetpatientDetails(value)
                If _dt.Rows.Count > 0 Then
                    ' The box is overwritten with the number as stored in the database.
                    txtpatientNo.Text = _dt.Rows(0)("PT_NO").ToString
                    hdnPatName.Value = _dt.Rows(0)("PTC_PTNAME").ToString
                    hdnMobileNo.Value = _dt.Rows(0)("PTC_MOBILE").ToString
                    hdnEmail.Value = _dt.Rows(0)("PTC_EMAIL").ToString
                    hdnPtno.Value = _dt.Rows(0)("PT_NO").ToString
                    lblregdt.InnerText = "Reg Date:"
                    lblregdate.InnerText = Convert.ToDateTime(_dt.Rows(0)("PTD_DATE")).Date.ToString("dd/MM/yyyy")
                    lblregdt.Visible = True
                    txtpatientName.InnerText = "Name   :  " & _dt.Rows(0)("PTC_PTNAME").ToString

                    If _dt.Rows(0)("Sex").ToString = "" Then
                        lblgender.Visible = False
                    Else
                        lblgender.Visible = True
                        lblgender.InnerText = "Gender: " & _dt.Rows(0)("Sex").ToString
                    End If
                    ' Each age part is hidden when it is zero, so 0 years, 4 months and 12 days
                    ' shows only the month and day labels.
                    If _dt.Rows(0)("PTN_YEARAGE").ToString = "0" Then
                        lblyear.Visible = False
                    Else
                        lblyear.Visible = True
                        lblyear.InnerText = "Age:" & _dt.Rows(0)("PTN_YEARAGE").ToString & " Yrs"
                    End If
                    If _dt.Rows(0)("PTN_MONTHAGE").ToString = "0" Then
                        lblmonth.Visible = False
                    Else
                        lblmonth.Visible = True
                        lblmonth.InnerText = _dt.Rows(0)("PTN_MONTHAGE").ToString & " :Months"
                    End If
                    If _dt.Rows(0)("PTN_DAYAGE").ToString = "0" Then
                        lbldays.Visible = False
                    Else
                        lbldays.Visible = True
                        lbldays.InnerText = _dt.Rows(0)("PTN_DAYAGE").ToString & ": Days"
                    End If

                    ' The MLC marker is shown only when the column holds exactly "MLC".
                    If _dt.Rows(0)("MLC").ToString = "MLC" Then

                        MLCbl.Style.Add("display", "block")
                    Else
                        MLCbl.Style.Add("display", "none")
                    End If
                End If

                ' The visits are bound even if the detail query returned no rows, in which case
                ' the labels keep their earlier values.
                rptvisit.DataSource = dt
                rptvisit.DataBind()
            Else

                _genFun.RunScript(Me, "ShowError('Warning','No records found');", False)
                rptvisit.DataSource = Nothing
                rptvisit.DataBind()
                lblgender.InnerText = ""
                lblyear.InnerText = ""
                lblmonth.InnerText = ""
                lbldays.InnerText = ""
                lblregdate.InnerText = ""
                lblregdt.Visible = False
                txtpatientName.InnerText = ""
            End If

        End If

    End Sub
    Protected Sub butsearch_Click(sender As Object, e As EventArgs) Handles butsearch.Click
        GetData()
    End Sub
    Protected Sub btnClear_ServerClick(sender As Object, e As EventArgs) Handles btnClear.ServerClick
        Try
            txtpatientName.InnerText = ""
            lblgender.InnerText = ""
            lblyear.InnerText = ""
            lblmonth.InnerText = ""
            lbldays.InnerText = ""
            lblregdt.InnerText = ""
            lblregdate.InnerText = ""
            txtpatientNo.Text = ""
            ' Dates are reset through GetDateString with DateTime.Now, not the Today and
            ' invariant-culture formatting used on first load; the hidden fields and lblregdt's
            ' visibility are not reset.
            txtfrom.Text = _genFun.GetDateString(DateTime.Now, "dd/MM/yyyy")
            txtto.Text = _genFun.GetDateString(DateTime.Now, "dd/MM/yyyy")
            rptvisit.DataSource = Nothing
            rptvisit.DataBind()

        Catch ex As Exception
            ' Any exception is logged with the method name, message and raw URL and is not
            ' rethrown.
            _genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
