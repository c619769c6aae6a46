Imports System.Collections.Generic
Imports System.Collections.Specialized
Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' Drives AmortizationChart_Urban.aspx over HTTP the way a browser posts its form: it keeps the
''' fields that the last page would post (hidden, enabled inputs and selects) and sends them back.
''' The page's URL comes from SITE_URL, which site.sh sets.
''' </summary>
Public Class PageSession

    Public Const Content As String = "ctl00$CPH_HelpDesk$"
    Private ReadOnly Url As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080/AmortizationChart_Urban.aspx")
    Private ReadOnly Fields As New Dictionary(Of String, String)
    Public Html As String

    Public Sub New()
        Load(New WebClient().DownloadString(Url))
    End Sub

    ''' <summary>Sets a field of the content by its control ID, such as "uxLoanAmount".</summary>
    Public Sub SetField(ByVal id As String, ByVal value As String)
        Fields(Content & id) = value
    End Sub

    ''' <summary>Clicks a button, or posts back for an AutoPostBack control when eventTarget is set.</summary>
    Public Sub Post(Optional ByVal button As String = Nothing, Optional ByVal eventTarget As String = Nothing)
        Dim form As New NameValueCollection
        For Each field In Fields
            form(field.Key) = field.Value
        Next
        form("__EVENTTARGET") = If(eventTarget Is Nothing, "", Content & eventTarget)
        If button IsNot Nothing Then form(Content & button) = button.Substring(2)
        Dim client As New WebClient
        Load(client.Encoding.GetString(client.UploadValues(Url, form)))
    End Sub

    Private Sub Load(ByVal page As String)
        Html = page
        Fields.Clear()
        For Each input As Match In Regex.Matches(page, "<input\b[^>]*>")
            If Attribute(input.Value, "disabled") Is Nothing AndAlso Attribute(input.Value, "type") <> "submit" Then
                Fields(Attribute(input.Value, "name")) = If(Attribute(input.Value, "value"), "")
            End If
        Next
        For Each list As Match In Regex.Matches(page, "<select\b[^>]*>.*?</select>", RegexOptions.Singleline)
            If Not list.Value.Contains("aspNetDisabled") Then Fields(Attribute(list.Value, "name")) = Selected(list.Value)
        Next
    End Sub

    ''' <summary>The value shown in an input of the content, by its control ID ("uxExpiryDate$uxDate").</summary>
    Public Function Value(ByVal id As String) As String
        Dim input As Match = Regex.Match(Html, "<input\b[^>]*name=""" & Regex.Escape(Content & id) & """[^>]*>")
        Return If(Attribute(input.Value, "value"), "")
    End Function

    ''' <summary>The value of the selected option of a list of the content.</summary>
    Public Function SelectedValue(ByVal id As String) As String
        Return Selected(Regex.Match(Html, "<select name=""" & Regex.Escape(Content & id) & """.*?</select>", RegexOptions.Singleline).Value)
    End Function

    ''' <summary>The text of the page's message while it is displayed, else Nothing.</summary>
    Public Function Message() As String
        Dim span As Match = Regex.Match(Html, "<span id=""ctl00_uxMessage""[^>]*>(.*?)</span>")
        If Regex.IsMatch(Attribute(span.Value, "style"), "display:\s*none") Then Return Nothing
        Return WebUtility.HtmlDecode(span.Groups(1).Value)
    End Function

    ''' <summary>The cells' text of each row of the schedule grid, the header row first.</summary>
    Public Function GridRows() As List(Of String())
        Dim rows As New List(Of String())
        Dim grid As String = Regex.Match(Html, "<table[^>]*id=""ctl00_CPH_HelpDesk_uxAmortizationChartGrid"".*?</table>", RegexOptions.Singleline).Value
        For Each row As Match In Regex.Matches(grid, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline)
            Dim cells As New List(Of String)
            For Each cell As Match In Regex.Matches(row.Value, "<t[dh][^>]*>(.*?)</t[dh]>", RegexOptions.Singleline)
                cells.Add(WebUtility.HtmlDecode(cell.Groups(1).Value).Trim())
            Next
            rows.Add(cells.ToArray())
        Next
        Return rows
    End Function

    Private Shared Function Selected(ByVal list As String) As String
        Dim chosen As Match = Regex.Match(list, "<option selected=""selected"" value=""([^""]*)""")
        If Not chosen.Success Then chosen = Regex.Match(list, "<option value=""([^""]*)""")
        Return WebUtility.HtmlDecode(chosen.Groups(1).Value)
    End Function

    Private Shared Function Attribute(ByVal tag As String, ByVal name As String) As String
        Dim found As Match = Regex.Match(tag, "\s" & name & "=""([^""]*)""")
        Return If(found.Success, WebUtility.HtmlDecode(found.Groups(1).Value), Nothing)
    End Function

End Class
