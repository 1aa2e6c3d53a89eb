Imports System.IO
Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts the program as its users do, through Module1.Main, on a fresh copy of the shipped
''' database, and runs a test's steps once the main window is shown. Message boxes and folder
''' dialogs that the steps open are answered here and their texts kept in Messages.
''' </summary>
Public Class ProgramRun
    Public Shared ReadOnly Folder As String = Application.StartupPath
    Public Shared ReadOnly LiveDatabase As String = Path.Combine(Folder, "database", "dbunits.mdb")
    Public Shared ReadOnly Messages As New List(Of String)
    Public Shared ReadOnly Answers As New Queue(Of DialogResult)
    ''' <summary>What to do in the decimal places dialog when it opens.</summary>
    Public Shared Decimals As Action(Of Form)

    ''' <summary>
    ''' Runs steps in the shown main window, then closes it unless closeAfter is False, and waits for
    ''' Main to return.
    ''' </summary>
    Public Shared Sub Run(ByVal steps As Action(Of Form1), Optional ByVal closeAfter As Boolean = True)
        Directory.CreateDirectory(Path.GetDirectoryName(LiveDatabase))
        Directory.CreateDirectory(Path.Combine(Folder, "backup"))
        File.Copy(Path.Combine(Folder, "shipped", "dbunits.mdb"), LiveDatabase, True)
        Messages.Clear()
        Answers.Clear()
        Decimals = Nothing
        Dim failure As Exception = Nothing
        Dim thread As New Thread(
            Sub()
                formatdec = "#.####"
                definstance = New Form1()
                Dim window As Form1 = definstance
                AddHandler window.Shown,
                    Sub() window.BeginInvoke(New MethodInvoker(
                        Sub()
                            Dim answerer As New System.Windows.Forms.Timer()
                            answerer.Interval = 50
                            AddHandler answerer.Tick, AddressOf AnswerDialogs
                            answerer.Start()
                            Try
                                steps(window)
                            Catch ex As Exception
                                failure = ex
                            End Try
                            answerer.Stop()
                            For Each other As Form In Application.OpenForms.Cast(Of Form)().Where(Function(f) f IsNot window).ToList()
                                other.Close()
                            Next
                            If closeAfter Then window.Close()
                        End Sub))
                Main()
            End Sub)
        thread.IsBackground = True
        thread.SetApartmentState(ApartmentState.STA)
        thread.Start()
        Assert.True(thread.Join(120000), "Main did not return")
        If failure IsNot Nothing Then ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>
    ''' Answers each open message box with the next queued answer (OK when none is queued), does
    ''' Decimals in the decimal places dialog, and clicks the OK button of an open folder dialog.
    ''' </summary>
    Private Shared Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then
                Messages.Add(CStr(text.GetValue(open)))
                Dim wanted As DialogResult = If(Answers.Count > 0, Answers.Dequeue(), DialogResult.OK)
                open.DialogResult = wanted
            ElseIf TypeOf open Is unitsset AndAlso Decimals IsNot Nothing Then
                Dim answer As Action(Of Form) = Decimals
                Decimals = Nothing
                answer(open)
            ElseIf open.GetType().Name = "DialogForm" Then
                open.Controls.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Presses each key of keys on control, as the keyboard delivers it to the control's KeyPress handlers.
    ''' </summary>
    Public Shared Sub Type(ByVal control As Control, ByVal keys As String)
        Dim press As MethodInfo = GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance)
        For Each key As Char In keys
            press.Invoke(control, {New KeyPressEventArgs(key)})
        Next
    End Sub

    ''' <summary>Picks the item whose text is exactly text, as a click in the drop-down list does.</summary>
    Public Shared Sub Choose(ByVal box As ComboBox, ByVal text As String)
        box.SelectedIndex = box.FindStringExact(text)
    End Sub

    Public Shared Function Control(Of T As Control)(ByVal window As Form, ByVal name As String) As T
        Return CType(window.Controls.Find(name, True).Single(), T)
    End Function

    ''' <summary>
    ''' Finds a menu item by the texts on the way to it, for instance "Functions", "&amp;Covert a unit".
    ''' </summary>
    Public Shared Function MenuItem(ByVal window As Form, ByVal ParamArray texts() As String) As ToolStripMenuItem
        Dim items As ToolStripItemCollection = window.MainMenuStrip.Items
        Dim item As ToolStripMenuItem = Nothing
        For Each text As String In texts
            item = items.OfType(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
            items = item.DropDownItems
        Next
        Return item
    End Function
End Class
