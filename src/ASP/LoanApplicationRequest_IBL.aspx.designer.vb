Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class loanapplicationrequest_ibl_aspx
    Inherits Global.LoanApplicationRequest_IBL
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/LoanApplicationRequest_IBL.aspx"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            Dim dependencies(9) As String
            dependencies(0) = "~/LoanApplicationRequest_IBL.aspx.vb"
            dependencies(1) = "~/LoanApplicationRequest_IBL.aspx"
            dependencies(2) = "~/HelpDesk.master"
            dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
            dependencies(4) = "~/UserControls/HorizontalMenu.ascx.vb"
            dependencies(5) = "~/UserControls/VerticalMenu.ascx.vb"
            dependencies(6) = "~/UserControls/PELRAVIADatePicker.ascx.vb"
            dependencies(7) = "~/UserControls/VerticalMenu.ascx"
            dependencies(8) = "~/UserControls/PelraviaDatePicker.ascx"
            dependencies(9) = "~/HelpDesk.master.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxMessageInfo() As Label
        Dim messageInfo As New Label()
        Me.uxMessageInfo = messageInfo
        messageInfo.TemplateControl = Me
        messageInfo.ApplyStyleSheetSkin(Me)
        messageInfo.ID = "uxMessageInfo"
        messageInfo.Text = "Label"
        messageInfo.Visible = False
        messageInfo.Font.Bold = True
        messageInfo.ForeColor = System.Drawing.Color.Red
        Return messageInfo
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxWhatdoyouwanttodo() As Literal
        Dim whatToDoLiteral As New Literal()
        Me.uxWhatdoyouwanttodo = whatToDoLiteral
        whatToDoLiteral.TemplateControl = Me
        whatToDoLiteral.ID = "uxWhatdoyouwanttodo"
        whatToDoLiteral.Text = "What do you want to do ? :"
        Return whatToDoLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As ListItem
        Dim item As New ListItem()
        item.Text = "Select"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As ListItem
        Dim item As New ListItem()
        item.Text = "Open New Application"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As ListItem
        Dim item As New ListItem()
        item.Text = "Modify Existing Application"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As ListItem
        Dim item As New ListItem()
        item.Text = "Delete An Application"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
        Dim selectItem As ListItem = Me.__BuildControl__control3()
        __ctrl.Add(selectItem)
        Dim openItem As ListItem = Me.__BuildControl__control4()
        __ctrl.Add(openItem)
        Dim modifyItem As ListItem = Me.__BuildControl__control5()
        __ctrl.Add(modifyItem)
        Dim deleteItem As ListItem = Me.__BuildControl__control6()
        __ctrl.Add(deleteItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxdpWhatdouwanttodo() As DropDownList
        Dim whatToDoList As New DropDownList()
        Me.uxdpWhatdouwanttodo = whatToDoList
        whatToDoList.TemplateControl = Me
        whatToDoList.ApplyStyleSheetSkin(Me)
        whatToDoList.ID = "uxdpWhatdouwanttodo"
        whatToDoList.CssClass = "form-control"
        whatToDoList.AutoPostBack = True
        whatToDoList.Font.Bold = True
        Me.__BuildControl__control2(whatToDoList.Items)
        Return whatToDoList
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxAppId() As TextBox
        Dim appIdBox As New TextBox()
        Me.uxAppId = appIdBox
        appIdBox.TemplateControl = Me
        appIdBox.ApplyStyleSheetSkin(Me)
        appIdBox.ID = "uxAppId"
        appIdBox.Visible = False
        Return appIdBox
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxRequestId() As Literal
        Dim requestIdLiteral As New Literal()
        Me.uxRequestId = requestIdLiteral
        requestIdLiteral.TemplateControl = Me
        requestIdLiteral.ID = "uxRequestId"
        requestIdLiteral.Text = "Request ID :"
        Return requestIdLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxtxtRequestID() As TextBox
        Dim requestIdBox As New TextBox()
        Me.uxtxtRequestID = requestIdBox
        requestIdBox.TemplateControl = Me
        requestIdBox.ApplyStyleSheetSkin(Me)
        requestIdBox.ID = "uxtxtRequestID"
        requestIdBox.CssClass = "form-control"
        requestIdBox.MaxLength = 3
        DirectCast(requestIdBox, IAttributeAccessor).SetAttribute("onkeypress", "return IsNumberKey();")
        Return requestIdBox
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxGo() As Button
        Dim goButton As New Button()
        Me.uxGo = goButton
        goButton.TemplateControl = Me
        goButton.ApplyStyleSheetSkin(Me)
        goButton.ID = "uxGo"
        goButton.CssClass = "btn btn-default"
        goButton.Text = "Go"
        DirectCast(goButton, IAttributeAccessor).SetAttribute("Style", "margin-left: -230px;")
        Return goButton
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxLoanTypeLiteral() As Literal
        Dim loanTypeLiteral As New Literal()
        Me.uxLoanTypeLiteral = loanTypeLiteral
        loanTypeLiteral.TemplateControl = Me
        loanTypeLiteral.ID = "uxLoanTypeLiteral"
        loanTypeLiteral.Text = "Loan Type :"
        Return loanTypeLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As ListItem
        Dim item As New ListItem()
        item.Value = "0"
        item.Selected = True
        item.Text = "Select"
        Return item
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As ListItemCollection)
        Dim selectItem As ListItem = Me.__BuildControl__control8()
        __ctrl.Add(selectItem)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxLoanType() As DropDownList
        Dim loanTypeList As New DropDownList()
        Me.uxLoanType = loanTypeList
        loanTypeList.TemplateControl = Me
        loanTypeList.ApplyStyleSheetSkin(Me)
        loanTypeList.ID = "uxLoanType"
        loanTypeList.CssClass = "form-control"
        loanTypeList.CausesValidation = True
        loanTypeList.EnableTheming = True
        loanTypeList.Font.Bold = True
        loanTypeList.AppendDataBoundItems = True
        Me.__BuildControl__control7(loanTypeList.Items)
        Return loanTypeList
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxApplicationDateLiteral() As Literal
        Dim applicationDateLiteral As New Literal()
        Me.uxApplicationDateLiteral = applicationDateLiteral
        applicationDateLiteral.TemplateControl = Me
        applicationDateLiteral.ID = "uxApplicationDateLiteral"
        applicationDateLiteral.Text = "Application Date :"
        Return applicationDateLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxApplicationDate() As usercontrols_tssipldatepicker_ascx
        Dim applicationDatePicker As New usercontrols_tssipldatepicker_ascx()
        Me.uxApplicationDate = applicationDatePicker
        applicationDatePicker.InitializeAsUserControl(Me.Page)
        applicationDatePicker.ID = "uxApplicationDate"
        Return applicationDatePicker
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxLoanAmountLiteral() As Literal
        Dim loanAmountLiteral As New Literal()
        Me.uxLoanAmountLiteral = loanAmountLiteral
        loanAmountLiteral.TemplateControl = Me
        loanAmountLiteral.ID = "uxLoanAmountLiteral"
        loanAmountLiteral.Text = "Loan amount :"
        Return loanAmountLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxLoanAmount() As TextBox
        Dim loanAmountBox As New TextBox()
        Me.uxLoanAmount = loanAmountBox
        loanAmountBox.TemplateControl = Me
        loanAmountBox.ApplyStyleSheetSkin(Me)
        loanAmountBox.ID = "uxLoanAmount"
        loanAmountBox.CssClass = "form-control"
        DirectCast(loanAmountBox, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
        Return loanAmountBox
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxPeriodLiteral() As Literal
        Dim periodLiteral As New Literal()
        Me.uxPeriodLiteral = periodLiteral
        periodLiteral.TemplateControl = Me
        periodLiteral.ID = "uxPeriodLiteral"
        periodLiteral.Text = "Period(In Months) :"
        Return periodLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxPeriod() As TextBox
        Dim periodBox As New TextBox()
        Me.uxPeriod = periodBox
        periodBox.TemplateControl = Me
        periodBox.ApplyStyleSheetSkin(Me)
        periodBox.ID = "uxPeriod"
        periodBox.CssClass = "form-control"
        periodBox.MaxLength = 15
        periodBox.AutoPostBack = True
        DirectCast(periodBox, IAttributeAccessor).SetAttribute("onkeypress", "return IsNumberKey();")
        Return periodBox
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxExpiryDatesLiteral() As Literal
        Dim expiryDatesLiteral As New Literal()
        Me.uxExpiryDatesLiteral = expiryDatesLiteral
        expiryDatesLiteral.TemplateControl = Me
        expiryDatesLiteral.ID = "uxExpiryDatesLiteral"
        expiryDatesLiteral.Text = "Expiry Dates :"
        Return expiryDatesLiteral
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxExpiryDate() As usercontrols_tssipldatepicker_ascx
        Dim expiryDatePicker As New usercontrols_tssipldatepicker_ascx()
        Me.uxExpiryDate = expiryDatePicker
        expiryDatePicker.InitializeAsUserControl(Me.Page)
        expiryDatePicker.ID = "uxExpiryDate"
        Return expiryDatePicker
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxSave() As Button
        Dim saveButton As New Button()
        Me.uxSave = saveButton
        saveButton.TemplateControl = Me
        saveButton.ApplyStyleSheetSkin(Me)
        saveButton.ID = "uxSave"
        saveButton.CssClass = "btn btn-default"
        saveButton.Text = "Submit"
        Return saveButton
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxUpdate() As Button
        Dim updateButton As New Button()
        Me.uxUpdate = updateButton
        updateButton.TemplateControl = Me
        updateButton.ApplyStyleSheetSkin(Me)
        updateButton.ID = "uxUpdate"
        updateButton.CssClass = "btn btn-default"
        updateButton.Text = "Update"
        Return updateButton
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxDelete() As Button
        Dim deleteButton As New Button()
        Me.uxDelete = deleteButton
        deleteButton.TemplateControl = Me
        deleteButton.ApplyStyleSheetSkin(Me)
        deleteButton.ID = "uxDelete"
        deleteButton.CssClass = "btn btn-default"
        deleteButton.CausesValidation = False
        deleteButton.Text = "Delete"
        Return deleteButton
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControluxCancel() As Button
        Dim cancelButton As New Button()
        Me.uxCancel = cancelButton
        cancelButton.TemplateControl = Me
        cancelButton.ApplyStyleSheetSkin(Me)
        cancelButton.ID = "uxCancel"
        cancelButton.CssClass = "btn btn-default"
        cancelButton.CausesValidation = False
        cancelButton.Text = "Cancel"
        Return cancelButton
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlContent1(ByVal __ctrl As Control)
        Dim messageInfoLabel As Label
        Dim applicationDateLiteral As Literal
        Dim applicationDatePicker As usercontrols_tssipldatepicker_ascx
        Dim loanAmountLiteral As Literal
        Dim loanAmountBox As TextBox
        Dim periodLiteral As Literal
        Dim periodBox As TextBox
        Dim expiryDatesLiteral As Literal
        Dim expiryDatePicker As usercontrols_tssipldatepicker_ascx
        Dim saveButton, updateButton As Button
        Dim whatToDoLiteral As Literal
        Dim deleteButton, cancelButton As Button
        Dim whatToDoList As DropDownList
        Dim appIdBox As TextBox
        Dim requestIdLiteral As Literal
        Dim requestIdBox As TextBox
        Dim goButton As Button
        Dim loanTypeLiteral As Literal
        Dim loanTypeList As DropDownList
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 792, True))
        messageInfoLabel = Me.__BuildControluxMessageInfo()
        parser.AddParsedSubObject(messageInfoLabel)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(792, 563, True))
        whatToDoLiteral = Me.__BuildControluxWhatdoyouwanttodo()
        parser.AddParsedSubObject(whatToDoLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                        style=""color: #ff0000"" __designer:mapid=""22"">*</span>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        whatToDoList = Me.__BuildControluxdpWhatdouwanttodo()
        parser.AddParsedSubObject(whatToDoList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        appIdBox = Me.__BuildControluxAppId()
        parser.AddParsedSubObject(appIdBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr>" & vbCrLf & "                                <td class=""bold"" style=""text-align: left; width: 143px"">" & vbCrLf & "                                    "))
        requestIdLiteral = Me.__BuildControluxRequestId()
        parser.AddParsedSubObject(requestIdLiteral)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        requestIdBox = Me.__BuildControluxtxtRequestID()
        parser.AddParsedSubObject(requestIdBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td>" & vbCrLf & "                                    "))
        goButton = Me.__BuildControluxGo()
        parser.AddParsedSubObject(goButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr class=""bg1"">" & vbCrLf & "                                <td class=""bold"" style=""text-align: left; width: 143px"">" & vbCrLf & "                                    "))
        loanTypeLiteral = Me.__BuildControluxLoanTypeLiteral()
        parser.AddParsedSubObject(loanTypeLiteral)
        parser.AddParsedSubObject(New LiteralControl("<span" & vbCrLf & "                                        style=""color: #ff0000"" __designer:mapid=""22"">*</span>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        loanTypeList = Me.__BuildControluxLoanType()
        parser.AddParsedSubObject(loanTypeList)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr class=""bg2"">" & vbCrLf & "                                <td class=""bold"" style=""text-align: left; width: 143px"">" & vbCrLf & "                                    "))
        applicationDateLiteral = Me.__BuildControluxApplicationDateLiteral()
        parser.AddParsedSubObject(applicationDateLiteral)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        applicationDatePicker = Me.__BuildControluxApplicationDate()
        parser.AddParsedSubObject(applicationDatePicker)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr class=""bg1"">" & vbCrLf & "                                <td class=""bold"" style=""text-align: left; width: 143px"">" & vbCrLf & "                                    "))
        loanAmountLiteral = Me.__BuildControluxLoanAmountLiteral()
        parser.AddParsedSubObject(loanAmountLiteral)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <span style=""color: #ff0000"" __designer:mapid=""86"">*</span>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        loanAmountBox = Me.__BuildControluxLoanAmount()
        parser.AddParsedSubObject(loanAmountBox)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                            <tr class=""bg2"">" & vbCrLf & "                                <td class=""bold"" style=""text-align: left;"">" & vbCrLf & "                                    "))
        periodLiteral = Me.__BuildControluxPeriodLiteral()
        parser.AddParsedSubObject(periodLiteral)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    <span style=""color: #ff0000"" __designer:mapid=""86"">*</span>" & vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        periodBox = Me.__BuildControluxPeriod()
        parser.AddParsedSubObject(periodBox)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1355, 268, True))
        expiryDatesLiteral = Me.__BuildControluxExpiryDatesLiteral()
        parser.AddParsedSubObject(expiryDatesLiteral)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                                <td style=""text-align: left"">" & vbCrLf & "                                    "))
        expiryDatePicker = Me.__BuildControluxExpiryDate()
        parser.AddParsedSubObject(expiryDatePicker)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1623, 309, True))
        saveButton = Me.__BuildControluxSave()
        parser.AddParsedSubObject(saveButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        updateButton = Me.__BuildControluxUpdate()
        parser.AddParsedSubObject(updateButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        deleteButton = Me.__BuildControluxDelete()
        parser.AddParsedSubObject(deleteButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        cancelButton = Me.__BuildControluxCancel()
        parser.AddParsedSubObject(cancelButton)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </td>" & vbCrLf & "                            </tr>" & vbCrLf & "                        </table>" & vbCrLf & "                    </div>" & vbCrLf & "                </fieldset>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As loanapplicationrequest_ibl_aspx)
        __ctrl.MasterPageFile = "~/HelpDesk.master"
        __ctrl.Theme = "bank_theme1"
        Me.InitializeCulture()
        Me.AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1734817756
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
