' Declares the form-based smart part for a family's contact and address details: two navigator
' controls for physical and mailing addresses, binding sources for mailing address and residency
' data, proof-of-residency and affidavit-reason combo boxes, and call/text toggles for primary and
' alternate phones. Dispose releases the component container before handing off to the base form's
' cleanup.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Microsoft.Practices.CompositeUI.SmartParts.SmartPart()> _
Partial Public Class FamilyContactAddressView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form
    Implements IFamilyContactAddressView


#Region "  Control Framework Code "


    ''' <summary>
    ''' Holds the non-visual components, such as the binding sources and help provider, so they can
    ''' be disposed as a group; it may be Nothing, which Dispose checks for.
    ''' </summary>
    Private components As System.ComponentModel.IContainer


    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the components
        ' throws.
        Try
            ' When disposing is False, the call comes from finalization, so the component
            ' container is left alone.
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

    Private _presenter As FamilyContactAddressViewPresenter
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls' events, and assigning a new
    ''' instance to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents addressNavigatorPhysical As TALMEBEX.Infrastructure.Control.NavigatorUserControl
    Friend WithEvents addressNavigatorMailing As TALMEBEX.Infrastructure.Control.NavigatorUserControl
    Friend WithEvents bsFamilyAddressMailing As System.Windows.Forms.BindingSource
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkDoNotSend As System.Windows.Forms.CheckBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents nvgResidency As TALMEBEX.Infrastructure.Control.NavigatorUserControl
    Friend WithEvents btnSignature As System.Windows.Forms.Button
    Friend WithEvents cboProofOfResidency As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents cboAffidavitReason As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents lblProofOfAddress As System.Windows.Forms.Label
    Friend WithEvents lblAffadavitReason As System.Windows.Forms.Label
    Friend WithEvents bsResidency As System.Windows.Forms.BindingSource
    Friend WithEvents btnEndDate As System.Windows.Forms.Button
    Friend WithEvents chkAlternateText As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkPrimaryText As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkAlternateCall As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkPrimaryCall As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents rdoAlternate As TALMEBEX.Infrastructure.Control.YesNoType
    Friend WithEvents rdoPrimary As TALMEBEX.Infrastructure.Control.YesNoType

#Region "  Private Members Variables "
    ''' <summary>
    ''' Boolean fields start as False and String fields as Nothing until code assigns them.
    ''' </summary>
    Private _enableValidateMailing As Boolean
    Private _enableValidatePhysical As Boolean
    Private _enableValidateZipMailing As Boolean
    Private _enableValidateZipPhysical As Boolean
    Private _lastEventControlName As String
    Private _enableValidate As Boolean
#End Region
End Class
