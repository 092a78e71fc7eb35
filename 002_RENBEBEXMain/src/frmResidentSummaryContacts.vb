' Acts as a menu screen under the resident summary. It sends the user to the resident's contact
' list or private physician list, or back to the summary. Every navigation handler calls FormLock
' on this form before displaying the next form. A scanned resident barcode either makes that
' resident current and opens the summary, or, for a non-active status, shows a warning and ends
' the transaction here.
Option Strict On
Option Explicit On 

Imports RENBEBEX.Classes

Partial Public Class frmResidentSummaryContacts
    Implements Classes.Menu.IMenuStandard, Classes.FormTypes.IFormReusable, Classes.Toolbar.IToolbarHome, Classes.Toolbar.IToolbarChangeResident, IBarcodeFormResident

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        Me.FormLock()
        Main.frmResidentSummary.DisplayForm()
    End Sub

    Private Sub pictContacts_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictContacts.Click
        Contacts()
    End Sub

    Private Sub Contacts()
        Me.FormLock()
        frmResidentContactList.DisplayForm(True)
    End Sub

    Private Sub pictPrivatePhysician_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pictPrivatePhysician.Click
        PrivatePhysician()
    End Sub

    Private Sub PrivatePhysician()
        Me.FormLock()
        frmPrivatePhysicianList.DisplayForm(True)
    End Sub

#Region " Barcode processing "

    ''' <summary>
    ''' Only a Resident_Status of exactly "0" replaces clsResident.Current. Any other status leaves
    ''' the current resident untouched.
    ''' </summary>
    Public Sub HandleResidentBarcode(ByVal Resident As clsResident) Implements IBarcodeFormResident.HandleResidentBarcode
        If Resident.Resident_Status <> "0" Then
            MsgBox("The scanned resident is currently not active. To view resident information, please go to the resident summary.", MsgBoxStyle.Exclamation, "Resident Not Active")
            Me.FinishedTrans()
        Else
            clsResident.Current = Resident
            frmResidentSummary.DisplayForm()
        End If
    End Sub

#End Region

#Region " IFormReusable implementation - Empty since this form is always reloaded on every load "

    Public Sub FormRedisplayed() Implements Classes.FormTypes.IFormReusable.FormRedisplayed
    End Sub

#End Region

End Class
