Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP

    ''' <summary>
    ''' User control class for UserControls/TSSIPLDatePicker.ascx: one text input that holds a date.
    ''' The page builds it with InitializeAsUserControl, which runs FrameworkInitialize here.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class usercontrols_tssipldatepicker_ascx
        Inherits System.Web.UI.UserControl

        Protected WithEvents uxDate As TextBox

        ''' <summary>
        ''' Raised on a postback whose date text differs from the last one.
        ''' </summary>
        Public Event TextChanged As EventHandler

        Private Sub uxDate_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles uxDate.TextChanged
            RaiseEvent TextChanged(Me, e)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/UserControls/TSSIPLDatePicker.ascx"
        End Sub

        ''' <summary>
        ''' The date text shown and posted. A disabled input is not posted, so the text set by the
        ''' page is kept in the text box's ViewState.
        ''' </summary>
        Public Property Text() As String
            Get
                Return uxDate.Text
            End Get
            Set(ByVal value As String)
                uxDate.Text = value
            End Set
        End Property

        ''' <summary>
        ''' True when the text is a date.
        ''' </summary>
        Public ReadOnly Property HasValue() As Boolean
            Get
                Return IsDate(uxDate.Text)
            End Get
        End Property

        Public Property AutoPostBack() As Boolean
            Get
                Return uxDate.AutoPostBack
            End Get
            Set(ByVal value As Boolean)
                uxDate.AutoPostBack = value
            End Set
        End Property

        Public Property Enabled() As Boolean
            Get
                Return uxDate.Enabled
            End Get
            Set(ByVal value As Boolean)
                uxDate.Enabled = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControluxDate() As TextBox
            Dim __ctrl As New TextBox()
            Me.uxDate = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "uxDate"
            __ctrl.CssClass = "form-control"
            __ctrl.Width = New Unit(200.0, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Dim __parser As IParserAccessor = Me
            __parser.AddParsedSubObject(Me.__BuildControluxDate())
        End Sub

    End Class

End Namespace
