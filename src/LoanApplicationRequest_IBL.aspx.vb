Imports System.Linq
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports MelleLio.WsHelpDesk
Imports System.ServiceModel
Imports Pelravia.UserControls
Imports Pelravia.Bank

Partial Public Class LoanApplicationRequest_IBL
    Inherits System.Web.UI.Page

    Protected WithEvents uxMessageInfo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents uxWhatdoyouwanttodo As Global.System.Web.UI.WebControls.Literal
    ''' <summary>
    ''' Mode selector driving the whole page: index 0 is the unselected placeholder, 1 creates a
    ''' request, 2 modifies an existing one and 3 deletes one; the handlers below compare
    ''' SelectedIndex against these positions, so reordering its items changes behaviour.
    ''' </summary>
    Protected WithEvents uxdpWhatdouwanttodo As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents uxAppId As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxRequestId As Global.System.Web.UI.WebControls.Literal
    ''' <summary>
    ''' Request ID entered for modify or delete; it is enabled only in modes 2 and 3, and its text
    ''' is sent to the service for lookup, update and delete.
    ''' </summary>
    Protected WithEvents uxtxtRequestID As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxGo As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxLoanTypeLiteral As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxLoanType As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents uxApplicationDateLiteral As Global.System.Web.UI.WebControls.Literal
    ''' <summary>
    ''' Disabled on first load; its date is the base from which uxPeriod_TextChanged computes the
    ''' expiry date, and Clear resets it to the current time.
    ''' </summary>
    Protected WithEvents uxApplicationDate As Global.ASP.usercontrols_tssipldatepicker_ascx
    Protected WithEvents uxLoanAmountLiteral As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxLoanAmount As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxPeriodLiteral As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxPeriod As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents uxExpiryDatesLiteral As Global.System.Web.UI.WebControls.Literal
    Protected WithEvents uxExpiryDate As Global.ASP.usercontrols_tssipldatepicker_ascx
    Protected WithEvents uxSave As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxUpdate As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxDelete As Global.System.Web.UI.WebControls.Button
    Protected WithEvents uxCancel As Global.System.Web.UI.WebControls.Button

    ''' <summary>
    ''' Handler with an empty body, so changing the loan type does nothing beyond the postback.
    ''' </summary>
    Protected Sub uxLoanType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxLoanType.SelectedIndexChanged
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        ' One-time setup runs only on the first request; the controls' state then persists across
        ' postbacks, so the mode handlers adjust it from there.
        If Not Page.IsPostBack Then
            PopulateLoanType()
            uxApplicationDate.Enabled = False
            uxExpiryDate.Enabled = False
            uxUpdate.Visible = False
            uxDelete.Visible = False
            uxdpWhatdouwanttodo.Focus()
            uxtxtRequestID.Enabled = False

        End If
        ' Applied on every request: the output is cacheable on the server only and is kept out of
        ' the browser history.
        Response.Cache.SetCacheability(System.Web.HttpCacheability.Server)
        Response.Cache.SetAllowResponseInBrowserHistory(False)
    End Sub

    ''' <summary>
    ''' Fills the loan type list from the service, showing HeadName and posting AccountHeadId as the
    ''' selected value; a service failure surfaces as a message box and leaves the list unbound.
    ''' </summary>
    Private Sub PopulateLoanType()
        Try
            Dim loanTypes As DataSet
            Dim requestClient As Proxy.RequestClient = New Proxy.RequestClient()
            loanTypes = requestClient.GetLoanType_IBL()
            ' The client is closed before binding, since the returned DataSet is all the binding
            ' needs.
            requestClient.Close()
            uxLoanType.DataSource = loanTypes
            uxLoanType.DataTextField = "HeadName"
            uxLoanType.DataValueField = "AccountHeadId"
            uxLoanType.DataBind()

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, so the user sees exactly one
    ''' message per attempt. The "." check and the numeric checks sit in the ElseIf chain after the
    ''' period check, so they are reached only once a period has been entered; with amount "." and
    ''' an empty period, "Enter Period" is shown.
    ''' </summary>
    Private Function ValidateLoanDetails() As Boolean
        Dim isValid As Boolean = True
        ' Index 0 of both dropdowns is treated as "nothing chosen".
        If uxdpWhatdouwanttodo.SelectedIndex = 0 Then
            MessageBox.Show("Select What do you want to do")
            isValid = False
            Return isValid
        End If

        If uxLoanType.SelectedIndex = 0 Then
            MessageBox.Show("Select Loan Type")
            isValid = False
            Return isValid
        End If

        If (uxLoanAmount.Text = String.Empty) Then
            MessageBox.Show("Enter Loan  Amount ")
            isValid = False
            Return isValid
        End If

        If (uxPeriod.Text = String.Empty) Then
            MessageBox.Show(" Enter Period ")
            isValid = False
            Return isValid
        ElseIf (uxLoanAmount.Text = ".") Then
            MessageBox.Show(" Loan Amount should be greater than 0.0")
            isValid = False
            Return isValid
        ElseIf Val(uxLoanAmount.Text) < 1 Then
            MessageBox.Show(" Loan Amount should be greater than or equal to 1.00")
            isValid = False
            Return isValid
        ElseIf Val(uxPeriod.Text) <= 0 Then
            MessageBox.Show(" Period should be greater than zero")
            isValid = False
            Return isValid
        End If
        Return isValid
    End Function

    ''' <summary>
    ''' Creates a new loan request from the form after validation; account and user IDs come from
    ''' the session, so a missing session value makes ToString or ToInt32 throw and the catch
    ''' reports it.
    ''' </summary>
    Protected Sub uxSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxSave.Click
        Try

            Dim accountIdText, customerIdText As String
            Dim customerId, returnValue, AccountID As Integer
            If Not ValidateLoanDetails() Then
                Exit Sub
            End If
            customerIdText = Session("HelpDesk_CustomerId").ToString()
            customerId = Convert.ToInt32(customerIdText)

            Dim userIdText As String = SessionHelper.User.UserId
            Dim userID As Integer = Convert.ToInt32(userIdText)

            accountIdText = Session("HelpDesk_AccountId").ToString()
            AccountID = Convert.ToInt32(accountIdText)

            Dim requestClient As Proxy.RequestClient = New Proxy.RequestClient()
            ' The expiry date goes through CDate, so a date picker text that cannot be read as a
            ' date throws and is reported by the catch.
            returnValue = requestClient.SaveLoanRequest(userID, SessionHelper.SelectedAccountOrgElementId, uxLoanType.SelectedValue, uxLoanAmount.Text, uxPeriod.Text, CDate(uxExpiryDate.Text), AccountID)
            requestClient.Close()
            ' A positive return is the new request ID shown to the user; zero or less is reported
            ' as a duplicate record.
            If returnValue > 0 Then
                MessageBox.Show("Application Accepted Successfully and your Request Id is " + Convert.ToString(returnValue) + " ")

            Else
                MessageBox.Show("Record already Exist ")
            End If
            ' Whatever the outcome, the form returns to the unselected state with request ID entry
            ' and Go disabled.
            Clear()
            uxdpWhatdouwanttodo.SelectedIndex = 0
            uxtxtRequestID.Enabled = False
            uxGo.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Expiry is the application date plus the period in whole months; for example a period of 6
    ''' moves the date six calendar months ahead, and AddMonths moves day 31 to the last day of a
    ''' shorter target month. A period that CInt cannot convert throws and is reported.
    ''' </summary>
    Protected Sub uxPeriod_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxPeriod.TextChanged
        Try
            If uxApplicationDate.HasValue Then

                If uxPeriod.Text <> String.Empty Then
                    Dim ApplicationDate As Date = CDate(uxApplicationDate.Text)
                    uxExpiryDate.Text = ApplicationDate.AddMonths(CInt(uxPeriod.Text))
                End If
            End If
            uxSave.Focus()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns the page to its initial create mode: Save visible, Update and Delete hidden, request
    ''' ID cleared and disabled.
    ''' </summary>
    Protected Sub uxCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxCancel.Click
        Try
            Clear()
            uxdpWhatdouwanttodo.SelectedIndex = 0
            uxtxtRequestID.Text = ""
            uxSave.Visible = True
            uxUpdate.Visible = False
            uxDelete.Visible = False
            uxtxtRequestID.Enabled = False
            uxGo.Enabled = False
            uxdpWhatdouwanttodo.Focus()
            MessageBox.Show("")

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Sub uxdpWhatdouwanttodo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxdpWhatdouwanttodo.SelectedIndexChanged
        MessageBox.Show("")
        Try

            ' Modes 0 and 1 both show Save; modes 2 and 3 show their action button disabled until
            ' uxGo_Click loads a valid record and enables it.
            If uxdpWhatdouwanttodo.SelectedIndex = 0 Then
                uxUpdate.Visible = False
                uxDelete.Visible = False
                uxSave.Visible = True
                uxtxtRequestID.Enabled = False
                uxGo.Enabled = False
                uxdpWhatdouwanttodo.Focus()
            ElseIf uxdpWhatdouwanttodo.SelectedIndex = 1 Then
                uxUpdate.Visible = False
                uxDelete.Visible = False
                uxSave.Visible = True
                uxtxtRequestID.Enabled = False
                uxGo.Enabled = False
                uxLoanType.Focus()
            ElseIf uxdpWhatdouwanttodo.SelectedIndex = 2 Then
                uxUpdate.Visible = True
                uxUpdate.Enabled = False
                uxDelete.Visible = False
                uxSave.Visible = False
                uxtxtRequestID.Enabled = True
                uxGo.Enabled = True
                uxtxtRequestID.Focus()
                Session("status") = Nothing
                ' The mode is kept in the session so uxGo_Click can word its message; any value
                ' other than "Modified" gets the delete wording.
                Session("status") = "Modified"
            ElseIf uxdpWhatdouwanttodo.SelectedIndex = 3 Then
                uxUpdate.Visible = False
                uxDelete.Visible = True
                uxDelete.Enabled = False
                uxSave.Visible = False
                uxtxtRequestID.Enabled = True
                uxGo.Enabled = True
                uxtxtRequestID.Focus()
                Session("status") = Nothing
                Session("status") = "Deleted"
            End If
            ' Runs for every selection, so switching modes discards any values already typed,
            ' including the request ID.
            Clear()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Resets every input, including the request ID, and sets both date pickers to the current
    ''' time.
    ''' </summary>
    Private Sub Clear()
        Try
            uxLoanType.SelectedIndex = 0
            uxLoanAmount.Text = ""
            uxPeriod.Text = ""
            uxtxtRequestID.Text = ""

            uxExpiryDate.Text = DateTime.Now
            uxApplicationDate.Text = DateTime.Now
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Same as Clear except the request ID is kept, which uxGo_Click needs because it clears the
    ''' form before looking that ID up.
    ''' </summary>
    Private Sub ClearLoanDetails()
        Try
            uxLoanType.SelectedIndex = 0
            uxLoanAmount.Text = ""
            uxPeriod.Text = ""

            uxApplicationDate.Text = DateTime.Now
            uxExpiryDate.Text = DateTime.Now
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Sub uxUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxUpdate.Click
        Try

            Dim ReturnValue As Integer = 0

            Dim RequestClient As Proxy.RequestClient

            Dim customerIdText As String
            Dim customerId As Integer

            ' User and customer IDs are read before validation, so a missing session value fails
            ' here even when the form is invalid.
            Dim userIdText As String = SessionHelper.User.UserId
            Dim userID As Integer = Convert.ToInt32(userIdText)
            customerIdText = Session("HelpDesk_CustomerId").ToString()
            customerId = Convert.ToInt32(customerIdText)

            If Not ValidateLoanDetails() Then
                Exit Sub
            End If

            RequestClient = New Proxy.RequestClient()
            ' The request ID text is passed as typed; a positive return means the update was
            ' applied.
            ReturnValue = RequestClient.UpdateLoanRequest(userID, uxtxtRequestID.Text, uxLoanType.SelectedValue, uxLoanAmount.Text, uxPeriod.Text, CDate(uxExpiryDate.Text))
            RequestClient.Close()
            If ReturnValue > 0 Then
                MessageBox.Show("Application Updated Successfully")
            Else
                MessageBox.Show("Application Not Updated")
            End If
            ' After either outcome the page is put back into the unselected state, so a further
            ' edit starts again from the mode selector.
            Clear()
            uxdpWhatdouwanttodo.SelectedIndex = 0
            uxtxtRequestID.Enabled = False
            uxGo.Enabled = False

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Loads an existing application into the form for modify or delete. Old values are cleared
    ''' first so nothing stale remains if the lookup fails; Update and Delete are enabled only when
    ''' a record comes back, and only whichever one the mode made visible can be used.
    ''' </summary>
    Protected Sub uxGo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxGo.Click
        Try

            Dim customerIdText As String
            Dim customerId As Integer
            MessageBox.Show("")
            ClearLoanDetails()
            If uxdpWhatdouwanttodo.SelectedIndex = 0 Then
                MessageBox.Show("Select What do you want to do?")
                Exit Sub
            End If
            If uxtxtRequestID.Text = "" Then
                MessageBox.Show("Enter Application Id")
                Exit Sub
            End If
            customerIdText = Session("HelpDesk_CustomerId").ToString()
            customerId = Convert.ToInt32(customerIdText)
            Dim userIdText As String = SessionHelper.User.UserId
            Dim userID As Integer = Convert.ToInt32(userIdText)

            Dim loanDetails As DataTable
            Dim RequestClient As Proxy.RequestClient
            RequestClient = New Proxy.RequestClient()


            loanDetails = RequestClient.GetLoanAppDetails(uxtxtRequestID.Text, userID)

            ' A record counts as loadable only when a row exists and its first column is
            ' non-empty; otherwise the service is asked for a status text that explains why.
            If loanDetails.Rows.Count > 0 Then
                If loanDetails.Rows(0).Item(0).ToString() <> "" Then
                    Dim loanAmountText As String = loanDetails.Rows(0).Item("LoanAmount").ToString()
                    ' The stored amount is rounded to two decimals for display, so 1500.456 shows
                    ' as 1500.46.
                    uxLoanAmount.Text = Math.Round(Convert.ToDouble(loanAmountText), 2)

                    uxPeriod.Text = loanDetails.Rows(0).Item("PeriodInMonths").ToString()
                    uxExpiryDate.Text = loanDetails.Rows(0).Item("ExpiryDate").ToString()
                    ' Selection is by value, so the stored LoanHeadId must match an AccountHeadId
                    ' loaded by PopulateLoanType.
                    uxLoanType.SelectedValue = Integer.Parse(loanDetails.Rows(0).Item("LoanHeadId").ToString())
                    uxUpdate.Enabled = True
                    uxDelete.Enabled = True
                Else

                    ' A non-empty status text is shown with a suffix chosen by the mode kept in
                    ' Session("status"); an empty or null result means the ID is unknown.
                    Dim info As String = RequestClient.GetLoanAppStatus(uxtxtRequestID.Text, userID)
                    If Not String.IsNullOrEmpty(info) Then
                        If Session("status") = "Modified" Then
                            MessageBox.Show(String.Format(info & ", You can not Modified"))
                        Else
                            MessageBox.Show(String.Format(info & ", You can not Deleted"))
                        End If
                    Else
                        MessageBox.Show("Invalid Application Id")
                    End If

                    uxUpdate.Enabled = False
                    uxDelete.Enabled = False
                End If
            Else

                ' Same status handling as the empty-first-column case above, reached when the
                ' lookup returns no rows at all.
                Dim info As String = RequestClient.GetLoanAppStatus(uxtxtRequestID.Text, userID)
                If Not String.IsNullOrEmpty(info) Then
                    If Session("status") = "Modified" Then
                        MessageBox.Show(String.Format(info & ", You can not Modified"))
                    Else
                        MessageBox.Show(String.Format(info & ", You can not Deleted"))
                    End If
                Else
                    MessageBox.Show("Invalid Application Id")
                End If
                uxUpdate.Enabled = False
                uxDelete.Enabled = False
            End If
            RequestClient.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the application whose ID is typed; non-numeric text makes ToInt32 throw, and the
    ''' catch reports it.
    ''' </summary>
    Protected Sub uxDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles uxDelete.Click
        Try
            If uxtxtRequestID.Text = "" Then
                MessageBox.Show(" Please Enter Request Id")
                Exit Sub
            End If
            Dim ReturnValue As Integer = 0

            Dim RequestClient As Proxy.RequestClient
            RequestClient = New Proxy.RequestClient()

            ReturnValue = RequestClient.DeleteLoanApplication(Convert.ToInt32(uxtxtRequestID.Text))
            RequestClient.Close()
            ' The form is cleared only on success; on failure the loaded values remain while the
            ' mode and ID controls are still reset below.
            If ReturnValue > 0 Then
                MessageBox.Show("Record deleted successfully.")
                Clear()
            Else
                MessageBox.Show("Error while deleting record.")
            End If
            uxdpWhatdouwanttodo.SelectedIndex = 0
            uxtxtRequestID.Enabled = False
            uxGo.Enabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
End Class
