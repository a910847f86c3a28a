' Builds the server control tree for the patient-wise visit search page and leaves request
' handling to the inherited page class. FrameworkInitialize drives construction: it points the
' page at a string resource that is read once per application domain, then __BuildControlTree
' assembles the head and the form. Each builder creates one control, stores it in the inherited
' field of the same name and attaches its children in render order. The form holds a
' ScriptManager, a progress indicator, an UpdatePanel with date and patient-number inputs, patient
' detail labels and a visit Repeater, and a hidden print dialog. DataBinding handlers fill each
' Repeater row from named columns of the bound row.
Imports System.Globalization
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    ''' <summary>
    ''' Page class served for ~/OP/PatientWiseVisitSearch.aspx. It adds only control construction
    ''' and, through IRequiresSessionState, read-write session access for the request.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class op_patientwisevisitsearch_aspx
        Inherits Global.OP_PatientWiseVisitSearch
        Implements System.Web.SessionState.IRequiresSessionState

        ''' <summary>
        ''' Shared across all instances in the application domain. It is set on the first
        ''' construction so later instances reuse the resource and the dependency list instead of
        ''' reading them again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Resource block holding the longer static markup. The resource-based literals below read
        ''' slices of it by offset and length, so it must be passed to SetStringResourcePointer
        ''' before the tree is built.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of the markup and code file paths. FrameworkInitialize registers it on each
        ''' request, so cached output of the response depends on both files.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs for every page instance, but the guarded block fills the shared fields only on the
        ''' first one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' App-relative location of the page, the same path as the first dependency entry.
            Me.AppRelativeVirtualPath = "~/OP/PatientWiseVisitSearch.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' An upper bound of 1 gives two slots: the markup file at 0 and the code file at
                ' 1.
                Dim dependencies(1) As String
                dependencies(0) = "~/OP/PatientWiseVisitSearch.aspx"
                dependencies(1) = "~/OP/PatientWiseVisitSearch.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 allows roughly 347 days. It is set on each
            ' instance, outside the one-time block.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off name-based event wiring. Handlers such as Page_Load in the
        ''' inherited class run only if they are attached with Handles clauses or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Viewport tag: width follows the device, and maximum-scale=1.0 together with
        ''' user-scalable=0 stops users from zooming.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As HtmlMeta
            Dim meta As New HtmlMeta()
            meta.Content = "width=device-width, initial-scale=1.0, maximum-scale=1.0, user-scalable=0"
            meta.Name = "viewport"
            Return meta
        End Function

        ''' <summary>
        ''' The title text is added as a literal child, so it renders as the content of the title
        ''' element.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As HtmlTitle
            Dim title As New HtmlTitle()
            Dim parser As IParserAccessor = title
            parser.AddParsedSubObject(New LiteralControl("Patient Wise Visit Search"))
            Return title
        End Function

        ''' <summary>
        ''' First of four stylesheet links. Href goes through the property, while rel and type are
        ''' written as raw attributes through IAttributeAccessor.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../css/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As HtmlLink
            Dim link As New HtmlLink()
            link.Href = "../CSS/jquery-DT-pagination.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        ''' <summary>
        ''' Builds the head in render order: viewport meta, title, two site stylesheets, then three
        ''' resource slices placed around the jQuery UI and pagination stylesheets. Moving a link
        ''' changes which CSS rules win in the cascade.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control2() As HtmlHead
            Dim head As New HtmlHead("head")
            Dim meta As HtmlMeta = __BuildControl__control3()
            Dim title As HtmlTitle
            Dim styleLink, recordLink, jqueryUiLink, paginationLink As HtmlLink
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            title = __BuildControl__control4()
            parser.AddParsedSubObject(title)
            styleLink = __BuildControl__control5()
            parser.AddParsedSubObject(styleLink)
            recordLink = __BuildControl__control6()
            parser.AddParsedSubObject(recordLink)
            ' This slice starts at offset 0 with length 349, and the next starts at 349 and then
            ' at 349+288=637. Each offset must equal the previous offset plus its length, so the
            ' slices tile the resource with no gaps or overlaps.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 349, True))
            jqueryUiLink = __BuildControl__control7()
            parser.AddParsedSubObject(jqueryUiLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(349, 288, True))
            paginationLink = __BuildControl__control8()
            parser.AddParsedSubObject(paginationLink)
            ' 637+8426=9063, which is the offset where the Repeater header slice begins.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(637, 8426, True))
            Return head
        End Function

        ''' <summary>
        ''' The UpdatePanel and UpdateProgress controls need a ScriptManager. It is the form's first
        ''' child, so it is initialized before those controls look for it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim manager As New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        ''' <summary>
        ''' The builder receives the container the UpdateProgress supplies and fills it with the
        ''' static waiting message only.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"">" & vbCrLf & "                    Processing.. Please Wait...</div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' No AssociatedUpdatePanelID is set, so the indicator appears for asynchronous postbacks
        ''' from any UpdatePanel on the page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControldivLoadMessage() As UpdateProgress
            Dim progress As New UpdateProgress()
            divLoadMessage = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control9))
            progress.ID = "divLoadMessage"
            Return progress
        End Function

        ''' <summary>
        ''' This hidden field sits outside UpdatePanel1, so partial postbacks from inside the panel
        ''' do not re-render it; its value still posts with the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnDigitalBill() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnDigitalBill = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDigitalBill"
            Return hidden
        End Function

        ''' <summary>
        ''' The four hidden fields built next sit inside the panel template and are re-rendered on
        ''' each partial update. They share one shape and differ only in ID and in the inherited
        ''' field they fill.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPatName() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPatName = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPatName"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnMobileNo() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnMobileNo = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnMobileNo"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnEmail() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnEmail = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnEmail"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhdnPtno() As HtmlInputHidden
            Dim hidden As New HtmlInputHidden()
            hdnPtno = hidden
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnPtno"
            Return hidden
        End Function

        ''' <summary>
        ''' Start of the date range, carrying the Mandatory class like txtto and txtpatientNo.
        ''' ApplyStyleSheetSkin runs before the explicit properties so the values set here override
        ''' any theme stylesheet skin.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtfrom() As TextBox
            Dim box As New TextBox()
            txtfrom = box
            box.TemplateControl = Me
            box.ApplyStyleSheetSkin(Me)
            box.ID = "txtfrom"
            box.CssClass = "NewText  Mandatory"
            DirectCast(box, IAttributeAccessor).SetAttribute("Style", "width: 80%;")
            ' Tab order is txtfrom 1, txtto 2, txtpatientNo 3, butsearch 4. The patient number box
            ' is therefore reached before the search button, although it renders after it.
            box.TabIndex = 1S
            Return box
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtto() As TextBox
            Dim box As New TextBox()
            txtto = box
            box.TemplateControl = Me
            box.ApplyStyleSheetSkin(Me)
            box.ID = "txtto"
            box.CssClass = "NewText  Mandatory"
            DirectCast(box, IAttributeAccessor).SetAttribute("Style", "width: 80%;")
            box.TabIndex = 2S
            Return box
        End Function

        ''' <summary>
        ''' Server button that posts the form. Inside UpdatePanel1 its click becomes a partial
        ''' postback by default. AccessKey H matches the Alt+H shown in its caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbutsearch() As Button
            Dim btn As New Button()
            butsearch = btn
            btn.TemplateControl = Me
            btn.ApplyStyleSheetSkin(Me)
            btn.ID = "butsearch"
            btn.AccessKey = "H"
            btn.CssClass = "NewButton"
            DirectCast(btn, IAttributeAccessor).SetAttribute("Style", "width: 100px")
            btn.Text = "Show [Alt+H]"
            btn.ToolTip = "Patient Wise Visit Search "
            btn.TabIndex = 4S
            Return btn
        End Function

        ''' <summary>
        ''' Plain HTML button of type button, so clicking it does not submit the form. Its access
        ''' key C matches the caption. It has no tab index, so it comes after the indexed controls
        ''' in tab order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlbtnClear() As HtmlInputButton
            Dim btn As New HtmlInputButton()
            btnClear = btn
            btn.TemplateControl = Me
            DirectCast(btn, IAttributeAccessor).SetAttribute("type", "button")
            btn.ID = "btnClear"
            DirectCast(btn, IAttributeAccessor).SetAttribute("style", "width: 100px;")
            DirectCast(btn, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(btn, IAttributeAccessor).SetAttribute("title", "Click to clear")
            btn.Value = "Clear [Alt+C]"
            DirectCast(btn, IAttributeAccessor).SetAttribute("accesskey", "C")
            Return btn
        End Function

        ''' <summary>
        ''' Rendered hidden through inline display:none and stays hidden unless that style is
        ''' changed.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlMLCbl() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            MLCbl = label
            label.TemplateControl = Me
            label.ID = "MLCbl"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "display: none; color: blue")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl("<b>MLC</b>"))
            Return label
        End Function

        ''' <summary>
        ''' autocomplete off stops the browser from offering earlier entries in the patient number
        ''' box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtpatientNo() As TextBox
            Dim box As New TextBox()
            txtpatientNo = box
            box.TemplateControl = Me
            box.ApplyStyleSheetSkin(Me)
            box.ID = "txtpatientNo"
            box.CssClass = "NewText  Mandatory"
            DirectCast(box, IAttributeAccessor).SetAttribute("Style", "width: 80%;")
            DirectCast(box, IAttributeAccessor).SetAttribute("autocomplete", "off")
            box.TabIndex = 3S
            Return box
        End Function

        ''' <summary>
        ''' The patient detail labels start with only whitespace as content and are filled
        ''' elsewhere. All of them share the ValueText class with bold weight.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltxtpatientName() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            txtpatientName = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "txtpatientName"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblgender() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lblgender = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lblgender"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblyear() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lblyear = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lblyear"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblmonth() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lblmonth = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lblmonth"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               "))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllbldays() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lbldays = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lbldays"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                               "))
            Return label
        End Function

        ''' <summary>
        ''' Fixed caption for the registration date. lblregdate, built next, is the empty value
        ''' label beside it and has no children.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControllblregdt() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lblregdt = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lblregdt"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Dim parser As IParserAccessor = label
            parser.AddParsedSubObject(New LiteralControl("Reg Date:"))
            Return label
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblregdate() As HtmlGenericControl
            Dim label As New HtmlGenericControl("label")
            lblregdate = label
            label.TemplateControl = Me
            DirectCast(label, IAttributeAccessor).SetAttribute("class", "ValueText")
            label.ID = "lblregdate"
            DirectCast(label, IAttributeAccessor).SetAttribute("style", "font-weight: bold;")
            Return label
        End Function

        ''' <summary>
        ''' The header template is a single resource slice at 9063 with length 1557. It ends at
        ''' 10620, where the panel's first slice starts.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9063, 1557, True))
        End Sub

        ''' <summary>
        ''' Literal with three static strings and two bound slots, rendered alternately: static 0,
        ''' bound 0, static 1, bound 1, static 2. It opens the row and its first three cells,
        ''' leaving the third open for the date Label.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(3, 2)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                <tr>" & vbCrLf & "                                    <td style=""width: 5%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 45%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control13
            Return literal
        End Function

        ''' <summary>
        ''' Fills slot 0 with a 1-based row number and slot 1 with the DocName column.
        ''' DataItem("DocName") is late bound, so the data item must accept a string column indexer,
        ''' as a DataRowView does.
        ''' </summary>
        Public Sub __DataBind__control13(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = DirectCast(target.BindingContainer, RepeaterItem)
            ' ItemIndex counts from zero, so the first item shows 1 and the tenth shows 10.
            target.SetDataBoundString(0, Convert.ToString(container.ItemIndex + 1, CultureInfo.CurrentCulture))
            target.SetDataBoundString(1, Convert.ToString(container.DataItem("DocName"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Every item gets a Label with the same ID. Each RepeaterItem is its own naming container,
        ''' so the rendered IDs stay distinct.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As Label
            Dim label As New Label()
            label.TemplateControl = Me
            label.ApplyStyleSheetSkin(Me)
            label.ID = "lblvsdddate"
            AddHandler label.DataBinding, AddressOf __DataBinding__control14
            Return label
        End Function

        Public Sub __DataBinding__control14(sender As Object, e As EventArgs)
            Dim target As Label = DirectCast(sender, Label)
            Dim container As RepeaterItem = DirectCast(target.BindingContainer, RepeaterItem)
            ' The dd/MM/yyyy format renders day 5 of month 3 as 05/03 followed by the four-digit
            ' year. A null or DBNull value gives an empty string.
            target.Text = Convert.ToString(DataBinder.Eval(container.DataItem, "VSD_DATE", "{0:dd/MM/yyyy}"), CultureInfo.CurrentCulture)
        End Sub

        ''' <summary>
        ''' Eight static strings and seven bound slots alternate, starting and ending with static
        ''' text. Slots 0 to 2 fill cells, slots 3 to 5 go into single-quoted data attributes of the
        ''' Print div, and slot 6 goes into its style. A new slot needs a static string at the
        ''' matching position.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As DataBoundLiteralControl
            Dim literal As New DataBoundLiteralControl(8, 7)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(1, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(2, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        ")
            literal.SetStaticString(3, vbCrLf & "                                    </td>" & vbCrLf & "                                    <td style=""width: 10%;"">" & vbCrLf & "                                        <div id=""btnPrint"" data-rpcslno='")
            literal.SetStaticString(4, "'  data-bkslno='")
            literal.SetStaticString(5, "' data-visitslno='")
            literal.SetStaticString(6, "'" & vbCrLf & "                                         class=""NewButton divprint"" style='")
            literal.SetStaticString(7, "' >" & vbCrLf & "                                            <img src=""../img/print.png"" class=""ButtonImg"" style=""vertical-align: top;"" />Print" & vbCrLf & "                                        </div>" & vbCrLf & "                                    </td>" & vbCrLf & "                                </tr>" & vbCrLf & "                            ")
            AddHandler literal.DataBinding, AddressOf __DataBind__control15
            Return literal
        End Function

        ''' <summary>
        ''' Each value is read from a named column of the bound row, so a column missing from the
        ''' data makes binding fail.
        ''' </summary>
        Public Sub __DataBind__control15(sender As Object, e As EventArgs)
            Dim target As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            Dim container As RepeaterItem = DirectCast(target.BindingContainer, RepeaterItem)
            target.SetDataBoundString(0, Convert.ToString(container.DataItem("uscalias"), CultureInfo.CurrentCulture))
            ' Shows the appointment text only when BK_SLNO and RPC_SLNO are both non-empty. For
            ' BK_SLNO "12" and an empty RPC_SLNO, VSC_FEES is shown. DBNull turns into an empty
            ' string, so null counts as empty. IIf and And evaluate every operand, so VSC_FEES is
            ' read even when it is not shown.
            target.SetDataBoundString(1, Convert.ToString(IIf(container.DataItem("BK_SLNO").ToString() <> "" And container.DataItem("RPC_SLNO").ToString() <> "", "Yes(From Appointment)", container.DataItem("VSC_FEES")), CultureInfo.CurrentCulture))
            target.SetDataBoundString(2, Convert.ToString(container.DataItem("ENT"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(3, Convert.ToString(container.DataItem("RPC_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(4, Convert.ToString(container.DataItem("BK_SLNO"), CultureInfo.CurrentCulture))
            target.SetDataBoundString(5, Convert.ToString(container.DataItem("VSC_SLNO"), CultureInfo.CurrentCulture))
            ' An empty RPC_SLNO hides the Print div but keeps its 60px width in the style; any
            ' other value shows it.
            target.SetDataBoundString(6, Convert.ToString(IIf(container.DataItem("RPC_SLNO").ToString() = "", "display:none;width:60px;", "width:60px;"), CultureInfo.CurrentCulture))
        End Sub

        ''' <summary>
        ''' Item order is row-opening literal, date Label, row-closing literal. The date must sit
        ''' between them because the first literal leaves the third cell open and the second closes
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(container As Control)
            Dim rowStart As DataBoundLiteralControl = __BuildControl__control13()
            Dim dateLabel As Label
            Dim rowEnd As DataBoundLiteralControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(rowStart)
            dateLabel = __BuildControl__control14()
            parser.AddParsedSubObject(dateLabel)
            rowEnd = __BuildControl__control15()
            parser.AddParsedSubObject(rowEnd)
        End Sub

        ''' <summary>
        ''' The footer template adds only whitespace.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        End Sub

        ''' <summary>
        ''' Repeater with header, item and footer templates. This class never sets its DataSource or
        ''' calls DataBind, so rows appear only when the inherited code binds it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlrptvisit() As Repeater
            Dim rpt As New Repeater()
            rptvisit = rpt
            rpt.TemplateControl = Me
            rpt.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control11))
            rpt.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control12))
            rpt.FooterTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control16))
            rpt.ID = "rptvisit"
            Return rpt
        End Function

        ''' <summary>
        ''' Content of UpdatePanel1 in render order: four hidden fields, the date range and buttons,
        ''' the MLC label, the patient number box, the patient detail labels and the visit Repeater.
        ''' Everything built here is re-rendered together on a partial postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(container As Control)
            Dim patNameHidden As HtmlInputHidden
            Dim patientNoBox As TextBox
            Dim patientNameLabel, genderLabel, yearLabel, monthLabel, daysLabel, regDtLabel, regDateLabel As HtmlGenericControl
            Dim visitRepeater As Repeater
            Dim mobileHidden, emailHidden, ptnoHidden As HtmlInputHidden
            Dim fromBox, toBox As TextBox
            Dim searchButton As Button
            Dim clearButton As HtmlInputButton
            Dim mlcLabel As HtmlGenericControl
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            patNameHidden = __BuildControlhdnPatName()
            parser.AddParsedSubObject(patNameHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            mobileHidden = __BuildControlhdnMobileNo()
            parser.AddParsedSubObject(mobileHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            emailHidden = __BuildControlhdnEmail()
            parser.AddParsedSubObject(emailHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            ptnoHidden = __BuildControlhdnPtno()
            parser.AddParsedSubObject(ptnoHidden)
            ' The slices continue the chain: 10620+736=11356, 11356+283=11639, 11639+357=11996,
            ' 11996+654=12650 and 12650+350=13000, where the form's slice starts.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10620, 736, True))
            fromBox = __BuildControltxtfrom()
            parser.AddParsedSubObject(fromBox)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11356, 283, True))
            toBox = __BuildControltxtto()
            parser.AddParsedSubObject(toBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 6%; text-align: right; padding-right: 10px;"">" & vbCrLf & "                                    "))
            searchButton = __BuildControlbutsearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 6%;"">" & vbCrLf & "                                    "))
            clearButton = __BuildControlbtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 14%; text-align: center"">" & vbCrLf & "                                    "))
            mlcLabel = __BuildControlMLCbl()
            parser.AddParsedSubObject(mlcLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11639, 357, True))
            patientNoBox = __BuildControltxtpatientNo()
            parser.AddParsedSubObject(patientNoBox)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11996, 654, True))
            patientNameLabel = __BuildControltxtpatientName()
            parser.AddParsedSubObject(patientNameLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            genderLabel = __BuildControllblgender()
            parser.AddParsedSubObject(genderLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            yearLabel = __BuildControllblyear()
            parser.AddParsedSubObject(yearLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    &nbsp;&nbsp;" & vbCrLf & "                               "))
            monthLabel = __BuildControllblmonth()
            parser.AddParsedSubObject(monthLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    &nbsp;&nbsp;&nbsp;" & vbCrLf & "                               "))
            daysLabel = __BuildControllbldays()
            parser.AddParsedSubObject(daysLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 17%;"">" & vbCrLf & vbCrLf & "                                    "))
            regDtLabel = __BuildControllblregdt()
            parser.AddParsedSubObject(regDtLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                    "))
            regDateLabel = __BuildControllblregdate()
            parser.AddParsedSubObject(regDateLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12650, 350, True))
            visitRepeater = __BuildControlrptvisit()
            parser.AddParsedSubObject(visitRepeater)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        ''' <summary>
        ''' The panel calls the content builder when it creates its content container. Nothing built
        ''' there exists before that point.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlUpdatePanel1() As UpdatePanel
            Dim panel As New UpdatePanel()
            UpdatePanel1 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            panel.ID = "UpdatePanel1"
            Return panel
        End Function

        ''' <summary>
        ''' Caption cell of the Bill row. It uses the same bottom padding as the button cell so the
        ''' two line up.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "padding-bottom:10px")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Bill" & vbCrLf & "                    "))
            Return cell
        End Function

        ''' <summary>
        ''' The Print cell holds a plain div with a pointer cursor. It is not a form control, so
        ''' clicking it does not post back.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.Align = "center"
            cell.VAlign = "middle"
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer;padding-bottom:10px")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""btnBill"" class=""mouse-visible"">" & vbCrLf & "                            <img src=""../img/print.png"" class=""ButtonImg"" style=""vertical-align: top;"" />Print" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
            Return cell
        End Function

        ''' <summary>
        ''' Adds the caption cell and then the button cell, giving the Bill row its two columns in
        ''' that order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(cells As HtmlTableCellCollection)
            Dim labelCell As HtmlTableCell = __BuildControl__control18()
            cells.Add(labelCell)
            Dim buttonCell As HtmlTableCell = __BuildControl__control19()
            cells.Add(buttonCell)
        End Sub

        ''' <summary>
        ''' Server-side table row with an ID, visible by default, exposed through the inherited
        ''' trBill field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltrBill() As HtmlTableRow
            Dim row As New HtmlTableRow()
            trBill = row
            row.ID = "trBill"
            __BuildControl__control17(row.Cells)
            Return row
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "padding-bottom:10px")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl("Digital Bill" & vbCrLf & "                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As HtmlTableCell
            Dim cell As New HtmlTableCell("td")
            cell.Align = "center"
            cell.VAlign = "middle"
            DirectCast(cell, IAttributeAccessor).SetAttribute("style", "cursor: pointer;padding-bottom:10px")
            Dim parser As IParserAccessor = cell
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""btnDigitalBill"" class=""mouse-visible"">" & vbCrLf & "                            <img src=""../img/print.png"" class=""ButtonImg"" style=""vertical-align: top;"" />Print" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
            Return cell
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(cells As HtmlTableCellCollection)
            Dim labelCell As HtmlTableCell = __BuildControl__control21()
            cells.Add(labelCell)
            Dim buttonCell As HtmlTableCell = __BuildControl__control22()
            cells.Add(buttonCell)
        End Sub

        ''' <summary>
        ''' The Digital Bill row starts hidden through display:none, so only the Bill option shows
        ''' in the print dialog unless that style changes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControltrDigitalBill() As HtmlTableRow
            Dim row As New HtmlTableRow()
            trDigitalBill = row
            row.ID = "trDigitalBill"
            DirectCast(row, IAttributeAccessor).SetAttribute("style", "display:none;")
            __BuildControl__control20(row.Cells)
            Return row
        End Function

        ''' <summary>
        ''' Assembles the form: ScriptManager first, then the progress indicator, a resource slice
        ''' at 13000 with length 422, the digital bill hidden field, UpdatePanel1 and the hidden
        ''' divPrintPreview holding the Bill and Digital Bill rows. divPrintPreview lies outside the
        ''' panel, so partial postbacks leave it as first rendered.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlform1() As HtmlForm
            Dim form As New HtmlForm()
            form1 = form
            form.ID = "form1"
            Dim manager As ScriptManager
            Dim progress As UpdateProgress
            Dim digitalBillHidden As HtmlInputHidden
            Dim panel As UpdatePanel
            Dim billRow, digitalBillRow As HtmlTableRow
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            manager = __BuildControlScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "           "))
            progress = __BuildControldivLoadMessage()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13000, 422, True))
            digitalBillHidden = __BuildControlhdnDigitalBill()
            parser.AddParsedSubObject(digitalBillHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "        "))
            panel = __BuildControlUpdatePanel1()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(" " & vbCrLf & "        <div title=""Print"" id=""divPrintPreview"" style=""display: none"">            " & vbCrLf & "            <table style=""width: 100%;margin-top:5px;"">                            " & vbCrLf & "                "))
            billRow = __BuildControltrBill()
            parser.AddParsedSubObject(billRow)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            digitalBillRow = __BuildControltrDigitalBill()
            parser.AddParsedSubObject(digitalBillRow)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "            </table>" & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return form
        End Function

        ''' <summary>
        ''' InitializeCulture runs before any control is created. Then the doctype and html tag, the
        ''' head, the body with the form, and the closing tags are added in render order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(page As op_patientwisevisitsearch_aspx)
            Me.InitializeCulture()
            Dim head As HtmlHead
            Dim form As HtmlForm
            Dim parser As IParserAccessor = page
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            head = __BuildControl__control2()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            form = __BuildControlform1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The resource pointer must be set before __BuildControlTree runs because every
        ''' resource-based literal reads its slice from it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Registers the two shared file dependencies on this response, so cached output is
            ' invalidated when either file changes.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation. Later reads of form, query string or cookie values that
            ' look like markup then raise HttpRequestValidationException.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Fixed value the framework uses to identify this page's control hierarchy, including when
        ''' it checks posted view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -2004044936
        End Function

        ''' <summary>
        ''' Delegates to the base page, which runs the full page lifecycle for the request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
