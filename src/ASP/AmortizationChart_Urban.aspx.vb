' Builds the server-side control tree for an amortization chart page whose visible content goes
' into the HelpDesk master page's CPH_HelpDesk placeholder. FrameworkInitialize points the page at
' a shared string resource, then __BuildControlTree sets the master page, title and theme and
' registers __BuildControlContent1 as the content template. When the master instantiates that
' template, it builds a MultiView with two views: an input form (dates, method, amount, period,
' frequencies, interest rate, Show and Cancel) and a chart view holding a six-column GridView and
' a Back button. Each builder function creates one control, stores it in the matching page field,
' sets its ID and properties, and returns it so its parent can add it in render order. Static HTML
' between controls comes either from inline LiteralControls or from consecutive slices of the
' shared string resource, so the order of the calls fixes both the markup and which slice is read.
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    ''' <summary>
    ''' The ux-prefixed fields assigned by the builders are not declared in this class, so they come
    ''' from EMIChart. Each builder must assign its field before returning; otherwise code in
    ''' EMIChart would reach Nothing instead of the control that is actually rendered.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class amortizationchart_urban_aspx
        Inherits Global.EMIChart

        ''' <summary>
        ''' Shared by every instance of this page type. It turns True once the first constructor has
        ''' loaded the string resource and the dependency list, and later requests then reuse both
        ''' instead of loading them again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource, the text from which CreateResourceBasedLiteralControl
        ''' cuts static markup by offset and length. FrameworkInitialize hands it to
        ''' SetStringResourcePointer on every request.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the ten dependency paths. It is built once and registered again on each
        ''' page instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, outside the one-time block, because each page object carries
            ' its own virtual path.
            Me.AppRelativeVirtualPath = "~/AmortizationChart_Urban.aspx"
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                ' Dim dependencies(9) declares indices 0 through 9, which gives ten slots, and all
                ' ten are filled below. They cover the page, its master page, the menu and
                ' date-picker user controls, and their code files.
                Dim dependencies(9) As String
                dependencies(0) = "~/AmortizationChart_Urban.aspx"
                dependencies(1) = "~/UserControls/VerticalMenu.ascx"
                dependencies(2) = "~/HelpDesk.master"
                dependencies(3) = "~/UserControls/HorizontalMenu.ascx"
                dependencies(4) = "~/UserControls/HorizontalMenu.ascx.vb"
                dependencies(5) = "~/UserControls/VerticalMenu.ascx.vb"
                dependencies(6) = "~/UserControls/PELRAVIADatePicker.ascx.vb"
                dependencies(7) = "~/AmortizationChart_Urban.aspx.vb"
                dependencies(8) = "~/UserControls/PelraviaDatePicker.ascx"
                dependencies(9) = "~/HelpDesk.master.vb"
                ' Converted once and cached in the shared field. FrameworkInitialize then adds
                ' this same object to each request's page instead of rebuilding it.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last, so if ReadStringResource or the wrapping throws, the flag stays False
                ' and the next constructor retries the whole block.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30000000 allows about 347 days (30000000 /
            ' 86400 ≈ 347.2). Unlike the block above, this runs on every construction.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic binding of Page_Load-style methods by name. Handlers
        ''' on this page therefore run only if they are wired explicitly, for example with Handles
        ''' clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Every builder follows one pattern: create the control, store it in the page field of the
        ''' same name, set ID and properties, and return it for the parent builder to insert. The ID
        ''' string is what FindControl and posted form data key on, so renaming it breaks lookups
        ''' and postback state.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxDisbursementdateLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxDisbursementdateLiteral = __ctrl
            __ctrl.ID = "uxDisbursementdateLiteral"
            __ctrl.Text = "Disbursement Date :"
            Return __ctrl
        End Function

        ''' <summary>
        ''' A user control created in code. InitializeAsUserControl(Me.Page) has to run before it is
        ''' used so that the control knows its page and builds its own children. AutoPostBack is set
        ''' True here, unlike on uxExpiryDate.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxDisbursementDate() As usercontrols_tssipldatepicker_ascx
            Dim __ctrl As New usercontrols_tssipldatepicker_ascx()
            Me.uxDisbursementDate = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "uxDisbursementDate"
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxMethodLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxMethodLiteral = __ctrl
            __ctrl.ID = "uxMethodLiteral"
            __ctrl.Text = "Method :"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The placeholder is selected at first and has no Value, so ListItem.Value falls back to
        ''' its Text. uxMethod.SelectedValue therefore reads "Select" until the user picks another
        ''' entry.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Selected = True
            __ctrl.Text = "Select"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "87"
            __ctrl.Text = "Simple"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "88"
            __ctrl.Text = "Compound"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "239"
            __ctrl.Text = "Flat"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the four method items in display order: Select, Simple (87), Compound (88), Flat
        ''' (239). Index 0 is the placeholder, so SelectedIndex 0 means no method was chosen.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            Dim __ctrl1 As ListItem = Me.__BuildControl__control3()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control4()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control5()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control6()
            __ctrl.Add(__ctrl4)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxMethod() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.uxMethod = __ctrl
            ' Applied before any property is set, so that a stylesheet-theme skin lands first and
            ' the explicit CssClass, AutoPostBack and Width below override it.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxMethod"
            __ctrl.CssClass = "form-control"
            ' Changing the selected method posts the form back at once.
            __ctrl.AutoPostBack = True
            __ctrl.Width = New Unit(186.0, UnitType.Pixel)
            ' Items come last, filled through __BuildControl__control2 with the four entries.
            Me.__BuildControl__control2(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxLoanAmountLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxLoanAmountLiteral = __ctrl
            __ctrl.ID = "uxLoanAmountLiteral"
            __ctrl.Text = "Loan Amount :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxLoanAmount() As TextBox
            Dim __ctrl As New TextBox()
            Me.uxLoanAmount = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxLoanAmount"
            __ctrl.CssClass = "form-control"
            __ctrl.Width = New Unit(200.0, UnitType.Pixel)
            ' The attribute is written into the rendered input tag as is. A keypress handler that
            ' returns false cancels the keystroke in the browser, so the typed character depends
            ' on what MaskMoney returns.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxLoanPeriodLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxLoanPeriodLiteral = __ctrl
            __ctrl.ID = "uxLoanPeriodLiteral"
            __ctrl.Text = "Loan Period :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxLoanPeriod() As TextBox
            Dim __ctrl As New TextBox()
            Me.uxLoanPeriod = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxLoanPeriod"
            __ctrl.CssClass = "form-control"
            __ctrl.Width = New Unit(200.0, UnitType.Pixel)
            CType(__ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return MaskMoney(event);")
            ' Renders as a maxlength of 8 in the browser, for example "12345678". It limits typing
            ' only, not what is posted.
            __ctrl.MaxLength = 8
            ' A TextBox with AutoPostBack posts when its text has changed and the box loses focus,
            ' not on every key.
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlUxExpiryDatelit() As Literal
            Dim __ctrl As New Literal()
            Me.UxExpiryDatelit = __ctrl
            __ctrl.ID = "UxExpiryDatelit"
            __ctrl.Text = "Expiry Date :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxExpiryDate() As usercontrols_tssipldatepicker_ascx
            Dim __ctrl As New usercontrols_tssipldatepicker_ascx()
            Me.uxExpiryDate = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "uxExpiryDate"
            ' Disabled, so the browser cannot edit the expiry date; only server code can change
            ' what it shows.
            __ctrl.Enabled = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxInterestRepaymentFrequencyLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxInterestRepaymentFrequencyLiteral = __ctrl
            __ctrl.ID = "uxInterestRepaymentFrequencyLiteral"
            ' The label text differs from the field name: this literal reads "Installment Applied
            ' Frequency".
            __ctrl.Text = "Installment Applied Frequency :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim __ctrl As New ListItem()
            ' Same placeholder pattern as the method list: with no Value set, SelectedValue reads
            ' "Select" while this item is chosen.
            __ctrl.Selected = True
            __ctrl.Text = "Select"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "71"
            __ctrl.Text = "Monthly"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "72"
            __ctrl.Text = "Quarterly"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "73"
            __ctrl.Text = "Half Yearly"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "74"
            __ctrl.Text = "Yearly"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Five entries in display order: Select, Monthly 71, Quarterly 72, Half Yearly 73, Yearly
        ''' 74.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As ListItemCollection)
            Dim __ctrl1 As ListItem = Me.__BuildControl__control8()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control9()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control10()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control11()
            __ctrl.Add(__ctrl4)
            Dim __ctrl5 As ListItem = Me.__BuildControl__control12()
            __ctrl.Add(__ctrl5)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxInterestRepaymentFrequency() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.uxInterestRepaymentFrequency = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxInterestRepaymentFrequency"
            __ctrl.CssClass = "form-control"
            ' Changing this frequency posts back immediately.
            __ctrl.AutoPostBack = True
            __ctrl.Width = New Unit(186.0, UnitType.Pixel)
            Me.__BuildControl__control7(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxPrincipalRepaymentFrequencyLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxPrincipalRepaymentFrequencyLiteral = __ctrl
            __ctrl.ID = "uxPrincipalRepaymentFrequencyLiteral"
            ' The label shown beside uxPrincipalRepaymentFrequency reads "Interest Compounding
            ' Frequency", not what the field name suggests.
            __ctrl.Text = "Interest Compounding Frequency :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Selected = True
            ' This placeholder's text is "------Select------", so its fallback Value is that full
            ' dashed string, not "Select" as in the other two lists.
            __ctrl.Text = "------Select------"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "71"
            __ctrl.Text = "Monthly"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "1010"
            ' The text carries a line break and 52 spaces after "Quarterly", so an exact
            ' comparison with "Quarterly" does not match. Select this item by its Value "1010"
            ' instead.
            __ctrl.Text = "Quarterly" & vbCrLf & Space(52)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "1013"
            __ctrl.Text = "Semi Yearly"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "1019"
            __ctrl.Text = "Yearly"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The values differ from uxInterestRepaymentFrequency: only Monthly shares 71, while
        ''' Quarterly is 1010 here but 72 there, and Yearly is 1019 here but 74 there. A value
        ''' copied from one list will not select the same-named item in the other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As ListItemCollection)
            Dim __ctrl1 As ListItem = Me.__BuildControl__control14()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control15()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control16()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control17()
            __ctrl.Add(__ctrl4)
            Dim __ctrl5 As ListItem = Me.__BuildControl__control18()
            __ctrl.Add(__ctrl5)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxPrincipalRepaymentFrequency() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.uxPrincipalRepaymentFrequency = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxPrincipalRepaymentFrequency"
            __ctrl.CssClass = "form-control"
            __ctrl.Width = New Unit(186.0, UnitType.Pixel)
            ' Starts disabled and has no AutoPostBack, so the user cannot change it until server
            ' code sets Enabled.
            __ctrl.Enabled = False
            Me.__BuildControl__control13(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxFirstInstallmentDateLiteral() As Literal
            Dim __ctrl As New Literal()
            Me.uxFirstInstallmentDateLiteral = __ctrl
            __ctrl.ID = "uxFirstInstallmentDateLiteral"
            __ctrl.Text = "First Installment Date :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxFirstInstallmentDate() As usercontrols_tssipldatepicker_ascx
            Dim __ctrl As New usercontrols_tssipldatepicker_ascx()
            Me.uxFirstInstallmentDate = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "uxFirstInstallmentDate"
            __ctrl.AutoPostBack = True
            ' Marked AutoPostBack but disabled from the start, like the expiry date picker.
            __ctrl.Enabled = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxIntrest() As Literal
            Dim __ctrl As New Literal()
            Me.uxIntrest = __ctrl
            __ctrl.ID = "uxIntrest"
            __ctrl.Text = "Interest Rate :"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxInterestRate() As TextBox
            Dim __ctrl As New TextBox()
            Me.uxInterestRate = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxInterestRate"
            __ctrl.CssClass = "form-control"
            __ctrl.Width = New Unit(200.0, UnitType.Pixel)
            ' MaxLength 5 means "12.50" fits, but "100.00" (six characters) is cut at typing time.
            __ctrl.MaxLength = 5
            CType(__ctrl, IAttributeAccessor).SetAttribute("onKeyPress", "return IsNumberKeyDecimal4(this);")
            ' The keypress and keyup handlers are both written verbatim onto the rendered input
            ' and call the two script functions named here.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onkeyup", "return IsNumberKeyDecimal5(this);")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxShow() As Button
            Dim __ctrl As New Button()
            Me.uxShow = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxShow"
            __ctrl.CssClass = "btn btn-default"
            __ctrl.Text = "Show"
            __ctrl.Width = New Unit(75.0, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxCancel() As Button
            Dim __ctrl As New Button()
            Me.uxCancel = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxCancel"
            ' Cancel skips page validation, so it posts even when validated fields are empty or
            ' invalid. Show keeps the default and does validate.
            __ctrl.CausesValidation = False
            __ctrl.CssClass = "btn btn-default"
            __ctrl.Text = "Cancel"
            __ctrl.Width = New Unit(75.0, UnitType.Pixel)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the input form view. Controls and static markup are added in exact render order,
        ''' alternating label, cell markup and input. Resource slices are contiguous, with each
        ''' offset equal to the previous offset plus its length, for example 0+288=288, 288+263=551,
        ''' 551+269=820. Changing the length of any slice therefore shifts every offset after it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxCharCalcView() As View
            Dim __ctrl As New View()
            Me.uxCharCalcView = __ctrl
            __ctrl.ID = "uxCharCalcView"
            Dim __parser As IParserAccessor = __ctrl
            ' The first 288 characters of the resource. The third argument, True, marks the slice
            ' as ASCII-only text.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 288, True))
            Dim __ctrl1 As Literal = Me.__BuildControluxDisbursementdateLiteral()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td style=""text-align: left"">" & vbCrLf & Space(48)))
            Dim __ctrl2 As usercontrols_tssipldatepicker_ascx = Me.__BuildControluxDisbursementDate()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl3 As Literal = Me.__BuildControluxMethodLiteral()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(288, 263, True))
            Dim __ctrl4 As DropDownList = Me.__BuildControluxMethod()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(551, 269, True))
            Dim __ctrl5 As Literal = Me.__BuildControluxLoanAmountLiteral()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(820, 263, True))
            Dim __ctrl6 As TextBox = Me.__BuildControluxLoanAmount()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl7 As Literal = Me.__BuildControluxLoanPeriodLiteral()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1083, 263, True))
            Dim __ctrl8 As TextBox = Me.__BuildControluxLoanPeriod()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1346, 271, True))
            Dim __ctrl9 As Literal = Me.__BuildControlUxExpiryDatelit()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl10 As usercontrols_tssipldatepicker_ascx = Me.__BuildControluxExpiryDate()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl11 As Literal = Me.__BuildControluxInterestRepaymentFrequencyLiteral()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1617, 263, True))
            Dim __ctrl12 As DropDownList = Me.__BuildControluxInterestRepaymentFrequency()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1880, 269, True))
            Dim __ctrl13 As Literal = Me.__BuildControluxPrincipalRepaymentFrequencyLiteral()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(48) & vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td style=""text-align: left"">" & vbCrLf & Space(48)))
            Dim __ctrl14 As DropDownList = Me.__BuildControluxPrincipalRepaymentFrequency()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl15 As Literal = Me.__BuildControluxFirstInstallmentDateLiteral()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(44) & "<td class=""bold"">" & vbCrLf & Space(48)))
            Dim __ctrl16 As usercontrols_tssipldatepicker_ascx = Me.__BuildControluxFirstInstallmentDate()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2149, 269, True))
            Dim __ctrl17 As Literal = Me.__BuildControluxIntrest()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2418, 263, True))
            Dim __ctrl18 As TextBox = Me.__BuildControluxInterestRate()
            __parser.AddParsedSubObject(__ctrl18)
            ' The longest slice in this view: 491 characters from offset 2681, ending at 3172,
            ' which is exactly where the chart view's first slice begins.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2681, 491, True))
            Dim __ctrl19 As Button = Me.__BuildControluxShow()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(48)))
            Dim __ctrl20 As Button = Me.__BuildControluxCancel()
            __parser.AddParsedSubObject(__ctrl20)
            ' Closes the cell, row and table opened in the resource markup above, so these tags
            ' must stay balanced with those slices.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(40) & "</tr>" & vbCrLf & Space(36) & "</table>" & vbCrLf & Space(32)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            ' Centres the grid's header text and applies the grid-1 class. Each column also sets
            ' its own header style below.
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.VerticalAlign = VerticalAlign.Middle
            __ctrl.Width = New Unit(100.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        ''' <summary>
        ''' Column builders share one pattern: DataField names the source column, HeaderText is the
        ''' caption shown, and two helpers style the item cells and the header cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As BoundField
            Dim __ctrl As New BoundField()
            ' The DataField must match a column of the bound data exactly, including dots and
            ' spaces. If the bound data has no such column, BoundField throws while binding.
            __ctrl.DataField = "Install.No."
            __ctrl.HeaderText = "Installment No."
            Me.__BuildControl__control22(__ctrl.ItemStyle)
            Me.__BuildControl__control23(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Left
            __ctrl.VerticalAlign = VerticalAlign.Middle
            __ctrl.Width = New Unit(100.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As BoundField
            Dim __ctrl As New BoundField()
            __ctrl.DataField = "Expected Date"
            ' Formats as a two-digit day, the culture's abbreviated month name and a four-digit
            ' year, separated by dashes. HtmlEncode is off so the format string applies to the raw
            ' date value.
            __ctrl.DataFormatString = "{0:dd-MMM-yyyy}"
            __ctrl.HeaderText = "Expected Date"
            __ctrl.HtmlEncode = False
            Me.__BuildControl__control25(__ctrl.ItemStyle)
            Me.__BuildControl__control26(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.VerticalAlign = VerticalAlign.Middle
            __ctrl.Width = New Unit(120.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As BoundField
            Dim __ctrl As New BoundField()
            ' The data source has to expose a column spelled exactly this way for this field to
            ' bind.
            __ctrl.DataField = "Expected Int Amuont"
            __ctrl.HeaderText = "Interest Amount"
            ' "#.00" drops a leading zero: 0.5 shows ".50" and 0 shows ".00", while 1234.567 shows
            ' "1234.57".
            __ctrl.DataFormatString = "{0:#.00}"
            __ctrl.HtmlEncode = False
            Me.__BuildControl__control28(__ctrl.ItemStyle)
            Me.__BuildControl__control29(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.VerticalAlign = VerticalAlign.Middle
            __ctrl.Width = New Unit(120.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control30() As BoundField
            Dim __ctrl As New BoundField()
            __ctrl.DataField = "PrincipalAmount"
            __ctrl.HeaderText = "Principal Amount"
            __ctrl.DataFormatString = "{0:#.00}"
            __ctrl.HtmlEncode = False
            Me.__BuildControl__control31(__ctrl.ItemStyle)
            Me.__BuildControl__control32(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.VerticalAlign = VerticalAlign.Middle
            ' At 70 pixels, the installment amount column is the narrowest of the right-aligned
            ' money columns; the others are 120.
            __ctrl.Width = New Unit(70.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As BoundField
            Dim __ctrl As New BoundField()
            __ctrl.DataField = "emi"
            __ctrl.HeaderText = "Installment Amount"
            __ctrl.DataFormatString = "{0:#.00}"
            __ctrl.HtmlEncode = False
            Me.__BuildControl__control34(__ctrl.ItemStyle)
            Me.__BuildControl__control35(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.VerticalAlign = VerticalAlign.Middle
            __ctrl.Width = New Unit(120.0, UnitType.Pixel)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.CssClass = "grid-1"
            __ctrl.VerticalAlign = VerticalAlign.Middle
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As BoundField
            Dim __ctrl As New BoundField()
            __ctrl.DataField = "Expected Balance"
            __ctrl.HeaderText = "Balance"
            ' "#0.00" keeps at least one integer digit, so a zero balance shows "0.00" rather than
            ' ".00" as in the other amount columns.
            __ctrl.DataFormatString = "{0:#0.00}"
            __ctrl.HtmlEncode = False
            Me.__BuildControl__control37(__ctrl.ItemStyle)
            Me.__BuildControl__control38(__ctrl.HeaderStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As DataControlFieldCollection)
            ' Columns are added in display order: Installment No., Expected Date, Interest Amount,
            ' Principal Amount, Installment Amount, Balance.
            Dim __ctrl1 As BoundField = Me.__BuildControl__control21()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As BoundField = Me.__BuildControl__control24()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As BoundField = Me.__BuildControl__control27()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As BoundField = Me.__BuildControl__control30()
            __ctrl.Add(__ctrl4)
            Dim __ctrl5 As BoundField = Me.__BuildControl__control33()
            __ctrl.Add(__ctrl5)
            Dim __ctrl6 As BoundField = Me.__BuildControl__control36()
            __ctrl.Add(__ctrl6)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxAmortizationChartGrid() As GridView
            Dim __ctrl As New GridView()
            Me.uxAmortizationChartGrid = __ctrl
            ' SkinID is set before ApplyStyleSheetSkin so that the theme's skin named "GridView"
            ' is the one applied. The Width and AutoGenerateColumns set afterwards override it.
            __ctrl.SkinID = "GridView"
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxAmortizationChartGrid"
            __ctrl.Width = New Unit(100.0, UnitType.Percentage)
            ' Set to False so that only the six declared fields render, not every column of
            ' whatever data is bound.
            __ctrl.AutoGenerateColumns = False
            Me.__BuildControl__control19(__ctrl.HeaderStyle)
            Me.__BuildControl__control20(__ctrl.Columns)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxEmiChartDiv() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.uxEmiChartDiv = __ctrl
            __ctrl.ID = "uxEmiChartDiv"
            ' overflow: auto lets a wide or long grid scroll inside this div instead of stretching
            ' the page.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "overflow: auto;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(52)))
            Dim __ctrl1 As GridView = Me.__BuildControluxAmortizationChartGrid()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(48)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxBack() As Button
            Dim __ctrl As New Button()
            Me.uxBack = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "uxBack"
            __ctrl.Text = "Back"
            __ctrl.CssClass = "btn btn-default"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The result view: resource slice (3172, 260), then the grid's div, then a row with the
        ''' Back button, and finally the closing table markup.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxChartShowView() As View
            Dim __ctrl As New View()
            Me.uxChartShowView = __ctrl
            __ctrl.ID = "uxChartShowView"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3172, 260, True))
            Dim __ctrl1 As HtmlGenericControl = Me.__BuildControluxEmiChartDiv()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(40) & "</tr>" & vbCrLf & vbCrLf & Space(40) & "<tr>" & vbCrLf & Space(44) & "<td>" & vbCrLf & Space(48)))
            Dim __ctrl2 As Button = Me.__BuildControluxBack()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(44) & "</td>" & vbCrLf & Space(40) & "</tr>" & vbCrLf & Space(36) & "</table>" & vbCrLf & Space(32)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxChartMV() As MultiView
            ' The form view is added first and the chart view second, so they sit at indexes 0 and
            ' 1. ActiveViewIndex is not set here, so MultiView's default of -1 renders neither
            ' view until code sets it.
            Dim __ctrl As New MultiView()
            Me.uxChartMV = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "uxChartMV"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(32)))
            Dim __ctrl1 As View = Me.__BuildControluxCharCalcView()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(32)))
            Dim __ctrl2 As View = Me.__BuildControluxChartShowView()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(28)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            ' Opening markup for the content: 4200 characters starting at 3432, right after the
            ' chart view's slice ends (3172+260=3432).
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3432, 4200, True))
            Dim __ctrl1 As MultiView = Me.__BuildControluxChartMV()
            __parser.AddParsedSubObject(__ctrl1)
            ' Closes a table, a div, a fieldset and three more divs, matching the tags opened in
            ' the slice above.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(24) & "</table>" & vbCrLf & Space(20) & "</div>" & vbCrLf & Space(16) & "</fieldset>" & vbCrLf & Space(12) & "</div>" & vbCrLf & Space(8) & "</div>" & vbCrLf & Space(4) & "</div>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As amortizationchart_urban_aspx)
            ' MasterPageFile and Theme may only change before PreInit ends. Setting them here
            ' during FrameworkInitialize meets that rule.
            __ctrl.MasterPageFile = "~/HelpDesk.master"
            __ctrl.Title = "Amortization Chart"
            __ctrl.Theme = "bank_theme1"
            ' Runs before the content template is registered, so any culture set by an override is
            ' in place before controls are built.
            Me.InitializeCulture()
            ' Nothing is built yet at this point. The delegate runs when the master page
            ' instantiates content for "CPH_HelpDesk", so the form and grid fields exist only
            ' after that.
            Me.AddContentTemplate("CPH_HelpDesk", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Dim __parser As IParserAccessor = __ctrl
            ' Only a line break is added at page level; all visible content arrives through the
            ' content template.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Order matters here. The base runs first, then the string resource pointer is set,
            ' because every builder that calls CreateResourceBasedLiteralControl reads through it.
            ' After that come the tree, the dependencies and input validation.
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for Form, QueryString and Cookies. It is checked when
            ' those collections are read, so posted values that look like markup raise an
            ' exception.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1400210991
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' Delegates to the base Page handler, which runs the whole page life cycle, including
            ' FrameworkInitialize above.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
