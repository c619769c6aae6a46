' Tests the amortization page over HTTP through PageSession, starting each test from a fresh GET
' of the form. From there it sets fields by control ID and posts, either as a button click or as
' an AutoPostBack with an event target. PageSession rebuilds its fields from every response it
' gets, so a value set before a post reaches later posts only if the page renders it back.
' FillExample enters a compound-method loan, and ShowExample also clicks Show; most tests then
' check the rendered values, message, or schedule grid.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Threading
Imports Xunit

''' <summary>
''' The page's jobs, driven over HTTP against the site that site.sh starts.
''' </summary>
Public Class PageTests

    ''' <summary>
    ''' Parses with the current culture and compares only the date part with the test machine's
    ''' local date.
    ''' </summary>
    Private Shared Function IsToday(ByVal text As String) As Boolean
        Return DateTime.Parse(text).Date = Date.Today
    End Function

    ''' <summary>Enters the loan of the example, as a user fills the form, before Show.</summary>
    Private Shared Function FillExample(ByVal loanAmount As String) As PageSession
        ' The frequency is posted as its own AutoPostBack first, so the loan figures set
        ' afterwards go into the fields rebuilt from that response and are sent by the caller's
        ' next Post.
        Dim page As New PageSession
        page.SetField("uxDisbursementDate$uxDate", "01-Jan-2026")
        page.SetField("uxInterestRepaymentFrequency", "71")
        page.Post(eventTarget:="uxInterestRepaymentFrequency")
        page.SetField("uxLoanAmount", loanAmount)
        page.SetField("uxLoanPeriod", "12")
        page.SetField("uxInterestRate", "10")
        page.SetField("uxMethod", "88")
        Return page
    End Function

    Private Shared Function ShowExample() As PageSession
        Dim page As PageSession = FillExample("100000")
        page.Post("uxShow")
        Return page
    End Function

    ''' <summary>
    ''' The principal repayment frequency list is rendered with the aspNetDisabled class, so
    ''' PageSession never posts it.
    ''' </summary>
    <Fact>
    Public Sub OpeningShowsTheInputForm()
        Dim page As New PageSession
        Assert.Contains("name=""ctl00$CPH_HelpDesk$uxShow""", page.Html)
        Assert.Contains("name=""ctl00$CPH_HelpDesk$uxCancel""", page.Html)
        Assert.DoesNotContain("uxAmortizationChartGrid", page.Html)
        Assert.True(IsToday(page.Value("uxFirstInstallmentDate$uxDate")))
        Assert.Equal("71", page.SelectedValue("uxPrincipalRepaymentFrequency"))
        Assert.Matches("<select name=""ctl00\$CPH_HelpDesk\$uxPrincipalRepaymentFrequency""[^>]*aspNetDisabled", page.Html)
    End Sub

    ''' <summary>
    ''' The patterns fix the row order: Disbursement Date first, Method directly followed by Loan
    ''' Amount, and Show then Cancel in the last row after the interest rate.
    ''' </summary>
    <Fact>
    Public Sub LayoutStandsAroundTheControlsWithTheKeyFilters()
        Dim page As New PageSession
        Assert.Matches("<fieldset>\s*<legend>Amortization Chart</legend>", page.Html)
        Assert.Matches("<table[^>]*>\s*<tr>\s*<td class=""bold""[^>]*>\s*Disbursement Date :\s*</td>\s*<td style=""text-align: left"">\s*<input[^>]*uxDisbursementDate", page.Html)
        Assert.Matches("(?s)Method :\s*</td>\s*<td[^>]*>\s*<select[^>]*uxMethod.*?</select>\s*</td>\s*</tr>\s*<tr>\s*<td class=""bold"">\s*Loan Amount :", page.Html)
        Assert.Matches("(?s)uxInterestRate.*?</td>.*?</tr>\s*<tr>\s*<td[^>]*>\s*<input[^>]*uxShow.*?uxCancel[^>]*>\s*</td>\s*</tr>\s*</table>", page.Html)
        For Each script As String In {"function MaskMoney(evt)", "function IsNumberKeyDecimal4(input)", "function IsNumberKeyDecimal5(input)"}
            Assert.Contains(script, page.Html)
        Next
    End Sub

    ''' <summary>
    ''' A plain Post sends an empty __EVENTTARGET. The first post leaves the expiry date empty
    ''' because no period is entered yet.
    ''' </summary>
    <Fact>
    Public Sub LoanEntriesSetTheExpiryDateThatStays()
        Dim page As New PageSession
        page.SetField("uxLoanAmount", "4000")
        page.Post()
        Assert.Equal("", page.Value("uxExpiryDate$uxDate"))
        page.SetField("uxDisbursementDate$uxDate", "31-Jan-2026")
        page.SetField("uxLoanPeriod", "13")
        page.SetField("uxLoanAmount", "5000")
        page.Post()
        ' 31-Jan-2026 plus 13 months lands on the last day of February, 28-Feb-2027. An unrelated
        ' postback (uxMethod) must keep it.
        Assert.Equal("28-Feb-2027", page.Value("uxExpiryDate$uxDate"))
        page.Post(eventTarget:="uxMethod")
        Assert.Equal("28-Feb-2027", page.Value("uxExpiryDate$uxDate"))
        page.SetField("uxLoanPeriod", "1")
        page.Post(eventTarget:="uxLoanPeriod")
        Assert.Equal("28-Feb-2026", page.Value("uxExpiryDate$uxDate"))
        page.SetField("uxDisbursementDate$uxDate", "15-Mar-2026")
        page.Post(eventTarget:="uxDisbursementDate$uxDate")
        Assert.Equal("15-Apr-2026", page.Value("uxExpiryDate$uxDate"))
    End Sub

    ''' <summary>
    ''' Frequency 72 with the default disbursement date keeps the first instalment date at today.
    ''' With code 74, the first instalment falls one month after 15-Mar-2026, and it moves again
    ''' when the disbursement date changes.
    ''' </summary>
    <Fact>
    Public Sub InstallmentFrequencySetsTheFirstInstallmentDate()
        Dim page As New PageSession
        page.SetField("uxInterestRepaymentFrequency", "72")
        page.Post(eventTarget:="uxInterestRepaymentFrequency")
        Assert.True(IsToday(page.Value("uxFirstInstallmentDate$uxDate")))
        page.SetField("uxDisbursementDate$uxDate", "15-Mar-2026")
        page.SetField("uxInterestRepaymentFrequency", "74")
        page.Post(eventTarget:="uxInterestRepaymentFrequency")
        Assert.Equal("15-Apr-2026", page.Value("uxFirstInstallmentDate$uxDate"))
        page.SetField("uxDisbursementDate$uxDate", "10-May-2026")
        page.Post(eventTarget:="uxDisbursementDate$uxDate")
        Assert.Equal("10-Jun-2026", page.Value("uxFirstInstallmentDate$uxDate"))
    End Sub

    <Fact>
    Public Sub ShowAsksForTheDisbursementDate()
        Dim page As New PageSession
        page.SetField("uxDisbursementDate$uxDate", "01-Jan-2026")
        page.SetField("uxLoanAmount", "5000")
        page.Post()
        page.SetField("uxDisbursementDate$uxDate", "")
        page.Post("uxShow")
        ' Compared exactly, trailing space included, as the page writes it.
        Assert.Equal("Select Disbrushment Date ", page.Message())
    End Sub

    ''' <summary>
    ''' Each check clicks Show and expects the form, not the schedule, to be rendered again. The
    ''' fields are filled one step at a time, so each message shows which check the page makes
    ''' before the next.
    ''' </summary>
    <Fact>
    Public Sub ShowChecksTheFieldsInOrder()
        Dim page As New PageSession
        Dim expect = Sub(message As String)
                         page.Post("uxShow")
                         Assert.Equal(message, page.Message())
                         Assert.Contains("uxShow", page.Html)
                     End Sub
        expect("Enter Loan Amount")
        page.SetField("uxDisbursementDate$uxDate", "01-Jan-2026")
        page.SetField("uxLoanAmount", "1000")
        page.SetField("uxLoanPeriod", "12")
        page.SetField("uxInterestRate", "9")
        expect("Select Method")
        page.SetField("uxMethod", "87")
        expect("Select Interest Repayment Frequency")
        page.SetField("uxInterestRepaymentFrequency", "72")
        page.SetField("uxLoanPeriod", "0")
        expect(" Period should be greater than 0")
        page.SetField("uxLoanPeriod", "12")
        ' A rate of exactly 100 is rejected, so the accepted range is below 100.
        page.SetField("uxInterestRate", "100")
        expect("Interest Rate should be less than 100")
    End Sub

    ''' <summary>
    ''' Message returns Nothing once the label's style is display:none. After Cancel, a flat-method
    ''' (239) loan must still give a full schedule.
    ''' </summary>
    <Fact>
    Public Sub CancelClearsTheFormAndTheMessage()
        Dim page As New PageSession
        page.SetField("uxDisbursementDate$uxDate", "01-Jan-2026")
        page.SetField("uxLoanAmount", "1000")
        page.SetField("uxLoanPeriod", "12")
        page.SetField("uxInterestRate", "100")
        page.SetField("uxMethod", "87")
        page.Post("uxShow")
        Assert.Equal("Select Interest Repayment Frequency", page.Message())
        page.Post("uxCancel")
        Assert.Null(page.Message())
        For Each field As String In {"uxLoanAmount", "uxLoanPeriod", "uxInterestRate"}
            Assert.Equal("", page.Value(field))
        Next
        Assert.Equal("Select", page.SelectedValue("uxMethod"))
        Assert.Equal("Select", page.SelectedValue("uxInterestRepaymentFrequency"))
        Assert.Equal("71", page.SelectedValue("uxPrincipalRepaymentFrequency"))
        Assert.True(IsToday(page.Value("uxDisbursementDate$uxDate")))
        Assert.True(IsToday(page.Value("uxFirstInstallmentDate$uxDate")))
        page.SetField("uxInterestRepaymentFrequency", "71")
        page.SetField("uxMethod", "239")
        page.SetField("uxLoanAmount", "1200")
        page.SetField("uxLoanPeriod", "12")
        page.SetField("uxInterestRate", "10")
        page.Post("uxShow")
        Assert.Null(page.Message())
        Assert.Equal(14, page.GridRows().Count)
    End Sub

    <Fact>
    Public Sub ShowGivesTheScheduleWithItsTotals()
        Dim page As PageSession = ShowExample()
        Dim rows As List(Of String()) = page.GridRows()
        Assert.Null(page.Message())
        Assert.Matches("<table[^>]*>\s*<tr>\s*<td>\s*<div id=""ctl00_CPH_HelpDesk_uxEmiChartDiv""", page.Html)
        Assert.Equal(14, rows.Count)
        ' 833.33 is 100000/12 rounded. The total is 833.33 + 7958.26 = 8791.59, and the balance is
        ' 100000 − 7958.26 = 92041.74, so column 3 is what reduces the balance.
        Assert.Equal({"1", "01-Feb-2026", "833.33", "7958.26", "8791.59", "92041.74"}, rows(1))
        ' Row 12 is the last instalment: 01-Feb-2026 plus 11 months gives 01-Jan-2027, and its
        ' balance must be cleared to 0.00.
        Assert.Equal("01-Jan-2027", rows(12)(1))
        Assert.Equal("0.00", rows(12)(5))
        Dim schedule = rows.Skip(1).Take(12)
        ' Row 13 is the totals row. Columns 2 and 4 must equal the sums of the twelve instalment
        ' rows, and column 3 must sum to the loan amount.
        Assert.Equal(schedule.Sum(Function(row) Double.Parse(row(2))).ToString("0.00"), rows(13)(2))
        Assert.Equal("100000.00", rows(13)(3))
        Assert.Equal(schedule.Sum(Function(row) Double.Parse(row(4))).ToString("0.00"), rows(13)(4))
        ' The totals row is bold and starts with a non-breaking-space cell where the instalment
        ' number would be.
        Assert.Matches("<tr[^>]*font-weight:\s*Bold[^>]*>\s*<td[^>]*>&nbsp;</td>", page.Html)
    End Sub

    ''' <summary>
    ''' Sixteen sessions with amounts 1000 to 16000 are filled one after another, then Show is
    ''' posted from all of them at once. Totals computed from another user's rows would fail that
    ''' session's sum check.
    ''' </summary>
    <Fact>
    Public Sub UsersShowingAtOnceEachGetTheirOwnTotals()
        ' Raised so the 16 requests to the same host go out in parallel instead of queuing behind
        ' the client's per-host connection limit.
        System.Net.ServicePointManager.DefaultConnectionLimit = 16
        Dim pages As List(Of PageSession) = Enumerable.Range(1, 16).Select(Function(i) FillExample((1000 * i).ToString())).ToList()
        Dim users As List(Of Thread) = pages.Select(Function(page) New Thread(Sub() page.Post("uxShow"))).ToList()
        users.ForEach(Sub(user) user.Start())
        users.ForEach(Sub(user) user.Join())
        For Each page As PageSession In pages
            Dim rows As List(Of String()) = page.GridRows()
            Dim schedule = rows.Skip(1).Take(12)
            Assert.Equal(schedule.Sum(Function(row) Double.Parse(row(2))).ToString("0.00"), rows(13)(2))
            Assert.Equal(schedule.Sum(Function(row) Double.Parse(row(4))).ToString("0.00"), rows(13)(4))
        Next
    End Sub

    ''' <summary>
    ''' Back must render the input form again with the amount cleared and the principal frequency
    ''' reset to 71.
    ''' </summary>
    <Fact>
    Public Sub BackReturnsToTheClearedForm()
        Dim page As PageSession = ShowExample()
        page.Post("uxBack")
        Assert.Contains("uxShow", page.Html)
        Assert.DoesNotContain("uxAmortizationChartGrid", page.Html)
        Assert.Equal("", page.Value("uxLoanAmount"))
        Assert.Equal("71", page.SelectedValue("uxPrincipalRepaymentFrequency"))
    End Sub

End Class
