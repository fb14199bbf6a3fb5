Imports System.IO
Imports System.Reflection
Imports TALMEBEX.FamilyContactAddress

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The program as a user starts it: the shell built by the start code with the Contact/Address
''' screen of the seeded family. Modal dialogs are answered by the Answer queue.
''' </summary>
Public Class Screen
    Implements IDisposable

    Public ReadOnly Shell As ShellForm
    Public ReadOnly View As FamilyContactAddressView
    Public ReadOnly Presenter As FamilyContactAddressViewPresenter
    Private ReadOnly _answers As New Queue(Of Action(Of Form))
    Private WithEvents _dialogTimer As New Timer With {.Interval = 50}
    Public ReadOnly DialogTitles As New List(Of String)

    Public Sub New(Optional ByVal rights As String = Nothing)
        Environment.SetEnvironmentVariable("TALMEBEX_USER_RIGHTS", rights)
        Shell = Program.CreateShell(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data"))
        Shell.Show()
        Application.DoEvents()
        View = Application.OpenForms.OfType(Of FamilyContactAddressView)().First()
        Presenter = CType(GetType(FamilyContactAddressView).GetField("_presenter", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(View), FamilyContactAddressViewPresenter)
    End Sub

    ''' <summary>
    ''' The next modal dialog gets this answer; its title is recorded.
    ''' </summary>
    Public Sub Answer(ByVal action As Action(Of Form))
        _answers.Enqueue(action)
        _dialogTimer.Start()
    End Sub

    ''' <summary>
    ''' The message area's lines.
    ''' </summary>
    Public ReadOnly Property Messages() As String()
        Get
            Return Shell.lstMessages.Items.Cast(Of String)().ToArray()
        End Get
    End Property

    ''' <summary>
    ''' Types into a box and leaves it, as a user does.
    ''' </summary>
    Public Sub Enter(ByVal box As Control, ByVal text As String)
        box.Focus()
        box.Text = text
        View.txtFocus.Focus()
    End Sub

    ''' <summary>
    ''' Picks an entry of the chooser's list and confirms it.
    ''' </summary>
    Public Shared Sub Pick(ByVal dialog As Form, ByVal text As String)
        Dim choices As ListBox = AllControls(dialog).OfType(Of ListBox)().First()
        choices.SelectedIndex = choices.FindStringExact(text)
        Click(dialog, "OK")
    End Sub

    ''' <summary>
    ''' Picks an entry of a combo box, as a user does.
    ''' </summary>
    Public Shared Sub Choose(ByVal box As ComboBox, ByVal text As String)
        box.SelectedIndex = box.FindStringExact(text)
        GetType(ComboBox).GetMethod("OnSelectionChangeCommitted", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(box, New Object() {EventArgs.Empty})
    End Sub

    Public Shared Function Items(ByVal box As ComboBox) As String()
        Return box.Items.Cast(Of Object)().Select(Function(item) box.GetItemText(item)).ToArray()
    End Function

    Public Shared Function Choice(ByVal owner As Control, ByVal text As String) As RadioButton
        Return AllControls(owner).OfType(Of RadioButton)().First(Function(r) r.Text = text)
    End Function

    Public Shared Sub Click(ByVal dialog As Form, ByVal buttonText As String)
        AllControls(dialog).OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = buttonText).PerformClick()
    End Sub

    Public Shared Function AllControls(ByVal root As Control) As IEnumerable(Of Control)
        Return root.Controls.Cast(Of Control)().SelectMany(Function(c) New Control() {c}.Concat(AllControls(c)))
    End Function

    Private Sub OnDialogTimer(ByVal sender As Object, ByVal e As EventArgs) Handles _dialogTimer.Tick
        Dim dialog As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
        If dialog IsNot Nothing AndAlso _answers.Count > 0 Then
            DialogTitles.Add(dialog.Text)
            _answers.Dequeue()(dialog)
        End If
        If _answers.Count = 0 Then
            _dialogTimer.Stop()
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _dialogTimer.Dispose()
        Shell.Dispose()
        Environment.SetEnvironmentVariable("TALMEBEX_USER_RIGHTS", Nothing)
    End Sub

End Class
