Partial Class Calculator
    Inherits System.Windows.Forms.Form
    'Is the form declared by the user (startup form) instance of current form
    Private Shared m_vb6FormDefInstance As Calculator
    Private Shared m_InitializingDefInstance As Boolean
    Private components As System.ComponentModel.IContainer
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ccpi As System.Windows.Forms.Button
    Public WithEvents sqrt As System.Windows.Forms.Button
    Public WithEvents sqr As System.Windows.Forms.Button
    Public WithEvents ypx As System.Windows.Forms.Button
    Public WithEvents cmd_inv_trig As System.Windows.Forms.Button
    Public WithEvents _Operator_6 As System.Windows.Forms.Button
    Public WithEvents _Operator_5 As System.Windows.Forms.Button
    Public WithEvents Text1 As System.Windows.Forms.TextBox
    Public WithEvents ttan As System.Windows.Forms.Button
    Public WithEvents Command3 As System.Windows.Forms.Button
    Public WithEvents Command2 As System.Windows.Forms.Button
    Public WithEvents dalton As System.Windows.Forms.Button
    Public WithEvents curie_const As System.Windows.Forms.Button
    Public MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents richtxt_readout As System.Windows.Forms.RichTextBox

    Private cal_ax As Short
    Private cal_tx As Short
    Private cal_x As Short
    Private cal_y As Short
    Private cal_ty As Short
    Private cal_ay As Short
    Private cal_num() As System.Array
    Private cal_times() As Short
    Private cal_add() As Short
    Private ok As Double
    Private op3 As Double
    Private op1 As Double
    Private op2 As Double
    Private z As Double
    Private si As Double
    Private DecimalFlag As Short
    Private numops As Short
    Private nums As Short
    Private lword As Object
    Private spcpos As Object
    Private opflag2 As Object
    Private opflag As Object
    Private opflag1 As Object
    Private ninput As Object
    Private rword As Object
    Private sword As Object
    Private eo As Boolean
    Private tflag As String
    Private x As Double
    Private y As Double
    Private suma As Double
    Private w As Double
    Private exy As Double
    Private opcurrent As Short
    Private CurrentOperator As Short
    Private pluscount As Short
    Private minuscount As Short
    Private plus() As Double
    Private minus() As Double
    Private sumtimes As Double
    Private sumdiv As Double
    Private calresult As Double
    Private plusresult As Double
    Private negresult As Double
    Private plusadd As Boolean
    Private minusadd As Boolean
    Private topower As Boolean
    Private textkeypress As Boolean
    Private expower As Boolean
    Private Expressions() As String
    Private nExp As Short
    Private nTemp As Short

    Public Sub New()
        MyBase.New()
        If m_vb6FormDefInstance Is Nothing Then
            If m_InitializingDefInstance Then
                m_vb6FormDefInstance = Me
            Else
                Try
                    'For the start-up form, the first instance created is the default instance.
                    If System.Reflection.Assembly.GetExecutingAssembly.EntryPoint.DeclaringType Is Me.GetType Then
                        m_vb6FormDefInstance = Me
                    End If
                Catch
                End Try
            End If
        End If
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(Disposing)
    End Sub
End Class
