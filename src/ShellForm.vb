Imports Microsoft.Practices.CompositeUI
Imports Microsoft.Practices.CompositeUI.EventBroker
Imports TALMEBEX.Infrastructure.Interface
Imports TALMEBEX.Infrastructure.Layout

''' <summary>
''' The shell window: it hosts one screen and gives it the Save, Refresh and Close commands and
''' the area switch as published events; it shows the validation messages and the family
''' alerts, and offers the choosers that the ZIP look-up asks for.
''' </summary>
Public Class ShellForm
    Inherits Form

    ''' <summary>
    ''' Must match the first item of cboArea exactly, since SwitchArea compares the selected text
    ''' with it to tell whether a switch leaves this screen's area.
    ''' </summary>
    Private Const HomeArea As String = "Contact/Address"

    Friend ReadOnly btnSave As New ToolStripButton("Save")
    Friend ReadOnly btnRefresh As New ToolStripButton("Refresh")
    Friend ReadOnly btnClose As New ToolStripButton("Close")
    Friend ReadOnly cboArea As New ToolStripComboBox()
    Friend ReadOnly lstMessages As New ListBox()
    Friend ReadOnly lblAlerts As New Label()
    Private ReadOnly _host As New Panel()
    ''' <summary>
    ''' The hosted screen; CloseView sets it to Nothing only once the screen has really closed.
    ''' </summary>
    Private _view As BaseClass_Form
    ''' <summary>
    ''' The area selected before the current switch; SwitchArea reads it and only then overwrites
    ''' it.
    ''' </summary>
    Private _area As String = HomeArea

    <EventPublication("SaveFamily", PublicationScope.Global)> _
    Public Event SaveFamily As EventHandler

    <EventPublication("RefreshFamily", PublicationScope.Global)> _
    Public Event RefreshFamily As EventHandler

    <EventPublication("CloseFamily", PublicationScope.Global)> _
    Public Event CloseFamily As EventHandler

    <EventPublication("ChangingCSUIArea", PublicationScope.Global)> _
    Public Event ChangingCSUIArea As EventHandler(Of EventArgs(Of String, Boolean))

    ''' <summary>
    ''' The builder fills this after the constructor has run, so it is Nothing inside New; Choose
    ''' reads the shared state through it.
    ''' </summary>
    <ServiceDependency()> _
    Public Property WorkItem As WorkItem

    Public Sub New()
        Me.Text = "Clinic Services"
        Me.ClientSize = New Size(960, 780)
        cboArea.DropDownStyle = ComboBoxStyle.DropDownList
        cboArea.Width = 140
        cboArea.Items.AddRange(New Object() {HomeArea, "Family Intake"})
        ' This is set before the handler is attached below, so startup raises no ChangingCSUIArea.
        cboArea.SelectedItem = HomeArea
        Dim commands As New ToolStrip()
        commands.Items.AddRange(New ToolStripItem() {btnSave, btnRefresh, btnClose, New ToolStripSeparator(), New ToolStripLabel("Area"), cboArea})
        lblAlerts.Dock = DockStyle.Bottom
        lblAlerts.ForeColor = Color.DarkRed
        lstMessages.Dock = DockStyle.Bottom
        lstMessages.Height = 80
        _host.Dock = DockStyle.Fill
        ' Docking runs from the last control added to the first. So the toolbar takes the top, the
        ' alerts label the very bottom, and the message list sits just above it. The host panel
        ' fills what is left.
        Me.Controls.AddRange(New Control() {_host, lstMessages, lblAlerts, commands})
        AddHandler btnSave.Click, Sub(sender, e) RaiseEvent SaveFamily(Me, EventArgs.Empty)
        AddHandler btnRefresh.Click, Sub(sender, e) RaiseEvent RefreshFamily(Me, EventArgs.Empty)
        AddHandler btnClose.Click, AddressOf CloseView
        AddHandler cboArea.SelectedIndexChanged, AddressOf SwitchArea
    End Sub

    Public Sub ShowView(ByVal view As BaseClass_Form)
        _view = view
        Me.Text = "Clinic Services - " & view.HeaderText
        view.FormBorderStyle = FormBorderStyle.None
        view.Dock = DockStyle.Fill
        _host.Controls.Add(view)
        view.Show()
    End Sub

    ''' <summary>
    ''' The screen may cancel its own closing. Checking IsDisposed after Close means CloseFamily is
    ''' raised only when the screen actually went away.
    ''' </summary>
    Private Sub CloseView(ByVal sender As Object, ByVal e As EventArgs)
        If _view IsNot Nothing Then
            _view.Close()
            If _view.IsDisposed Then
                RaiseEvent CloseFamily(Me, EventArgs.Empty)
                _view = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tells the screens the area it switches to, and whether that leaves the screen's area.
    ''' </summary>
    Private Sub SwitchArea(ByVal sender As Object, ByVal e As EventArgs)
        Dim area As String = CStr(cboArea.SelectedItem)
        ' The flag is true only when moving off the home area. From Contact/Address to Family
        ' Intake sends (Family Intake, True), and going back sends (Contact/Address, False).
        RaiseEvent ChangingCSUIArea(Me, New EventArgs(Of String, Boolean)(area, _area = HomeArea AndAlso area <> HomeArea))
        _area = area
    End Sub

    <EventSubscription("ErrorMessagesChanged")> _
    Public Sub OnErrorMessagesChanged(ByVal sender As Object, ByVal e As EventArgs(Of List(Of String)))
        ' Each publication carries the full current list, so the box is replaced, not appended to;
        ' an empty list clears it.
        lstMessages.Items.Clear()
        lstMessages.Items.AddRange(e.Data.ToArray())
    End Sub

    <EventSubscription("FamilyAlertsChanged")> _
    Public Sub OnFamilyAlertsChanged(ByVal sender As Object, ByVal e As EventArgs(Of List(Of String)))
        ' An empty list blanks the label; a list of A and B shows "Family alerts: A, B".
        lblAlerts.Text = If(e.Data.Count = 0, String.Empty, "Family alerts: " & String.Join(", ", e.Data))
    End Sub

    <EventSubscription("PopupChooseCity")> _
    Public Sub OnChooseCity(ByVal sender As Object, ByVal e As EventArgs)
        Choose("Choose the City", "CityName")
    End Sub

    <EventSubscription("PopupChooseCounty")> _
    Public Sub OnChooseCounty(ByVal sender As Object, ByVal e As EventArgs)
        Choose("Choose the County", "CountyName")
    End Sub

    <EventSubscription("PopupChooseState")> _
    Public Sub OnChooseState(ByVal sender As Object, ByVal e As EventArgs)
        Choose("Choose the State", "StateName")
    End Sub

    ''' <summary>
    ''' Offers the list in State("PopupInput") and puts the pick, or Nothing on cancel, into
    ''' State("PopupOutput").
    ''' </summary>
    Private Sub Choose(ByVal title As String, ByVal displayMember As String)
        Using dialog As New Form(), choices As New ListBox(), ok As New Button(), cancel As New Button()
            dialog.Name = "PopupChooser"
            dialog.Text = title
            dialog.ClientSize = New Size(260, 200)
            choices.Bounds = New Rectangle(10, 10, 240, 140)
            ' Names the property each item shows. The chooser topics pass CityName, CountyName or
            ' StateName, which match cCity, cCounty and cState.
            choices.DisplayMember = displayMember
            ' The publisher must have put a list into State("PopupInput") first; Nothing there
            ' makes For Each throw.
            For Each choice As Object In CType(Me.WorkItem.RootWorkItem.State("PopupInput"), IEnumerable)
                choices.Items.Add(choice)
            Next
            ' This throws on an empty list, so the input needs at least one entry. Preselecting
            ' the first entry means OK always returns a pick.
            choices.SelectedIndex = 0
            ok.Text = "OK"
            ok.DialogResult = DialogResult.OK
            ok.Location = New Point(94, 164)
            cancel.Text = "Cancel"
            cancel.DialogResult = DialogResult.Cancel
            cancel.Location = New Point(175, 164)
            dialog.Controls.AddRange(New Control() {choices, ok, cancel})
            dialog.AcceptButton = ok
            dialog.CancelButton = cancel
            ' The broker calls subscribers synchronously, so this is set before the publisher's
            ' RaiseEvent returns. The publisher can read PopupOutput straight afterwards.
            Me.WorkItem.RootWorkItem.State("PopupOutput") = If(dialog.ShowDialog(Me) = DialogResult.OK, choices.SelectedItem, Nothing)
        End Using
    End Sub

End Class
