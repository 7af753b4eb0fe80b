Imports System.Reflection

''' <summary>
''' Drives the program's forms as a user would: starts the main window as the program does, finds
''' controls and menu items by name and clicks them.
''' </summary>
Public Module Ui

    ''' <summary>
    ''' Makes the main window through MyApplication.OnCreateMainForm, as the program's start does,
    ''' and shows it.
    ''' </summary>
    Public Function Start() As Form
        Dim type As Type = GetType(frmMain).Assembly.GetType("ClickOnceManager.My.MyApplication")
        Dim app As Object = Activator.CreateInstance(type, True)
        type.GetMethod("OnCreateMainForm", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(app, Nothing)
        Dim main As Form = type.GetProperty("MainForm", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(app)
        main.Show()
        Return main
    End Function

    Public Function Find(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Clicks a button, or an item of a tool strip, the menu or a list's context menu.
    ''' </summary>
    Public Sub Click(ByVal f As Form, ByVal name As String)
        Dim found As Control() = f.Controls.Find(name, True)
        If found.Length > 0 Then
            CType(found(0), Button).PerformClick()
            Return
        End If
        For Each c As Control In Descendants(f)
            For Each strip As ToolStrip In {TryCast(c, ToolStrip), c.ContextMenuStrip}
                If strip IsNot Nothing AndAlso strip.Items.Find(name, True).Length > 0 Then
                    strip.Items.Find(name, True)(0).PerformClick()
                    Return
                End If
            Next
        Next
        Throw New ArgumentException("No item " & name)
    End Sub

    Private Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    ''' <summary>
    ''' The texts of a list's rows, each row's cells joined by "|".
    ''' </summary>
    Public Function Rows(ByVal list As Control) As String()
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

End Module

''' <summary>
''' Answers the dialogs that a job opens while it lives, from a timer on the test's thread as a user
''' would: a message box is read into Shown and closed; any other new window (an InputBox, a form
''' of the program) gets the next answer, and an InputBox's text is read into Shown first.
''' </summary>
Public Class Dialogs
    Implements IDisposable

    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly answers As New Queue(Of Action(Of Form))
    Private ReadOnly handled As New HashSet(Of Form)
    Private WithEvents timer As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answerList As Action(Of Form)())
        handled.UnionWith(Application.OpenForms.Cast(Of Form)())
        Array.ForEach(answerList, AddressOf answers.Enqueue)
        timer.Start()
    End Sub

    ''' <summary>
    ''' An InputBox answer: types the text and clicks OK.
    ''' </summary>
    Public Shared Function Typed(ByVal text As String) As Action(Of Form)
        Return Sub(f)
                   f.Controls.OfType(Of TextBox)().First().Text = text
                   f.AcceptButton.PerformClick()
               End Sub
    End Function

    Public Shared ReadOnly Cancelled As Action(Of Form) = Sub(f) f.CancelButton.PerformClick()

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToArray()
            If handled.Contains(f) OrElse Not f.Visible Then Continue For
            handled.Add(f)
            If f.GetType().Name = "MessageBoxForm" Then
                Shown.Add(f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f))
                f.BeginInvoke(New Action(AddressOf f.Close))
            ElseIf answers.Count = 0 Then
                Shown.Add("Unanswered: " & f.Text)
                f.BeginInvoke(New Action(AddressOf f.Close))
            Else
                If f.GetType() Is GetType(Form) Then Shown.Add(f.Controls.OfType(Of TextBox)().First().Text)
                Dim answer As Action(Of Form) = answers.Dequeue()
                f.BeginInvoke(Sub() answer(f))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
