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
        Dim strips = Descendants(f).SelectMany(Function(c) {TryCast(c, ToolStrip), c.ContextMenuStrip}).Where(Function(strip) strip IsNot Nothing)
        strips.SelectMany(Function(strip) Items(strip.Items)).First(Function(i) i.Name = name).PerformClick()
    End Sub

    Private Function Descendants(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(child) {child}.Concat(Descendants(child)))
    End Function

    Private Function Items(ByVal collection As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        Return collection.Cast(Of ToolStripItem)().SelectMany(Function(i) {i}.Concat(If(TypeOf i Is ToolStripMenuItem, Items(CType(i, ToolStripMenuItem).DropDownItems), {})))
    End Function

    ''' <summary>
    ''' The texts of a list's rows, each row's cells joined by "|".
    ''' </summary>
    Public Function Rows(ByVal list As Control) As String()
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToArray()
    End Function

    ''' <summary>
    ''' The row of a list whose first cell is the key.
    ''' </summary>
    Public Function Row(ByVal list As Control, ByVal key As Object) As ListViewItem
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().First(Function(i) i.Text = key.ToString())
    End Function

    Public Function Checked(ByVal list As Control) As Boolean()
        Return CType(list, ListView).Items.Cast(Of ListViewItem)().Select(Function(i) i.Checked).ToArray()
    End Function

    ''' <summary>
    ''' Focuses and selects a row, as a user's click does.
    ''' </summary>
    Public Sub Choose(ByVal item As ListViewItem)
        item.Focused = True
        item.Selected = True
    End Sub

    Public Function Texts(ByVal combo As Control) As String()
        Return CType(combo, ComboBox).Items.Cast(Of DataRowView)().Select(Function(r) r("Denumire").ToString()).ToArray()
    End Function

End Module

''' <summary>
''' Answers the dialogs that a job opens while it lives, from a timer on the test's thread as a user
''' would: a message box is read into Shown and closed; any other new window (an InputBox, a form
''' of the program) gets the next answer, and an InputBox's text is read into Shown first. An
''' exception that an answer meets is read into Shown and its window closed.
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
                f.BeginInvoke(Sub()
                                  Try
                                      answer(f)
                                  Catch ex As Exception
                                      Shown.Add(ex.Message)
                                      f.Close()
                                  End Try
                              End Sub)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
