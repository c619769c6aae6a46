' Builds a loan amortization chart page. ValidateLoanDetails gates uxShow_Click, which sends the
' form's values to a remote request client and binds the returned schedule to a grid. Total then
' sums the grid's principal, interest and total cells into the three page fields, and AppendTotal
' adds those sums as a bold last row, taking the table back from ViewState. Edits to the
' disbursement date, loan amount, period or interest frequency refill the expiry and first
' installment dates, and the remote call receives that expiry text. Cancel and Back clear the form
' and restore the fixed principal frequency.
Imports Pelravia.UserControls
Imports System.Data
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System
Imports PELRAVIAControls
Partial Class EMIChart
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Codes matched by GetNoOfInstl to set months per installment: 1, 3, 6 or 12.
    ''' </summary>
    Public Enum ePeriodicFrequencyNew
        Monthly = 1008
        Quarterly = 1010
        Semi_Yearly = 1013
        Yearly = 1019
    End Enum

    ''' <summary>
    ''' Each request's page has its own sums. uxShow_Click zeroes them before Total adds to them.
    ''' </summary>
    Public prinInstsum As Double = 0
    Public intInstSum As Double = 0
    Public totInstSum As Double = 0
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Runs on the first load only, so postbacks keep what the user entered.
        If Not Page.IsPostBack Then
            uxChartMV.SetActiveView(uxCharCalcView)
            uxFirstInstallmentDate.Text = Date.Now

            ' The user can't change this list, so its preset value must be restored whenever the
            ' form is cleared.
            uxPrincipalRepaymentFrequency.Enabled = False
            uxPrincipalRepaymentFrequency.SelectedValue = 71

        End If
    End Sub
    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which is shown as a message. The
    ''' empty-text checks come before the conversions below, so an empty box gives a message rather
    ''' than an exception.
    ''' </summary>
    Private Function ValidateLoanDetails() As Boolean
        Dim RetVal As Boolean = True
        If uxLoanAmount.Text = String.Empty Then
            Pelravia.UserControls.MessageBox.Show("Enter Loan Amount")
            RetVal = False
            Return RetVal
        ElseIf Not uxDisbursementDate.HasValue Then

            Pelravia.UserControls.MessageBox.Show("Select Disbrushment Date ")
            RetVal = False
            Return RetVal
        ElseIf Not uxFirstInstallmentDate.HasValue Then

            Pelravia.UserControls.MessageBox.Show("Select First Installment Date ")
            RetVal = False
            Return RetVal
        ElseIf uxLoanPeriod.Text = String.Empty Then
            Pelravia.UserControls.MessageBox.Show("Enter Loan Period")
            RetVal = False
            Return RetVal
        ElseIf uxInterestRate.Text = String.Empty Then
            Pelravia.UserControls.MessageBox.Show("Enter Interest Rate")
            RetVal = False
            Return RetVal
        ElseIf Me.uxMethod.SelectedIndex = 0 Then


            Pelravia.UserControls.MessageBox.Show("Select Method")
            RetVal = False
            Return RetVal
        ElseIf Me.uxInterestRepaymentFrequency.SelectedIndex = 0 Then
            Pelravia.UserControls.MessageBox.Show("Select Interest Repayment Frequency")
            RetVal = False
            Return RetVal
        ElseIf Me.uxPrincipalRepaymentFrequency.SelectedIndex = 0 Then
            Pelravia.UserControls.MessageBox.Show("Select Principle Repayment Frequency")

            RetVal = False
            Return RetVal

        ElseIf uxLoanPeriod.Text = "." Then
            Pelravia.UserControls.MessageBox.Show(" Loan Amount should be greater than 0.0")
            RetVal = False
            Return RetVal

        ElseIf CDbl(uxLoanPeriod.Text) <= 0 Then
            Pelravia.UserControls.MessageBox.Show(" Period should be greater than 0")
            RetVal = False
            Return RetVal
        ElseIf Val(uxInterestRate.Text) >= 100 Then
            Pelravia.UserControls.MessageBox.Show("Interest Rate should be less than 100")
            RetVal = False
            Return RetVal

        Else

            Return RetVal
        End If

    End Function
    Protected Sub uxShow_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxShow.Click
        Try
            ' The sums must start at zero because Total only adds to them.
            prinInstsum = 0
            totInstSum = 0
            intInstSum = 0
            MessageBox.DisplayNone()
            If Not ValidateLoanDetails() Then Exit Sub
            ' The old chart is unbound first, so a failed call leaves no stale schedule in the
            ' grid.
            Me.uxAmortizationChartGrid.DataSource = Nothing
            Me.uxAmortizationChartGrid.DataBind()
            Dim ds As DataSet
            Dim helpDeskProxy As New MelleLio.WsHelpDesk.Proxy.RequestClient

            ' Dates are sent as dd-MMM-yyyy text and the rate with two decimals, so "7.5" goes as
            ' "7.50". uxExpiryDate is not checked by validation and is filled by
            ' uxLoanAmount_TextChanged.
            ds = helpDeskProxy.GetAmortizationChart_Urban(Me.uxMethod.SelectedValue, Me.uxExpiryDate.Text, Me.uxPrincipalRepaymentFrequency.SelectedValue, Me.uxInterestRepaymentFrequency.SelectedValue, Val(uxLoanAmount.Text), DateTime.Parse(Me.uxDisbursementDate.Text).ToString("dd-MMM-yyyy"), DateTime.Parse(Me.uxFirstInstallmentDate.Text).ToString("dd-MMM-yyyy"), Val(uxLoanPeriod.Text), Val(Me.uxInterestRate.Text).ToString("#0.00"))
            If ds.Tables(0).Rows.Count > 0 Then
                Me.uxAmortizationChartGrid.DataSource = ds
                Me.uxAmortizationChartGrid.DataBind()
                ' Saved so AppendTotal can take the bound table back and add the totals row to it.
                ViewState("Totalvalue") = ds.Tables(0)
                ' Total must run before AppendTotal, because it reads the grid's cells and
                ' AppendTotal rebinds the grid.
                Call Total()
                Call AppendTotal()
            End If
            ' Reached even when no rows come back, so the chart view then shows an empty grid.
            Me.uxChartMV.SetActiveView(Me.uxChartShowView)
        Catch ex As Exception
            ' Any failure here, including one rethrown by Total, returns the user to the input
            ' form.
            Me.uxChartMV.SetActiveView(Me.uxCharCalcView)

            Pelravia.UserControls.MessageBox.Show(ex.Message)
        End Try


    End Sub
    ''' <summary>
    ''' Reads the rendered cell text of each bound row, not the DataSet. Cell 3 goes to the
    ''' principal sum, cell 2 to interest and cell 4 to the total.
    ''' </summary>
    Sub Total()
        Try
            Dim intInstl As String
            Dim prinInstl As String
            Dim totInstl As String

            Dim rowcount As Integer

            ' Cells 2, 3 and 4 must each hold numeric text. A failed conversion stops the loop and
            ' is thrown on, so no totals row is built from the earlier rows alone.
            For rowcount = 0 To uxAmortizationChartGrid.Rows.Count - 1
                'Principal
                prinInstl = uxAmortizationChartGrid.Rows(rowcount).Cells(3).Text
                prinInstsum += Convert.ToDouble(prinInstl)
                'Interest
                intInstl = uxAmortizationChartGrid.Rows(rowcount).Cells(2).Text
                intInstSum += Convert.ToDouble(intInstl)
                'Total
                totInstl = uxAmortizationChartGrid.Rows(rowcount).Cells(4).Text
                totInstSum += Convert.ToDouble(totInstl)
            Next

        Catch ex As Exception
            Pelravia.UserControls.MessageBox.Show(ex.Message)
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' If ViewState holds no table, an empty one with the schedule's column layout is built so the
    ''' totals row still has somewhere to go.
    ''' </summary>
    Sub AppendTotal()
        Try
            Dim dt As New DataTable
            Dim dr As DataRow
            If Not (ViewState("Totalvalue") Is Nothing) Then
                dt = CType(ViewState("Totalvalue"), DataTable)
            Else
                dt.Columns.Add("id", GetType(Integer))
                dt.Columns.Add("DueDate", GetType(DateTime))
                dt.Columns.Add("prinInstl", GetType(Double))
                dt.Columns.Add("intInstl", GetType(Double))
                dt.Columns.Add("totalInstl", GetType(Double))
                dt.Columns.Add("prinBal", GetType(Double))
                dt.Columns.Add("intBal", GetType(Double))
                dt.Columns.Add("totalBal", GetType(Double))
                dt.Columns.Add("isPrinDueDate", GetType(Double))
                dt.Columns.Add("isIntDueDate", GetType(Double))
            End If

            dr = dt.NewRow

            ' Only these three columns are set. The other columns of the new row stay empty.
            dr(2) = prinInstsum
            dr(3) = intInstSum
            dr(4) = totInstSum
            dt.Rows.Add(dr)
            uxAmortizationChartGrid.DataSource = dt
            uxAmortizationChartGrid.DataBind()
            ' After the rebind the appended row is the grid's last row, and it is set in bold.
            uxAmortizationChartGrid.Rows(uxAmortizationChartGrid.Rows.Count - 1).Style.Add(HtmlTextWriterStyle.FontWeight, "Bold")
        Catch ex As Exception
            ' The error is shown but not rethrown, so uxShow_Click still switches to the chart
            ' view.
            Pelravia.UserControls.MessageBox.Show(ex.Message)

        End Try
    End Sub
    Protected Sub uxCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxCancel.Click
        Call Clearall()
        ' Clearall sets this list to index 0, which ValidateLoanDetails rejects, and the disabled
        ' list can't be changed by the user. Restoring it afterwards keeps the form submittable.
        Me.uxPrincipalRepaymentFrequency.SelectedValue = 71
    End Sub
    Protected Sub uxBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxBack.Click
        Me.uxChartMV.SetActiveView(Me.uxCharCalcView)
        Call Clearall()
        Me.uxPrincipalRepaymentFrequency.SelectedValue = 71
    End Sub
    ''' <summary>
    ''' Date.Now is turned into text by the current culture when assigned.
    ''' </summary>
    Private Sub Clearall()
        Me.uxLoanAmount.Text = ""
        Me.uxDisbursementDate.Text = Date.Now
        Me.uxFirstInstallmentDate.Text = Date.Now
        Me.uxLoanPeriod.Text = ""
        Me.uxInterestRate.Text = ""
        Me.uxMethod.SelectedIndex = 0
        Me.uxInterestRepaymentFrequency.SelectedIndex = 0
        Me.uxPrincipalRepaymentFrequency.SelectedIndex = 0


        Me.uxLoanAmount.Focus()
        MessageBox.DisplayNone()
    End Sub
    ''' <summary>
    ''' Installments equal months divided by the step, rounded by CInt to the nearest even number on
    ''' a tie. For example, Quarterly with Period 12 gives 4 and a first date three months after
    ''' disbursement, while Semi_Yearly with Period 9 gives 1.5, which rounds to 2. Unknown codes
    ''' count one installment per month and start one day after disbursement.
    ''' </summary>
    Private Function GetNoOfInstl(ByVal Period As Integer, ByVal PrinRF As Integer, ByRef FirstPrinInstDate As Date) As Integer

        Dim NoOfInstl As Integer = 0

        Try
            Select Case PrinRF
                Case ePeriodicFrequencyNew.Monthly

                    NoOfInstl = Period
                    FirstPrinInstDate = DateAdd(DateInterval.Month, 1, DateValue(Me.uxDisbursementDate.Text))
                Case ePeriodicFrequencyNew.Quarterly
                    NoOfInstl = CInt(Period / 3)
                    FirstPrinInstDate = DateAdd(DateInterval.Month, 3, DateValue(Me.uxDisbursementDate.Text))
                Case ePeriodicFrequencyNew.Semi_Yearly
                    NoOfInstl = CInt(Period / 6)
                    FirstPrinInstDate = DateAdd(DateInterval.Month, 6, DateValue(Me.uxDisbursementDate.Text))
                Case ePeriodicFrequencyNew.Yearly
                    NoOfInstl = CInt(Period / 12)
                    FirstPrinInstDate = DateAdd(DateInterval.Month, 12, DateValue(Me.uxDisbursementDate.Text))
                Case Else
                    NoOfInstl = Period
                    FirstPrinInstDate = DateAdd(DateInterval.Day, 1, DateValue(Me.uxDisbursementDate.Text))
            End Select
            Return NoOfInstl

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Private Function GetExpiryDate() As Date
        Dim ExpiryDate As Date

        Try
            ' Adds the period in months to the disbursement date. DateAdd clamps the day, so the
            ' 31st plus one month lands on the last day of a shorter month.
            ExpiryDate = DateAdd(DateInterval.Month, Val(uxLoanPeriod.Text), DateValue(Me.uxDisbursementDate.Text))

            Return ExpiryDate
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' uxDisbursementDate.TextChanged is handled here and by
    ''' uxInterestRepaymentFrequency_SelectedIndexChanged, so a new disbursement date refills both
    ''' the expiry and the first installment dates.
    ''' </summary>
    Protected Sub uxLoanAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxLoanAmount.TextChanged, uxLoanPeriod.TextChanged, uxDisbursementDate.TextChanged
        If Me.uxDisbursementDate.HasValue Then Me.uxExpiryDate.Text = GetExpiryDate().ToString("dd-MMM-yyyy")
    End Sub
    Private Function GetFirstPrincipalDueDate() As Date
        Dim FirstPrincipalDueDate As Date
        Try
            ' The result is always one month after disbursement, whatever interest frequency is
            ' selected.
            FirstPrincipalDueDate = DateAdd(DateInterval.Month, 1, DateValue(Me.uxDisbursementDate.Text))
            Return FirstPrincipalDueDate
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    Protected Sub uxInterestRepaymentFrequency_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles uxInterestRepaymentFrequency.SelectedIndexChanged, uxDisbursementDate.TextChanged
        If Me.uxDisbursementDate.HasValue Then Me.uxFirstInstallmentDate.Text = GetFirstPrincipalDueDate().ToString("dd-MMM-yyyy")
    End Sub
End Class
