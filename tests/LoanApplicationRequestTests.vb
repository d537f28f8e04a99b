''' <summary>Each job of the Loan Application Request page, through the site that run.sh serves.</summary>
Public Class LoanApplicationRequestTests
    Private Const WhatToDo As String = "uxdpWhatdouwanttodo"
    ''' <summary>
    ''' The "$uxDate" part reaches the text box inside the date picker control; Browser adds the
    ''' page prefix.
    ''' </summary>
    Private Const ApplicationDate As String = "uxApplicationDate$uxDate"
    Private Const ExpiryDate As String = "uxExpiryDate$uxDate"

    ''' <summary>Submits a new application of that loan type.</summary>
    Private Shared Sub Submit(page As Browser, loanType As String, amount As String, period As String)
        ' Choosing the action posts back first, and the fields are set afterwards, because each
        ' postback reloads the form from the page that comes back.
        page.Change(WhatToDo, "Open New Application")
        page.SetValue("uxLoanType", loanType)
        page.SetValue("uxLoanAmount", amount)
        page.SetValue("uxPeriod", period)
        ' Click posts the button's own value, as a browser does for the submit button pressed.
        page.Click("uxSave")
    End Sub

    Private Shared Sub Find(page As Browser, whatToDoChoice As String, requestId As String)
        page.Change(WhatToDo, whatToDoChoice)
        page.SetValue("uxtxtRequestID", requestId)
        page.Click("uxGo")
    End Sub

    Private Shared Sub AssertFormCleared(page As Browser)
        ' The loan type list is checked by option value, so "0" is its Select entry, while the
        ' tests send real types as 11 to 14.
        Assert.Equal("0", page.Value("uxLoanType"))
        Assert.Equal("", page.Value("uxLoanAmount"))
        Assert.Equal("", page.Value("uxPeriod"))
        ' This list is checked by its text, "Select", unlike the loan type list.
        Assert.Equal("Select", page.Value(WhatToDo))
    End Sub

    <Fact>
    Public Sub OpensThePageWithItsChoicesAndTheLoanTypes()
        Dim page = Browser.SignIn()
        Assert.Equal({"Select", "Open New Application", "Modify Existing Application", "Delete An Application"}, page.Options(WhatToDo))
        Assert.Equal({"Select", "Home Loan", "Vehicle Loan", "Personal Loan", "Gold Loan"}, page.Options("uxLoanType"))
        ' Both date pickers start disabled, so Browser leaves them out of every post.
        Assert.False(page.IsEnabled(ApplicationDate))
        Assert.False(page.IsEnabled(ExpiryDate))
        Assert.True(page.Shows("uxSave"))
        Assert.False(page.Shows("uxUpdate"))
        Assert.False(page.Shows("uxDelete"))
        Assert.Empty(page.Alerts())
    End Sub

    <Fact>
    Public Sub ChoosingWhatToDoShowsItsButtons()
        Dim page = Browser.SignIn()
        page.Change(WhatToDo, "Open New Application")
        Assert.True(page.Shows("uxSave"))
        ' DateValue needs the page to write dates as "MM/dd/yyyy HH:mm:ss"; only the date part is
        ' compared because the time is that of the postback.
        Assert.Equal(Date.Today, page.DateValue(ApplicationDate).Date)
        Assert.Equal(Date.Today, page.DateValue(ExpiryDate).Date)
        Assert.Empty(page.Alerts())

        ' Shows is false when the button is not rendered at all, while IsEnabled also sees a
        ' rendered but disabled one.
        page.Change(WhatToDo, "Modify Existing Application")
        Assert.False(page.Shows("uxSave"))
        ' Update is rendered but stays disabled until Go finds an application.
        Assert.False(page.IsEnabled("uxUpdate"))
        Assert.True(page.IsEnabled("uxtxtRequestID"))
        Assert.True(page.IsEnabled("uxGo"))

        page.Change(WhatToDo, "Delete An Application")
        Assert.False(page.Shows("uxUpdate"))
        Assert.True(page.Shows("uxDelete"))
        Assert.False(page.IsEnabled("uxDelete"))
        Assert.True(page.IsEnabled("uxtxtRequestID"))

        page.Change(WhatToDo, "Select")
        Assert.True(page.Shows("uxSave"))
        Assert.False(page.Shows("uxDelete"))
        Assert.False(page.IsEnabled("uxtxtRequestID"))
        Assert.False(page.IsEnabled("uxGo"))
    End Sub

    <Fact>
    Public Sub PeriodGivesTheExpiryDate()
        Dim page = Browser.SignIn()
        page.Change(WhatToDo, "Open New Application")
        ' Changing the period posts back at once; the whole value, time of day included, must
        ' match, so the expiry keeps the application date's time and adds 12 months.
        page.Change("uxPeriod", "12")
        Assert.Equal(page.DateValue(ApplicationDate).AddMonths(12), page.DateValue(ExpiryDate))
    End Sub

    <Fact>
    Public Sub SubmitAcceptsANewApplication()
        Dim page = Browser.SignIn()
        Submit(page, "12", "5000", "24")
        ' RequestIdShown reads the id from the success alert; any positive id passes.
        Assert.True(page.RequestIdShown() > 0)
        AssertFormCleared(page)
    End Sub

    <Fact>
    Public Sub SubmitChecksEachRuleInItsTurn()
        Dim page = Browser.SignIn()
        page.Click("uxSave")
        Assert.Equal({"Select What do you want to do"}, page.Alerts())
        page.Change(WhatToDo, "Open New Application")
        ' Each case fills in one more field, so each alert shows that the rules before it passed;
        ' for example "." passes the empty check but fails the above-0.0 rule, and 0.5 passes that
        ' but is below 1.00. Spaces inside the messages are compared exactly.
        For Each check In {({"0", "", "", "Select Loan Type"}),
                           ({"13", "", "", "Enter Loan  Amount "}),
                           ({"13", "900", "", " Enter Period "}),
                           ({"13", ".", "6", " Loan Amount should be greater than 0.0"}),
                           ({"13", "0.5", "6", " Loan Amount should be greater than or equal to 1.00"}),
                           ({"13", "900", "0", " Period should be greater than zero"})}
            page.SetValue("uxLoanType", check(0))
            page.SetValue("uxLoanAmount", check(1))
            page.SetValue("uxPeriod", check(2))
            page.Click("uxSave")
            Assert.Equal({check(3)}, page.Alerts())
        Next

        ' The second application has the same loan type on the same account and is refused even
        ' though its amount and period differ; each SignIn uses a new account, so other tests
        ' never collide with it.
        Submit(page, "13", "900", "6")
        Submit(page, "13", "1900", "12")
        Assert.Equal({"Record already Exist "}, page.Alerts())

        ' A Browser made without SignIn has no user in its session, and Save reports the
        ' exception's message as an alert instead of an error page.
        Dim signedOut As New Browser()
        signedOut.Open()
        Submit(signedOut, "13", "900", "6")
        Assert.Equal({"Object reference not set to an instance of an object"}, signedOut.Alerts())
    End Sub

    <Fact>
    Public Sub GoFindsAnApplication()
        Dim page = Browser.SignIn()
        Submit(page, "14", "2500", "18")
        Dim requestId = page.RequestIdShown()
        Find(page, "Modify Existing Application", requestId)
        Assert.Equal("14", page.Value("uxLoanType"))
        Assert.Equal("2500", page.Value("uxLoanAmount"))
        Assert.Equal("18", page.Value("uxPeriod"))
        ' The expiry shown after Go is today plus the stored 18 months, compared by date only.
        Assert.Equal(Date.Today.AddMonths(18), page.DateValue(ExpiryDate).Date)
        Assert.True(page.IsEnabled("uxUpdate"))
    End Sub

    <Fact>
    Public Sub GoTellsWhyNoApplicationIsFound()
        Dim page = Browser.SignIn()
        page.Click("uxGo")
        ' Go's message ends with a question mark, unlike Save's for the same case.
        Assert.Equal({"Select What do you want to do?"}, page.Alerts())
        Find(page, "Modify Existing Application", "")
        Assert.Equal({"Enter Application Id"}, page.Alerts())
        Find(page, "Modify Existing Application", "999")
        Assert.Equal({"Invalid Application Id"}, page.Alerts())

        Submit(page, "11", "700", "3")
        Dim requestId = page.RequestIdShown()
        Find(page, "Delete An Application", requestId)
        page.Click("uxDelete")
        Find(page, "Modify Existing Application", requestId)
        ' Once deleted, the application can no longer be found as pending, so its status is shown
        ' with the chosen action and Update stays disabled.
        Assert.Equal({"Application is Deleted, You can not Modified"}, page.Alerts())
        Assert.False(page.IsEnabled("uxUpdate"))
        Find(page, "Delete An Application", requestId)
        Assert.Equal({"Application is Deleted, You can not Deleted"}, page.Alerts())
    End Sub

    <Fact>
    Public Sub UpdateChangesAnApplication()
        Dim page = Browser.SignIn()
        Submit(page, "11", "4000", "12")
        Dim requestId = page.RequestIdShown()
        Find(page, "Modify Existing Application", requestId)
        page.SetValue("uxLoanAmount", "4500")
        page.SetValue("uxPeriod", "36")
        page.Click("uxUpdate")
        Assert.Equal({"Application Updated Successfully"}, page.Alerts())
        AssertFormCleared(page)

        Find(page, "Modify Existing Application", requestId)
        Assert.Equal("4500", page.Value("uxLoanAmount"))
        Assert.Equal("36", page.Value("uxPeriod"))
    End Sub

    <Fact>
    Public Sub DeleteRemovesAnApplication()
        Dim page = Browser.SignIn()
        Submit(page, "12", "800", "6")
        Dim requestId = page.RequestIdShown()
        Find(page, "Delete An Application", requestId)
        page.Click("uxDelete")
        Assert.Equal({"Record deleted successfully."}, page.Alerts())
        AssertFormCleared(page)
        ' After a delete the form is cleared, so a second click has no request id to act on.
        page.Click("uxDelete")
        Assert.Equal({" Please Enter Request Id"}, page.Alerts())

        Submit(page, "13", "800", "6")
        requestId = page.RequestIdShown()
        Find(page, "Delete An Application", requestId)
        ' A second session, signed in as the same user with another account, deletes the
        ' application first, so the first session's delete no longer finds it in a state that can
        ' be deleted.
        Dim otherSession = Browser.SignIn()
        Find(otherSession, "Delete An Application", requestId)
        otherSession.Click("uxDelete")
        page.Click("uxDelete")
        Assert.Equal({"Error while deleting record."}, page.Alerts())
    End Sub

    <Fact>
    Public Sub CancelClearsTheForm()
        Dim page = Browser.SignIn()
        Submit(page, "14", "1200", "9")
        Dim requestId = page.RequestIdShown()
        Find(page, "Modify Existing Application", requestId)
        ' Cancel returns the page from Modify to the same state it had on opening.
        page.Click("uxCancel")
        AssertFormCleared(page)
        Assert.True(page.Shows("uxSave"))
        Assert.False(page.Shows("uxUpdate"))
        Assert.False(page.Shows("uxDelete"))
        Assert.False(page.IsEnabled("uxtxtRequestID"))
        Assert.Empty(page.Alerts())
    End Sub
End Class
