' Stand-in for MelleLio.WsHelpDesk.Proxy.RequestClient, the client of the help-desk web service,
' which can't be had here. It computes the amortization schedule itself instead of asking the
' server for it, with only the member that the page calls.
Imports System.Data

Namespace MelleLio.WsHelpDesk.Proxy

    Public Class RequestClient

        ''' <summary>
        ''' One row per instalment, columns in the order of EMIChart.AppendTotal's own table: number, date,
        ''' principal, interest, total, balance.
        ''' method: 87 Simple, 88 Compound, 239 Flat. Codes and dates come as text, the rate in percent.
        ''' </summary>
        Public Function GetAmortizationChart_Urban(ByVal method As String, ByVal expiryDate As String, ByVal compoundingFrequency As String, ByVal installmentFrequency As String, ByVal loanAmount As Double, ByVal disbursementDate As String, ByVal firstInstallmentDate As String, ByVal period As Double, ByVal interestRate As String) As DataSet
            Dim monthsPerInstl As Integer
            Select Case installmentFrequency
                Case "71" : monthsPerInstl = 1
                Case "72" : monthsPerInstl = 3
                Case "73" : monthsPerInstl = 6
                Case "74" : monthsPerInstl = 12
            End Select
            Dim noOfInstl As Integer = CInt(period / monthsPerInstl)
            Dim ratePerInstl As Double = Val(interestRate) / 100 * monthsPerInstl / 12
            Dim emi As Double
            If method = "88" Then
                Dim compoundsPerYear As Integer
                Select Case compoundingFrequency
                    Case "71" : compoundsPerYear = 12
                    Case "1010" : compoundsPerYear = 4
                    Case "1013" : compoundsPerYear = 2
                    Case "1019" : compoundsPerYear = 1
                End Select
                ratePerInstl = (1 + Val(interestRate) / 100 / compoundsPerYear) ^ (compoundsPerYear * monthsPerInstl / 12) - 1
                If ratePerInstl = 0 Then
                    emi = Math.Round(loanAmount / noOfInstl, 2)
                Else
                    emi = Math.Round(loanAmount * ratePerInstl / (1 - (1 + ratePerInstl) ^ -noOfInstl), 2)
                End If
            End If

            Dim ds As New DataSet
            Dim dt As DataTable = ds.Tables.Add()
            dt.Columns.Add("Install.No.", GetType(Integer))
            dt.Columns.Add("Expected Date", GetType(DateTime))
            For Each name As String In New String() {"PrincipalAmount", "Expected Int Amuont", "emi", "Expected Balance"}
                dt.Columns.Add(name, GetType(Double))
            Next

            Dim balance As Double = loanAmount
            Dim firstDue As Date = DateTime.Parse(firstInstallmentDate)
            For instl As Integer = 1 To noOfInstl
                Dim interest As Double, principal As Double
                If method = "239" Then
                    interest = Math.Round(loanAmount * ratePerInstl, 2)
                Else
                    interest = Math.Round(balance * ratePerInstl, 2)
                End If
                If method = "88" Then
                    principal = emi - interest
                Else
                    principal = Math.Round(loanAmount / noOfInstl, 2)
                End If
                ' The last principal clears what rounding left of the balance.
                If instl = noOfInstl Then principal = balance
                principal = Math.Round(principal, 2)
                balance = Math.Round(balance - principal, 2)
                dt.Rows.Add(instl, firstDue.AddMonths((instl - 1) * monthsPerInstl), principal, interest, Math.Round(principal + interest, 2), balance)
            Next
            Return ds
        End Function

    End Class

End Namespace
