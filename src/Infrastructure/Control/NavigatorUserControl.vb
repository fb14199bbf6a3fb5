Imports TALMEBEX.Infrastructure.Interface

Namespace Global.TALMEBEX.Infrastructure.Control

    ''' <summary>
    ''' A record bar over a BindingSource: a label, previous and next, a combo of the records, a
    ''' date entry ("pen") that sets the current record's ValueMember date, and Add, Edit and
    ''' Delete. Moves are raised as events; the screen's handlers make them with the On* methods.
    ''' </summary>
    Public Class NavigatorUserControl
        Inherits UserControl

        Friend ReadOnly lblNavigatorLeft As New Label()
        ''' <summary>
        ''' The combo's items are rebuilt by RefreshList in the order of the BindingSource's list,
        ''' so an item index is also a list position; OnCboNavigatorSelectedIndexChanged relies on
        ''' that.
        ''' </summary>
        Friend WithEvents cboNavigator As New ComboBox()
        Friend WithEvents BindingNavigatorAddNewItem As New ToolStripButton("Add", Glyph("+"))
        Friend WithEvents BindingNavigatorEditItem As New ToolStripButton("Edit", Glyph("E"))
        Friend WithEvents BindingNavigatorDeleteItem As New ToolStripButton("Delete", Glyph("X"))
        Friend WithEvents btnPrevious As New Button()
        Friend WithEvents btnNext As New Button()
        Friend WithEvents btnPen As New Button()
        Friend ReadOnly dtpDate As New DateTimePicker()
        ''' <summary>
        ''' Declared WithEvents so RefreshList, which handles its ListChanged and PositionChanged,
        ''' follows whichever BindingSource is assigned; assigning a new one detaches the handlers
        ''' from the old one.
        ''' </summary>
        Private WithEvents _bindingSource As BindingSource
        Private _displayMember, _valueMember As String
        ''' <summary>
        ''' True only while RefreshList rebuilds the combo, so the SelectedIndexChanged the rebuild
        ''' causes (for instance -1 after Items.Clear) is not raised as a user's pick and does not
        ''' move the BindingSource.
        ''' </summary>
        Private _showing As Boolean

        ''' <summary>
        ''' These events only report the click or pick; nothing moves until a handler calls the
        ''' matching On* method.
        ''' </summary>
        Public Event MoveNextItemClick As EventHandler
        Public Event MovePreviousItemClick As EventHandler
        Public Event cboNavigatorSelectedIndexChanged As EventHandler
        Public Event EditItemClick As EventHandler
        Public Event DeleteItemClick As EventHandler
        Public Event DateEntered As EventHandler(Of EventArgs(Of DateTime))

        ''' <summary>
        ''' Set True by the Add button, as CurrentlyEditing is by the Edit button; within this
        ''' control only ResetCurrent sets them and AnyError back to False.
        ''' </summary>
        Public Property CurrentlyAdding As Boolean
        Public Property CurrentlyEditing As Boolean
        Public Property AnyError As Boolean
        Public Property MychildNavigator As NavigatorUserControl
        Public Property MyParentNavigator As NavigatorUserControl
        ''' <summary>
        ''' The pen writes a DateTimeOffset rather than a Date.
        ''' </summary>
        Public Property UseDateTimeOffset As Boolean
        ''' <summary>
        ''' The date last entered with the pen.
        ''' </summary>
        Public Property DateValue As Date

        Public Sub New()
            btnPrevious.Text = "<"
            btnNext.Text = ">"
            btnPen.Text = "Set"
            btnPrevious.Width = 24
            btnNext.Width = 24
            btnPen.Width = 36
            dtpDate.Format = DateTimePickerFormat.Short
            dtpDate.Width = 95
            cboNavigator.DropDownStyle = ComboBoxStyle.DropDownList
            lblNavigatorLeft.TextAlign = ContentAlignment.MiddleRight
            Dim tools As New ToolStrip()
            tools.Items.AddRange(New ToolStripItem() {BindingNavigatorAddNewItem, BindingNavigatorEditItem, BindingNavigatorDeleteItem})
            tools.GripStyle = ToolStripGripStyle.Hidden
            tools.Dock = DockStyle.Fill
            ' WinForms docks the last control in the collection first, so this order gives, from
            ' the left, label, "<", combo, ">", date, "Set", and then the tool strip, which must
            ' stay at index 0 to fill only the width left over.
            Dim bar As Windows.Forms.Control() = {tools, btnPen, dtpDate, btnNext, cboNavigator, btnPrevious, lblNavigatorLeft}
            For Each part As Windows.Forms.Control In bar
                If part IsNot tools Then
                    part.Dock = DockStyle.Left
                End If
            Next
            Me.Controls.AddRange(bar)
        End Sub

        Public Property NavigatorLabelText() As String
            Get
                Return lblNavigatorLeft.Text
            End Get
            Set(ByVal value As String)
                lblNavigatorLeft.Text = value
            End Set
        End Property

        ''' <summary>
        ''' Setting it rebuilds the combo at once; with Nothing the combo stays empty, and the On*
        ''' move methods then throw because they use the source without a check.
        ''' </summary>
        Public Property BindingSource() As BindingSource
            Get
                Return _bindingSource
            End Get
            Set(ByVal value As BindingSource)
                _bindingSource = value
                RefreshList()
            End Set
        End Property

        ''' <summary>
        ''' Each of the three setters refreshes, so they may be set in any order; the combo stays
        ''' empty until both a source and a DisplayMember are set.
        ''' </summary>
        Public Property DisplayMember() As String
            Get
                Return _displayMember
            End Get
            Set(ByVal value As String)
                _displayMember = value
                RefreshList()
            End Set
        End Property

        Public Property ValueMember() As String
            Get
                Return _valueMember
            End Get
            Set(ByVal value As String)
                _valueMember = value
                RefreshList()
            End Set
        End Property

        ''' <summary>
        ''' False keeps the user on the current record.
        ''' </summary>
        Public Property EnableNavigation() As Boolean
            Get
                ' The getter reports the combo alone; the setter switches the combo and both
                ' arrows together but leaves Add, Edit, Delete and the pen as they are.
                Return cboNavigator.Enabled
            End Get
            Set(ByVal value As Boolean)
                cboNavigator.Enabled = value
                btnPrevious.Enabled = value
                btnNext.Enabled = value
            End Set
        End Property

        Public Property NavigatorAddIsUsed() As Boolean
            Get
                Return BindingNavigatorAddNewItem.Visible
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorAddNewItem.Visible = value
            End Set
        End Property

        Public Property NavigatorEditIsUsed() As Boolean
            Get
                Return BindingNavigatorEditItem.Visible
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorEditItem.Visible = value
            End Set
        End Property

        Public Property NavigatorDeleteIsUsed() As Boolean
            Get
                Return BindingNavigatorDeleteItem.Visible
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorDeleteItem.Visible = value
            End Set
        End Property

        Public Property NavigatorAddIsEnabled() As Boolean
            Get
                Return BindingNavigatorAddNewItem.Enabled
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorAddNewItem.Enabled = value
            End Set
        End Property

        Public Property NavigatorEditIsEnabled() As Boolean
            Get
                Return BindingNavigatorEditItem.Enabled
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorEditItem.Enabled = value
            End Set
        End Property

        Public Property NavigatorDeleteIsEnabled() As Boolean
            Get
                Return BindingNavigatorDeleteItem.Enabled
            End Get
            Set(ByVal value As Boolean)
                BindingNavigatorDeleteItem.Enabled = value
            End Set
        End Property

        ''' <summary>
        ''' The setter switches the pen button and the date picker together; the getter reads the
        ''' button alone, as PenVisible does for visibility.
        ''' </summary>
        Public Property PenEnabled() As Boolean
            Get
                Return btnPen.Enabled
            End Get
            Set(ByVal value As Boolean)
                btnPen.Enabled = value
                dtpDate.Enabled = value
            End Set
        End Property

        Public Property PenVisible() As Boolean
            Get
                Return btnPen.Visible
            End Get
            Set(ByVal value As Boolean)
                btnPen.Visible = value
                dtpDate.Visible = value
            End Set
        End Property

        ''' <summary>
        ''' Edit and Delete also need a record to work on.
        ''' </summary>
        Public Sub SetSecurity(ByVal canAdd As Boolean, ByVal canEdit As Boolean, ByVal canDelete As Boolean)
            ' Decided once, at the call: with canEdit True but an empty list, Current is Nothing
            ' and Edit stays disabled; this control does not call SetSecurity again when the list
            ' or position changes.
            Dim hasRecord As Boolean = _bindingSource IsNot Nothing AndAlso _bindingSource.Current IsNot Nothing
            Me.NavigatorAddIsEnabled = canAdd
            Me.NavigatorEditIsEnabled = canEdit AndAlso hasRecord
            Me.NavigatorDeleteIsEnabled = canDelete AndAlso hasRecord
        End Sub

        Public Sub ResetCurrent()
            Me.CurrentlyAdding = False
            Me.CurrentlyEditing = False
            Me.AnyError = False
            ' Clears the three state flags and rebuilds the combo from the list as it now stands.
            RefreshList()
        End Sub

        Public Sub OnMoveNextItemClick()
            ' BindingSource clamps its Position, so at the last record this leaves it in place; a
            ' real move raises PositionChanged, which runs RefreshList to select the combo item
            ' and show the date.
            _bindingSource.MoveNext()
        End Sub

        Public Sub OnMovePreviousItemClick()
            _bindingSource.MovePrevious()
        End Sub

        Public Sub OnCboNavigatorSelectedIndexChanged()
            ' Item 2 sets Position 2; the PositionChanged that follows runs RefreshList with
            ' _showing set, so the pick is not raised again.
            _bindingSource.Position = cboNavigator.SelectedIndex
        End Sub

        ''' <summary>
        ''' Lists the records by DisplayMember, selects the current one and shows its date.
        ''' </summary>
        Private Sub RefreshList() Handles _bindingSource.ListChanged, _bindingSource.PositionChanged
            _showing = True
            cboNavigator.Items.Clear()
            ' Both a source and a DisplayMember are needed to list anything; without them the
            ' combo stays cleared and the picker keeps its date.
            If _bindingSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(_displayMember) Then
                For Each record As Object In _bindingSource.List
                    ' A DisplayMember that names no property of the record gives a Nothing
                    ' descriptor, and the call throws.
                    cboNavigator.Items.Add(TypeDescriptor.GetProperties(record)(_displayMember).GetValue(record))
                Next
                ' An empty list has Position -1, which passes and clears the selection; a Position
                ' left from an earlier, longer list, such as 2 with no items, fails the test and
                ' leaves the combo unselected.
                If _bindingSource.Position < cboNavigator.Items.Count Then
                    cboNavigator.SelectedIndex = _bindingSource.Position
                End If
                ' Mono raises ListChanged for a new list while the position of an empty one still
                ' stands, and Current then throws; the PositionChanged that follows shows the date.
                If _bindingSource.Position >= 0 AndAlso _bindingSource.Current IsNot Nothing AndAlso Not String.IsNullOrEmpty(_valueMember) Then
                    Dim value As Object = TypeDescriptor.GetProperties(_bindingSource.Current)(_valueMember).GetValue(_bindingSource.Current)
                    ' A DateTimeOffset gives its own calendar date; anything else goes through
                    ' CDate, so a Nothing value becomes Date.MinValue.
                    Dim day As Date = If(TypeOf value Is DateTimeOffset, CType(value, DateTimeOffset).Date, CDate(value))
                    ' The picker refuses dates below its MinDate, so Date.MinValue from an empty
                    ' value is skipped and the picker keeps the date it showed before.
                    If day >= dtpDate.MinDate Then
                        dtpDate.Value = day
                    End If
                End If
            End If
            _showing = False
        End Sub

        Private Sub cboNavigator_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboNavigator.SelectedIndexChanged
            If Not _showing Then
                RaiseEvent cboNavigatorSelectedIndexChanged(Me, e)
            End If
        End Sub

        Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
            RaiseEvent MovePreviousItemClick(Me, e)
        End Sub

        Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
            RaiseEvent MoveNextItemClick(Me, e)
        End Sub

        ''' <summary>
        ''' The screen's AddingNew handler supplies and selects the new record.
        ''' </summary>
        Private Sub BindingNavigatorAddNewItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BindingNavigatorAddNewItem.Click
            ' Set before AddNew, so the AddingNew handler that supplies the record already finds
            ' the control adding.
            Me.CurrentlyAdding = True
            Dim added As Object = _bindingSource.AddNew()
            ' EndEdit commits the new record at once, so it stays in the list instead of remaining
            ' a pending addition that a later cancel would drop.
            _bindingSource.EndEdit()
            ' Mono's AddNew adds the record once more after the handler has added it; the extra
            ' copy goes, and Add stays as the handler left it.
            Dim last As Integer = _bindingSource.Count - 1
            ' Example: the handler's record sits at index 4 and the second copy at 5, Count 6;
            ' last is 5, both entries are the same object, and index 5 is removed. Last > 0 keeps
            ' last - 1 a valid index when the list holds one record.
            If last > 0 AndAlso _bindingSource(last) Is added AndAlso _bindingSource(last - 1) Is added Then
                Dim addEnabled As Boolean = Me.NavigatorAddIsEnabled
                ' RemoveAt raises a list change, and whatever its handlers do to the Add button is
                ' undone on the next line.
                _bindingSource.RemoveAt(last)
                Me.NavigatorAddIsEnabled = addEnabled
            End If
        End Sub

        Private Sub BindingNavigatorEditItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BindingNavigatorEditItem.Click
            ' The flag is set before the event, so Edit handlers see it; Delete raises its event
            ' without setting any flag.
            Me.CurrentlyEditing = True
            RaiseEvent EditItemClick(Me, e)
        End Sub

        Private Sub BindingNavigatorDeleteItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BindingNavigatorDeleteItem.Click
            RaiseEvent DeleteItemClick(Me, e)
        End Sub

        ''' <summary>
        ''' Writes the entered date into the current record's ValueMember.
        ''' </summary>
        Private Sub btnPen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPen.Click
            ' Without a source or a current record, nothing is written, DateValue keeps its last
            ' value and no DateEntered is raised.
            If _bindingSource Is Nothing OrElse _bindingSource.Current Is Nothing Then
                Return
            End If
            ' The time of day is dropped, so the record gets midnight of the picked date.
            Me.DateValue = dtpDate.Value.Date
            ' New DateTimeOffset(Date) takes its offset from the Date's Kind, local for any value
            ' not marked UTC; UseDateTimeOffset must match the ValueMember property's type, as
            ' SetValue is given this object unchanged.
            Dim value As Object = If(UseDateTimeOffset, CObj(New DateTimeOffset(Me.DateValue)), Me.DateValue)
            TypeDescriptor.GetProperties(_bindingSource.Current)(_valueMember).SetValue(_bindingSource.Current, value)
            ' The event carries the plain Date, even when a DateTimeOffset was written.
            RaiseEvent DateEntered(Me, New EventArgs(Of DateTime)(Me.DateValue))
        End Sub

        ''' <summary>
        ''' Draws the text centred in black on a transparent 16 by 16 bitmap for a tool button; the
        ''' Graphics and Font are disposed, and the bitmap goes to the caller.
        ''' </summary>
        Private Shared Function Glyph(ByVal text As String) As Bitmap
            Dim image As New Bitmap(16, 16)
            Using graphics As Graphics = Graphics.FromImage(image), font As New Font(FontFamily.GenericSansSerif, 9, FontStyle.Bold)
                TextRenderer.DrawText(graphics, text, font, New Rectangle(0, 0, 16, 16), Color.Black, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            End Using
            Return image
        End Function

    End Class

End Namespace
