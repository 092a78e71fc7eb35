Partial Class frmOrderDetail
    Inherits RENBEBEX.Classes.Controls.FormExt
    Implements RENBEBEX.Classes.Menu.IMenuStandard
    Implements RENBEBEX.Classes.FormTypes.IFormPreDisplay
    Implements RENBEBEX.Classes.Toolbar.IToolbarHome
    Implements RENBEBEX.Classes.FormTypes.IFormReusable
    Implements RENBEBEX.Classes.Toolbar.IToolbarChangeResident
    Implements RENBEBEX.Classes.FormTypes.IFormNeedsCloseConfirm

#Region " Windows Form Designer generated code "

    Friend WithEvents cbxSIGFrequency As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents pnlSelectSched As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents cbxSchedFrequency As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents txtSchedDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents rdoSelectSched As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBuildSched As System.Windows.Forms.RadioButton
    Friend WithEvents pnlBuildSched As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents btnSchedLibrarySearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnSchedLibraryClear As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxSchedLibrary As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lbxSchedSelect As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents tabSIGDetail As System.Windows.Forms.TabPage
    Friend WithEvents tabProtMon As System.Windows.Forms.TabPage
    Friend WithEvents rdoProtocol As System.Windows.Forms.RadioButton
    Friend WithEvents rdoMonitoring As System.Windows.Forms.RadioButton
    Friend WithEvents pnlProtocol As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlMonitoring As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents txtProtocol As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtProtDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtProtText As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents cbxProtMonType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents btnProtSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents btnProtClear As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxProtSelect As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents lbxMonSelect As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents cbxMonType As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents lblMonType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblMonMethod As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents cbxMonMethod As RENBEBEX.Classes.Controls.ComboBoxExt
    Friend WithEvents btnMonAdd As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents tabDxFindings As System.Windows.Forms.TabPage
    Friend WithEvents rdoFindings As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDx As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlFindings As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents rdoDx As System.Windows.Forms.RadioButton
    Friend WithEvents lbxDxSelect As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents rdoDxHx As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDxLibrary As System.Windows.Forms.RadioButton
    Friend WithEvents rdoDxSearch As System.Windows.Forms.RadioButton
    Friend WithEvents lbxDxHx As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents pnlDxHx As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlDxLibrary As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents pnlDxSearch As RENBEBEX.Classes.Controls.PanelExt
    Friend WithEvents lbxDxLibrary As RENBEBEX.Classes.Controls.ListBoxExt
    Friend WithEvents txtDxCode As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents txtDxDesc As RENBEBEX.Classes.Controls.TextBoxExt
    Friend WithEvents btnDxSearch As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lbxDxSearch As RENBEBEX.Classes.Controls.ListBoxExt
#End Region

End Class
