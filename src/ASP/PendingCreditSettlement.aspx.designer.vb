Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class collection_pendingcreditsettlement_aspx
        Inherits Global.Collection_PendingCreditSettlement
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared initialized As Boolean
        Private Shared stringResource As Object
        Private Shared fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Collection/PendingCreditSettlement.aspx"
            If Not initialized Then
                stringResource = Me.ReadStringResource()
                Dim dependencies As String() = New String(1) {}
                dependencies(0) = "~/Collection/PendingCreditSettlement.aspx"
                dependencies(1) = "~/Collection/PendingCreditSettlement.aspx.vb"
                fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function BuildMetaCharset() As HtmlMeta
            Dim meta As HtmlMeta = New HtmlMeta()
            DirectCast(meta, IAttributeAccessor).SetAttribute("charset", "utf-8")
            Return meta
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildPageTitle() As HtmlTitle
            Dim pageTitle As HtmlTitle = New HtmlTitle()
            Dim parser As IParserAccessor = pageTitle
            parser.AddParsedSubObject(New LiteralControl("Cash Close Receipt"))
            Return pageTitle
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildFaviconLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "shortcut icon")
            link.Href = "../Img/favicon.ico"
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildEmrStyleLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../css/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildNsStyleLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/NSStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildPatientRecordStyleLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/EMRPatientRecord.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildJQueryUiStyleLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../jqueryui/css/cupertino/jquery-ui-1.10.0.custom.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildEmrStyleLinkSecond() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildStyleFormsLink() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/StyleForms.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildEmrStyleLinkThird() As HtmlLink
            Dim link As HtmlLink = New HtmlLink()
            link.Href = "../CSS/EMRStyle.css"
            DirectCast(link, IAttributeAccessor).SetAttribute("type", "text/css")
            DirectCast(link, IAttributeAccessor).SetAttribute("rel", "stylesheet")
            Return link
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHead() As HtmlHead
            Dim head As HtmlHead = New HtmlHead("head")
            Dim meta As HtmlMeta = Me.BuildMetaCharset()
            Dim parser As IParserAccessor = head
            parser.AddParsedSubObject(meta)
            Dim pageTitle As HtmlTitle = Me.BuildPageTitle()
            parser.AddParsedSubObject(pageTitle)
            Dim faviconLink As HtmlLink = Me.BuildFaviconLink()
            parser.AddParsedSubObject(faviconLink)
            Dim emrStyleLink As HtmlLink = Me.BuildEmrStyleLink()
            parser.AddParsedSubObject(emrStyleLink)
            Dim nsStyleLink As HtmlLink = Me.BuildNsStyleLink()
            parser.AddParsedSubObject(nsStyleLink)
            Dim patientRecordLink As HtmlLink = Me.BuildPatientRecordStyleLink()
            parser.AddParsedSubObject(patientRecordLink)
            Dim jqueryUiLink As HtmlLink = Me.BuildJQueryUiStyleLink()
            parser.AddParsedSubObject(jqueryUiLink)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 681, True))
            Dim emrStyleLinkSecond As HtmlLink = Me.BuildEmrStyleLinkSecond()
            parser.AddParsedSubObject(emrStyleLinkSecond)
            Dim styleFormsLink As HtmlLink = Me.BuildStyleFormsLink()
            parser.AddParsedSubObject(styleFormsLink)
            Dim emrStyleLinkThird As HtmlLink = Me.BuildEmrStyleLinkThird()
            parser.AddParsedSubObject(emrStyleLinkThird)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(681, 15795, True))
            Return head
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildScriptManager1() As ScriptManager
            Dim manager As ScriptManager = New ScriptManager()
            ScriptManager1 = manager
            manager.ID = "ScriptManager1"
            Return manager
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildProgressTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""divLoadStatus"" style=""top: 40px"">" & vbCrLf & "                    Working...Please Wait..." & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildUpdateProgress1() As UpdateProgress
            Dim progress As UpdateProgress = New UpdateProgress()
            updateProgress1 = progress
            progress.ProgressTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.BuildProgressTemplate))
            progress.ID = "updateProgress1"
            Return progress
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDivPatientTitle() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            divPatientTitle = div
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "TitleDisplay")
            div.ID = "divPatientTitle"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtSearchPatientID() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtSearchPatientID = input
            input.ID = "txtSearchPatientID"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            input.MaxLength = 10
            input.Name = "txtPatientID"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "PatientID")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 82%; margin-right: 5px; margin-left: 5px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtFDate() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtFDate = input
            input.ID = "txtFDate"
            input.Name = "txtFDate"
            DirectCast(input, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtFDate', 'ddmmyyyy')")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 55%; margin-left: 5px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "From Date ")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "1")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtTDate() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtTDate = input
            input.ID = "txtTDate"
            input.Name = "txtTDate"
            DirectCast(input, IAttributeAccessor).SetAttribute("onclick", "javascript: NewCal('txtTDate', 'ddmmyyyy')")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 55%; margin-left: 5px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "To Date ")
            DirectCast(input, IAttributeAccessor).SetAttribute("tabindex", "2")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtCustomer() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtCustomer = input
            input.ID = "txtCustomer"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText Mandatory")
            input.MaxLength = 10
            input.Name = "txtCustomer"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Customer")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 82%; margin-right: 5px; margin-left: 5px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHidCustName() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidCustName = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hidCustName"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeAllItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "All"
            item.Value = "ALL"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeDischargeItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "Discharge Bill"
            item.Value = "IPC"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeOpReceiptItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "OP Receipt"
            item.Value = "OPR"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeOpConsolidateItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "OP Consolidate"
            item.Value = "OPC"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypePharmacyItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "Pharmacy Billing"
            item.Value = "PBL"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeLabItem() As ListItem
            Dim item As ListItem = New ListItem()
            item.Text = "Lab And General Billing"
            item.Value = "BIL"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildBillTypeItems(items As ListItemCollection)
            Dim allItem As ListItem = Me.BuildBillTypeAllItem()
            items.Add(allItem)
            Dim dischargeItem As ListItem = Me.BuildBillTypeDischargeItem()
            items.Add(dischargeItem)
            Dim opReceiptItem As ListItem = Me.BuildBillTypeOpReceiptItem()
            items.Add(opReceiptItem)
            Dim opConsolidateItem As ListItem = Me.BuildBillTypeOpConsolidateItem()
            items.Add(opConsolidateItem)
            Dim pharmacyItem As ListItem = Me.BuildBillTypePharmacyItem()
            items.Add(pharmacyItem)
            Dim labItem As ListItem = Me.BuildBillTypeLabItem()
            items.Add(labItem)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildDrpBIlltype() As DropDownList
            Dim dropDown As DropDownList = New DropDownList()
            drpBIlltype = dropDown
            dropDown.ApplyStyleSheetSkin(Me)
            dropDown.ID = "drpBIlltype"
            dropDown.CssClass = "AppSearchText"
            dropDown.Width = New Unit(82.0, UnitType.Percentage)
            Me.BuildBillTypeItems(dropDown.Items)
            Return dropDown
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtBillNo() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtBillNo = input
            input.ID = "txtBillNo"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            input.MaxLength = 10
            input.Name = "txtBillNo"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Bill No")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 82%; margin-right: 5px; margin-left: 5px;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtnSearch() As HtmlInputButton
            Dim button As HtmlInputButton = New HtmlInputButton()
            btnSearch = button
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            button.ID = "btnSearch"
            button.Value = "Search"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtnClear() As HtmlButton
            Dim button As HtmlButton = New HtmlButton()
            btnClear = button
            button.ID = "btnClear"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton")
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "width: 35%;")
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "button")
            Dim parser As IParserAccessor = button
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    Clear " & vbCrLf & "                                "))
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAppSearch() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            AppSearch = div
            div.TemplateControl = Me
            div.ID = "AppSearch"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "margin-top: 5px; background-color: rgba(195, 189, 189, 0.52);")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16476, 387, True))
            Dim patientIdInput As HtmlInputText = Me.BuildTxtSearchPatientID()
            parser.AddParsedSubObject(patientIdInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & vbCrLf & "                                <td class=""UserName"" style=""width: 5%;"">From</td>" & vbCrLf & "                                <td style=""width: 18%;"">" & vbCrLf & "                                    "))
            Dim fromDateInput As HtmlInputText = Me.BuildTxtFDate()
            parser.AddParsedSubObject(fromDateInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""UserName"" style=""width: 5%;"">To" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 18%;"">" & vbCrLf & "                                    "))
            Dim toDateInput As HtmlInputText = Me.BuildTxtTDate()
            parser.AddParsedSubObject(toDateInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(16863, 325, True))
            Dim customerInput As HtmlInputText = Me.BuildTxtCustomer()
            parser.AddParsedSubObject(customerInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim customerNameHidden As HtmlInputHidden = Me.BuildHidCustName()
            parser.AddParsedSubObject(customerNameHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17188, 277, True))
            Dim billTypeList As DropDownList = Me.BuildDrpBIlltype()
            parser.AddParsedSubObject(billTypeList)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""UserName"" style=""width: 5%"">Bill No" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""width: 18%"">" & vbCrLf & "                                    "))
            Dim billNoInput As HtmlInputText = Me.BuildTxtBillNo()
            parser.AddParsedSubObject(billNoInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                                <td style=""width: 18%"">" & vbCrLf & vbCrLf & "                                    "))
            Dim searchButton As HtmlInputButton = Me.BuildBtnSearch()
            parser.AddParsedSubObject(searchButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                    </button>" & vbCrLf & "                                "))
            Dim clearButton As HtmlButton = Me.BuildBtnClear()
            parser.AddParsedSubObject(clearButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td width=""10%"">&nbsp;" & vbCrLf & "                                </td>" & vbCrLf & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildSerialNumberLiteral() As DataBoundLiteralControl
            Dim literal As DataBoundLiteralControl = New DataBoundLiteralControl(2, 1)
            literal.TemplateControl = Me
            literal.SetStaticString(0, vbCrLf & "                                                    ")
            literal.SetStaticString(1, vbCrLf & "                                                ")
            AddHandler literal.DataBinding, AddressOf Me.__DataBind__control25
            Return literal
        End Function

        Public Sub __DataBind__control25(sender As Object, e As EventArgs)
            Dim literal As DataBoundLiteralControl = DirectCast(sender, DataBoundLiteralControl)
            Dim container As IDataItemContainer = DirectCast(literal.BindingContainer, IDataItemContainer)
            literal.SetDataBoundString(0, Convert.ToString(container.DataItemIndex + 1, System.Globalization.CultureInfo.CurrentCulture))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub BuildSerialNumberTemplate(container As Control)
            Dim literal As DataBoundLiteralControl = Me.BuildSerialNumberLiteral()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(literal)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildSerialNumberField() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.BuildSerialNumberTemplate), Nothing)
            field.HeaderText = "Sl#"
            field.ItemStyle.Width = New Unit(2.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(2.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildPatientNoField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "PT_NO"
            field.HeaderText = "Patient #"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildPatientNameField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "PTC_PTNAME"
            field.HeaderText = "Patient Name"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(16.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(16.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildCustomerField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "CUC_NAME"
            field.HeaderText = "Customer"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(16.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(16.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillTypeField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "TYPES"
            field.HeaderText = "Bill Type"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillDateField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "BILLDATE"
            field.HeaderText = "Bill Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBillNoField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "BILLNO"
            field.HeaderText = "Bill No"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildCreditField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "Credit"
            field.ControlStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderText = StrDup(14, ChrW(&HA0)) & "Credit Amount"
            field.DataFormatString = "{0:F2}"
            field.HtmlEncode = False
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBalanceField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "Balance"
            field.ItemStyle.HorizontalAlign = HorizontalAlign.Right
            field.HeaderText = StrDup(32, ChrW(&HA0)) & "Balance"
            field.DataFormatString = "{0:F2}"
            field.HtmlEncode = False
            field.ItemStyle.Width = New Unit(10.0, UnitType.Percentage)
            field.HeaderStyle.Width = New Unit(10.0, UnitType.Percentage)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildEditButton() As ImageButton
            Dim button As ImageButton = New ImageButton()
            button.TemplateControl = Me
            button.ApplyStyleSheetSkin(Me)
            button.ImageUrl = "../Img/Edit.png"
            DirectCast(button, IAttributeAccessor).SetAttribute("Style", "padding: 2px")
            button.CommandName = "EditRow"
            button.CausesValidation = False
            button.CssClass = "NewButton hide"
            button.ID = "DietListingimgEdit"
            button.ToolTip = "Edit Item"
            AddHandler button.DataBinding, AddressOf Me.__DataBinding__control36
            Return button
        End Function

        Public Sub __DataBinding__control36(sender As Object, e As EventArgs)
            Dim button As ImageButton = DirectCast(sender, ImageButton)
            Dim container As IDataItemContainer = DirectCast(button.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            button.CommandArgument = Convert.ToString(dataItem("BILLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildPatientNoHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnptno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control37
            Return hidden
        End Function

        Public Sub __DataBinding__control37(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("PT_NO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildPatientNameHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnpatName"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control38
            Return hidden
        End Function

        Public Sub __DataBinding__control38(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("PTC_PTNAME"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildBillDateHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnBillDate"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control39
            Return hidden
        End Function

        Public Sub __DataBinding__control39(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("BILLDATE"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildCreditAmountHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdncrdtAmt"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control40
            Return hidden
        End Function

        Public Sub __DataBinding__control40(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("Credit"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildBalanceAmountHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnBalncAmt"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control41
            Return hidden
        End Function

        Public Sub __DataBinding__control41(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("Balance"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildApprovalFromHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnApprvlfrm"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control42
            Return hidden
        End Function

        Public Sub __DataBinding__control42(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("APPROVALDATFRM"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildApprovalToHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnApprvTo"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control43
            Return hidden
        End Function

        Public Sub __DataBinding__control43(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("APPROVALDATTO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildApprovalNoHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnApprovlNo"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control44
            Return hidden
        End Function

        Public Sub __DataBinding__control44(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("APPROVALNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub BuildEditTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                    "))
            Dim editButton As ImageButton = Me.BuildEditButton()
            parser.AddParsedSubObject(editButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim patientNoHidden As HtmlInputHidden = Me.BuildPatientNoHidden()
            parser.AddParsedSubObject(patientNoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                                                    "))
            Dim patientNameHidden As HtmlInputHidden = Me.BuildPatientNameHidden()
            parser.AddParsedSubObject(patientNameHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim billDateHidden As HtmlInputHidden = Me.BuildBillDateHidden()
            parser.AddParsedSubObject(billDateHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim creditAmountHidden As HtmlInputHidden = Me.BuildCreditAmountHidden()
            parser.AddParsedSubObject(creditAmountHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim balanceAmountHidden As HtmlInputHidden = Me.BuildBalanceAmountHidden()
            parser.AddParsedSubObject(balanceAmountHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim approvalFromHidden As HtmlInputHidden = Me.BuildApprovalFromHidden()
            parser.AddParsedSubObject(approvalFromHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim approvalToHidden As HtmlInputHidden = Me.BuildApprovalToHidden()
            parser.AddParsedSubObject(approvalToHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    "))
            Dim approvalNoHidden As HtmlInputHidden = Me.BuildApprovalNoHidden()
            parser.AddParsedSubObject(approvalNoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub BuildEditItemStyle(itemStyle As TableItemStyle)
            itemStyle.HorizontalAlign = HorizontalAlign.Center
            itemStyle.Width = New Unit(5.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub BuildEditHeaderStyle(headerStyle As TableItemStyle)
            headerStyle.HorizontalAlign = HorizontalAlign.Center
            headerStyle.Width = New Unit(5.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildEditField() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.BuildEditTemplate), Nothing)
            field.HeaderText = StrDup(4, ChrW(&HA0)) & "Edit"
            Me.BuildEditItemStyle(field.ItemStyle)
            Me.BuildEditHeaderStyle(field.HeaderStyle)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildCreditColumns(columns As DataControlFieldCollection)
            Dim serialNumberField As TemplateField = Me.BuildSerialNumberField()
            columns.Add(serialNumberField)
            Dim patientNoField As BoundField = Me.BuildPatientNoField()
            columns.Add(patientNoField)
            Dim patientNameField As BoundField = Me.BuildPatientNameField()
            columns.Add(patientNameField)
            Dim customerField As BoundField = Me.BuildCustomerField()
            columns.Add(customerField)
            Dim billTypeField As BoundField = Me.BuildBillTypeField()
            columns.Add(billTypeField)
            Dim billDateField As BoundField = Me.BuildBillDateField()
            columns.Add(billDateField)
            Dim billNoField As BoundField = Me.BuildBillNoField()
            columns.Add(billNoField)
            Dim creditField As BoundField = Me.BuildCreditField()
            columns.Add(creditField)
            Dim balanceField As BoundField = Me.BuildBalanceField()
            columns.Add(balanceField)
            Dim editField As TemplateField = Me.BuildEditField()
            columns.Add(editField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildGrCreditData() As GridView
            Dim grid As GridView = New GridView()
            grCreditData = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grCreditData"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellPadding = 4
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            Me.BuildCreditColumns(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDivGrdData() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            DivGrdData = div
            div.TemplateControl = Me
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "LGBorder")
            div.ID = "DivGrdData"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 99%; overflow: auto; margin-top: 1%;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17465, 267, True))
            Dim creditGrid As GridView = Me.BuildGrCreditData()
            parser.AddParsedSubObject(creditGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & vbCrLf & "                    "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtCustomerFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtCustomerFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtCustomerFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: blue; font-weight: bold;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtPatNoFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtPatNoFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtPatNoFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: blue; font-weight: bold;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtpatNamFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtpatNamFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtpatNamFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtApprovalPeriodFrom() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtApprovalPeriodFrom = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtApprovalPeriodFrom"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtApprovalPeriodTo() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtApprovalPeriodTo = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtApprovalPeriodTo"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtApprovalNo() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtApprovalNo = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtApprovalNo"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtBillTypFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtBillTypFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtBillTypFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtBIllDateFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtBIllDateFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtBIllDateFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtBillNoFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtBillNoFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtBillNoFetch"
            input.Disabled = True
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtCreditFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtCreditFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtCreditFetch"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "text-align: right; color: black;")
            input.Disabled = True
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtBalanceFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtBalanceFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtBalanceFetch"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "text-align: right; color: black; font-weight: bold;")
            input.Disabled = True
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnBalance() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnBalance = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnBalance"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtCollectionFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtCollectionFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtCollectionFetch"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "text-align: right; color: black;")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtDiscountFetch() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtDiscountFetch = input
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            input.ID = "txtDiscountFetch"
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "text-align: right; color: black;")
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return NumbersOnly(event);")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtDiscAuthority() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtDiscAuthority = input
            input.ID = "txtDiscAuthority"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            input.MaxLength = 10
            input.Name = "txtDiscAuthority"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Authority")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 82%; margin-right: 5px; margin-left: 1px; color: black;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnDiscAuth() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnDiscAuth = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDiscAuth"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildTxtDisccatg() As HtmlInputText
            Dim input As HtmlInputText = New HtmlInputText()
            txtDisccatg = input
            input.ID = "txtDisccatg"
            DirectCast(input, IAttributeAccessor).SetAttribute("class", "AppSearchText")
            input.MaxLength = 10
            input.Name = "txtDisccatg"
            DirectCast(input, IAttributeAccessor).SetAttribute("onkeypress", "return ValidAlphabet(event);")
            DirectCast(input, IAttributeAccessor).SetAttribute("placeholder", "Category")
            DirectCast(input, IAttributeAccessor).SetAttribute("style", "width: 82%; margin-right: 5px; margin-left: 1px; color: black;")
            DirectCast(input, IAttributeAccessor).SetAttribute("type", "text")
            Return input
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnDiscctg() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnDiscctg = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDiscctg"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAdvanceDateField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "ADATE"
            field.HeaderText = "Date"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAdvanceNoField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "ADVNO"
            field.HeaderText = "Advance No"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAdvanceDescriptionField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "ADESC"
            field.HeaderText = "Description"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAdvanceAmountField() As BoundField
            Dim field As BoundField = New BoundField()
            field.DataField = "AMOUNT"
            field.HeaderText = "Amount"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Left
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildSelectAdvanceCheckBox() As CheckBox
            Dim checkBox As CheckBox = New CheckBox()
            checkBox.TemplateControl = Me
            checkBox.ApplyStyleSheetSkin(Me)
            checkBox.ID = "chkSelectAdvance"
            Return checkBox
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildAdvanceSerialHidden() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hidden.TemplateControl = Me
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnAdSlno"
            AddHandler hidden.DataBinding, AddressOf Me.__DataBinding__control55
            Return hidden
        End Function

        Public Sub __DataBinding__control55(sender As Object, e As EventArgs)
            Dim hidden As HtmlInputHidden = DirectCast(sender, HtmlInputHidden)
            Dim container As IDataItemContainer = DirectCast(hidden.BindingContainer, IDataItemContainer)
            Dim dataItem As Object = container.DataItem
            hidden.Value = Convert.ToString(dataItem("ARSLNO"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub BuildSelectAdvanceTemplate(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            Dim selectCheckBox As CheckBox = Me.BuildSelectAdvanceCheckBox()
            parser.AddParsedSubObject(selectCheckBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                    "))
            Dim serialHidden As HtmlInputHidden = Me.BuildAdvanceSerialHidden()
            parser.AddParsedSubObject(serialHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & "                                                                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildSelectAdvanceField() As TemplateField
            Dim field As TemplateField = New TemplateField()
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.BuildSelectAdvanceTemplate), Nothing)
            field.HeaderText = "Select"
            field.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildAdvanceColumns(columns As DataControlFieldCollection)
            Dim dateField As BoundField = Me.BuildAdvanceDateField()
            columns.Add(dateField)
            Dim advanceNoField As BoundField = Me.BuildAdvanceNoField()
            columns.Add(advanceNoField)
            Dim descriptionField As BoundField = Me.BuildAdvanceDescriptionField()
            columns.Add(descriptionField)
            Dim amountField As BoundField = Me.BuildAdvanceAmountField()
            columns.Add(amountField)
            Dim selectField As TemplateField = Me.BuildSelectAdvanceField()
            columns.Add(selectField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildGrdDataAdvance() As GridView
            Dim grid As GridView = New GridView()
            grdDataAdvance = grid
            grid.ApplyStyleSheetSkin(Me)
            grid.ID = "grdDataAdvance"
            grid.CssClass = "CommonTable dataTable"
            grid.AllowSorting = True
            grid.AutoGenerateColumns = False
            grid.BorderStyle = BorderStyle.None
            grid.CellPadding = 4
            grid.GridLines = GridLines.None
            grid.Width = New Unit(100.0, UnitType.Percentage)
            Me.BuildAdvanceColumns(grid.Columns)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDgTransactData() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            dgTransactData = div
            div.TemplateControl = Me
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "LGShadow")
            div.ID = "dgTransactData"
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "width: 99%; overflow: auto; margin-top: 16px; margin-left: 8px;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(17732, 375, True))
            Dim customerFetchInput As HtmlInputText = Me.BuildTxtCustomerFetch()
            parser.AddParsedSubObject(customerFetchInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18107, 290, True))
            Dim patientNoInput As HtmlInputText = Me.BuildTxtPatNoFetch()
            parser.AddParsedSubObject(patientNoInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">Patient Name " & vbCrLf & "                                </td>" & vbCrLf & "                                <td colspan=""2"">" & vbCrLf & "                                    "))
            Dim patientNameInput As HtmlInputText = Me.BuildTxtpatNamFetch()
            parser.AddParsedSubObject(patientNameInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18397, 302, True))
            Dim approvalFromInput As HtmlInputText = Me.BuildTxtApprovalPeriodFrom()
            parser.AddParsedSubObject(approvalFromInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">To" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            Dim approvalToInput As HtmlInputText = Me.BuildTxtApprovalPeriodTo()
            parser.AddParsedSubObject(approvalToInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">Approval No" & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            Dim approvalNoInput As HtmlInputText = Me.BuildTxtApprovalNo()
            parser.AddParsedSubObject(approvalNoInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18699, 290, True))
            Dim billTypeInput As HtmlInputText = Me.BuildTxtBillTypFetch()
            parser.AddParsedSubObject(billTypeInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">Bill Date " & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            Dim billDateInput As HtmlInputText = Me.BuildTxtBIllDateFetch()
            parser.AddParsedSubObject(billDateInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">Bill No " & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            Dim billNoFetchInput As HtmlInputText = Me.BuildTxtBillNoFetch()
            parser.AddParsedSubObject(billNoFetchInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(18989, 293, True))
            Dim creditInput As HtmlInputText = Me.BuildTxtCreditFetch()
            parser.AddParsedSubObject(creditInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td class=""txtBoxCss"">Balance Amount " & vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
            Dim balanceInput As HtmlInputText = Me.BuildTxtBalanceFetch()
            parser.AddParsedSubObject(balanceInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
            Dim balanceHidden As HtmlInputHidden = Me.BuildHdnBalance()
            parser.AddParsedSubObject(balanceHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19282, 752, True))
            Dim collectionInput As HtmlInputText = Me.BuildTxtCollectionFetch()
            parser.AddParsedSubObject(collectionInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20034, 592, True))
            Dim discountInput As HtmlInputText = Me.BuildTxtDiscountFetch()
            parser.AddParsedSubObject(discountInput)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(20626, 626, True))
            Dim discountAuthorityInput As HtmlInputText = Me.BuildTxtDiscAuthority()
            parser.AddParsedSubObject(discountAuthorityInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim discountAuthorityHidden As HtmlInputHidden = Me.BuildHdnDiscAuth()
            parser.AddParsedSubObject(discountAuthorityHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21252, 611, True))
            Dim discountCategoryInput As HtmlInputText = Me.BuildTxtDisccatg()
            parser.AddParsedSubObject(discountCategoryInput)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
            Dim discountCategoryHidden As HtmlInputHidden = Me.BuildHdnDiscctg()
            parser.AddParsedSubObject(discountCategoryHidden)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(21863, 1126, True))
            Dim advanceGrid As GridView = Me.BuildGrdDataAdvance()
            parser.AddParsedSubObject(advanceGrid)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(22989, 342, True))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtSave() As HtmlInputSubmit
            Dim button As HtmlInputSubmit = New HtmlInputSubmit()
            btSave = button
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "submit")
            button.Name = "btSave"
            button.Value = "Save"
            button.ID = "btSave"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton upbtns")
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            DirectCast(button, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildBtnCancel() As HtmlInputSubmit
            Dim button As HtmlInputSubmit = New HtmlInputSubmit()
            btnCancel = button
            DirectCast(button, IAttributeAccessor).SetAttribute("type", "submit")
            button.Name = "btnCancel"
            button.Value = "Cancel"
            button.ID = "btnCancel"
            DirectCast(button, IAttributeAccessor).SetAttribute("class", "NewButton upbtns")
            DirectCast(button, IAttributeAccessor).SetAttribute("style", "width: 70px;")
            DirectCast(button, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Return button
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnDecimal() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnDecimal = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnDecimal"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnSaleTaxAmt() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnSaleTaxAmt = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnSaleTaxAmt"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdncessAmt() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdncessAmt = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdncessAmt"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildHdnBillNoBmc() As HtmlInputHidden
            Dim hidden As HtmlInputHidden = New HtmlInputHidden()
            hdnBillNoBmc = hidden
            DirectCast(hidden, IAttributeAccessor).SetAttribute("type", "hidden")
            hidden.ID = "hdnBillNoBmc"
            Return hidden
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildDivFooterTools() As HtmlGenericControl
            Dim div As HtmlGenericControl = New HtmlGenericControl("div")
            divFooterTools = div
            div.TemplateControl = Me
            div.ID = "divFooterTools"
            DirectCast(div, IAttributeAccessor).SetAttribute("class", "LGBorder LGShadow")
            DirectCast(div, IAttributeAccessor).SetAttribute("style", "position: fixed; bottom: 4px; background-color: #f1f1f1; width: 100%; padding: 10px; text-align: center;")
            Dim parser As IParserAccessor = div
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
            Dim saveButton As HtmlInputSubmit = Me.BuildBtSave()
            parser.AddParsedSubObject(saveButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                        "))
            Dim cancelButton As HtmlInputSubmit = Me.BuildBtnCancel()
            parser.AddParsedSubObject(cancelButton)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim decimalHidden As HtmlInputHidden = Me.BuildHdnDecimal()
            parser.AddParsedSubObject(decimalHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim saleTaxHidden As HtmlInputHidden = Me.BuildHdnSaleTaxAmt()
            parser.AddParsedSubObject(saleTaxHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim cessHidden As HtmlInputHidden = Me.BuildHdncessAmt()
            parser.AddParsedSubObject(cessHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim billNoHidden As HtmlInputHidden = Me.BuildHdnBillNoBmc()
            parser.AddParsedSubObject(billNoHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return div
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildPanelContent(container As Control)
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""dvData"" style=""width: 100%; height: 89%;"">" & vbCrLf & "                    "))
            Dim searchDiv As HtmlGenericControl = Me.BuildAppSearch()
            parser.AddParsedSubObject(searchDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            Dim gridDiv As HtmlGenericControl = Me.BuildDivGrdData()
            parser.AddParsedSubObject(gridDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            Dim transactionDiv As HtmlGenericControl = Me.BuildDgTransactData()
            parser.AddParsedSubObject(transactionDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim footerDiv As HtmlGenericControl = Me.BuildDivFooterTools()
            parser.AddParsedSubObject(footerDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function BuildUpdatePanel2() As UpdatePanel
            Dim panel As UpdatePanel = New UpdatePanel()
            UpdatePanel2 = panel
            panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.BuildPanelContent))
            panel.ID = "UpdatePanel2"
            Return panel
        End Function

        <DebuggerNonUserCode()>
        Private Function BuildForm1() As HtmlForm
            Dim form As HtmlForm = New HtmlForm()
            form1 = form
            form.ID = "form1"
            DirectCast(form, IAttributeAccessor).SetAttribute("autocomplete", "off")
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim manager As ScriptManager = Me.BuildScriptManager1()
            parser.AddParsedSubObject(manager)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim progress As UpdateProgress = Me.BuildUpdateProgress1()
            parser.AddParsedSubObject(progress)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23331, 560, True))
            Dim titleDiv As HtmlGenericControl = Me.BuildDivPatientTitle()
            parser.AddParsedSubObject(titleDiv)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Dim panel As UpdatePanel = Me.BuildUpdatePanel2()
            parser.AddParsedSubObject(panel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            Return form
        End Function

        <DebuggerNonUserCode()>
        Private Sub BuildControlTree(container As collection_pendingcreditsettlement_aspx)
            Me.InitializeCulture()
            Dim parser As IParserAccessor = container
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
            Dim head As HtmlHead = Me.BuildHead()
            parser.AddParsedSubObject(head)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
            Dim form As HtmlForm = Me.BuildForm1()
            parser.AddParsedSubObject(form)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(stringResource, 0)
            Me.BuildControlTree(Me)
            Me.AddWrappedFileDependencies(fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1071727252
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
