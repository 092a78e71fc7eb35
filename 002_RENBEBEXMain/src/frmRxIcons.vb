Imports RENBEBEX.Classes.Naming
''' <summary>
''' Static legend screen: every label and icon is set in InitializeComponent, and no other code
''' changes them.
''' </summary>
Public Class frmRxIcons
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome

#Region " Designer Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        FormLock()
        Me.Close()
    End Sub

End Class
