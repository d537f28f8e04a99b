' Stand-in for the client of the Help Desk web service (MelleLio.WsHelpDesk.Proxy.RequestClient), a server that
' this project doesn't have. It keeps the loan applications in memory, shared by all requests, for as long as the
' site runs, and reads the loan types from LoanTypes.xml beside it.
Namespace MelleLio.WsHelpDesk.Proxy
    Public Class RequestClient
        Private Shared ReadOnly Applications As DataTable = CreateStore()

        Private Shared Function CreateStore() As DataTable
            Dim store As New DataTable("LoanApplications")
            Dim requestId As DataColumn = store.Columns.Add("RequestId", GetType(Integer))
            requestId.AutoIncrement = True
            requestId.AutoIncrementSeed = 1
            store.PrimaryKey = {requestId}
            store.Columns.Add("UserId", GetType(Integer))
            store.Columns.Add("OrgElementId", GetType(Integer))
            store.Columns.Add("AccountId", GetType(Integer))
            store.Columns.Add("LoanHeadId", GetType(Integer))
            store.Columns.Add("LoanAmount", GetType(Decimal))
            store.Columns.Add("PeriodInMonths", GetType(Integer))
            store.Columns.Add("ExpiryDate", GetType(Date))
            store.Columns.Add("Status", GetType(String))
            Return store
        End Function

        Public Sub Close()
        End Sub

        Public Function GetLoanType_IBL() As DataSet
            Dim loanTypes As New DataSet()
            loanTypes.ReadXml(GetType(RequestClient).Assembly.GetManifestResourceStream("LoanTypes.xml"))
            Return loanTypes
        End Function

        ''' <summary>Stores a Pending application and returns its request id; 0 when the account has a Pending one of that loan type.</summary>
        Public Function SaveLoanRequest(ByVal userId As Integer, ByVal orgElementId As Integer, ByVal loanHeadId As Integer, ByVal loanAmount As Decimal, ByVal periodInMonths As Integer, ByVal expiryDate As Date, ByVal accountId As Integer) As Integer
            SyncLock Applications
                For Each application As DataRow In Applications.Rows
                    If application("AccountId") = accountId AndAlso application("LoanHeadId") = loanHeadId AndAlso application("Status") = "Pending" Then Return 0
                Next
                Return Applications.Rows.Add(Nothing, userId, orgElementId, accountId, loanHeadId, loanAmount, periodInMonths, expiryDate, "Pending")("RequestId")
            End SyncLock
        End Function

        ''' <summary>The user's Pending application with that id as one row, else no rows.</summary>
        Public Function GetLoanAppDetails(ByVal requestId As Integer, ByVal userId As Integer) As DataTable
            SyncLock Applications
                Dim details As DataTable = Applications.Clone()
                Dim application As DataRow = FindPending(requestId, userId)
                If application IsNot Nothing Then details.ImportRow(application)
                Return details
            End SyncLock
        End Function

        ''' <summary>"Application is " and the status of the user's application that can no longer be changed, else empty.</summary>
        Public Function GetLoanAppStatus(ByVal requestId As Integer, ByVal userId As Integer) As String
            SyncLock Applications
                Dim application As DataRow = Applications.Rows.Find(requestId)
                If application Is Nothing OrElse application("UserId") <> userId OrElse application("Status") = "Pending" Then Return ""
                Return "Application is " & application("Status")
            End SyncLock
        End Function

        Public Function UpdateLoanRequest(ByVal userId As Integer, ByVal requestId As Integer, ByVal loanHeadId As Integer, ByVal loanAmount As Decimal, ByVal periodInMonths As Integer, ByVal expiryDate As Date) As Integer
            SyncLock Applications
                Dim application As DataRow = FindPending(requestId, userId)
                If application Is Nothing Then Return 0
                application("LoanHeadId") = loanHeadId
                application("LoanAmount") = loanAmount
                application("PeriodInMonths") = periodInMonths
                application("ExpiryDate") = expiryDate
                Return 1
            End SyncLock
        End Function

        Public Function DeleteLoanApplication(ByVal requestId As Integer) As Integer
            SyncLock Applications
                Dim application As DataRow = Applications.Rows.Find(requestId)
                If application Is Nothing OrElse application("Status") <> "Pending" Then Return 0
                application("Status") = "Deleted"
                Return 1
            End SyncLock
        End Function

        Private Shared Function FindPending(ByVal requestId As Integer, ByVal userId As Integer) As DataRow
            Dim application As DataRow = Applications.Rows.Find(requestId)
            If application Is Nothing OrElse application("UserId") <> userId OrElse application("Status") <> "Pending" Then Return Nothing
            Return application
        End Function
    End Class
End Namespace
