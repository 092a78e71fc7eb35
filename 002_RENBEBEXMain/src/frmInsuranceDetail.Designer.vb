Partial Public Class frmInsuranceDetail

    Friend WithEvents lblTypeValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCarrierValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblOrderValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents ResidentBar As RENBEBEX.Classes.Controls.ResidentBar
    Friend WithEvents lblRelatnValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNameValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInsIDValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblInsID As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblCarrier As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblType As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblOrder As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblName As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPlanValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPlan As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblRelatn As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrpNa As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblExpireValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStartValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblExpire As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblStart As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents btnBack As RENBEBEX.Classes.Controls.ButtonExt
    Friend WithEvents lblPBMValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblPBM As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNumValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblNum As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrpNmValue As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrpNm As RENBEBEX.Classes.Controls.LabelExt
    Friend WithEvents lblGrpNoValue As RENBEBEX.Classes.Controls.LabelExt

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lblNameValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInsIDValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblTypeValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCarrierValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblOrderValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblInsID = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblCarrier = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblType = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblOrder = New RENBEBEX.Classes.Controls.LabelExt
        Me.ResidentBar = New RENBEBEX.Classes.Controls.ResidentBar
        Me.lblName = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNumValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPlanValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblNum = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPlan = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRelatnValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblRelatn = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrpNoValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrpNmValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrpNa = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblGrpNm = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblExpireValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStartValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblExpire = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblStart = New RENBEBEX.Classes.Controls.LabelExt
        Me.btnBack = New RENBEBEX.Classes.Controls.ButtonExt
        Me.lblPBMValue = New RENBEBEX.Classes.Controls.LabelExt
        Me.lblPBM = New RENBEBEX.Classes.Controls.LabelExt
        '
        'lblNameValue
        '
        Me.lblNameValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNameValue.ForeColor = System.Drawing.Color.Black
        Me.lblNameValue.Location = New System.Drawing.Point(52, 96)
        Me.lblNameValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblInsIDValue
        '
        Me.lblInsIDValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInsIDValue.ForeColor = System.Drawing.Color.Black
        Me.lblInsIDValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblInsIDValue.Location = New System.Drawing.Point(52, 136)
        Me.lblInsIDValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblTypeValue
        '
        Me.lblTypeValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblTypeValue.ForeColor = System.Drawing.Color.Black
        Me.lblTypeValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblTypeValue.Location = New System.Drawing.Point(168, 36)
        Me.lblTypeValue.Size = New System.Drawing.Size(68, 16)
        '
        'lblCarrierValue
        '
        Me.lblCarrierValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCarrierValue.ForeColor = System.Drawing.Color.Black
        Me.lblCarrierValue.Location = New System.Drawing.Point(52, 56)
        Me.lblCarrierValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblOrderValue
        '
        Me.lblOrderValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrderValue.ForeColor = System.Drawing.Color.Black
        Me.lblOrderValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblOrderValue.Location = New System.Drawing.Point(52, 36)
        Me.lblOrderValue.Size = New System.Drawing.Size(72, 16)
        '
        'lblInsID
        '
        Me.lblInsID.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblInsID.Location = New System.Drawing.Point(4, 136)
        Me.lblInsID.Size = New System.Drawing.Size(48, 16)
        Me.lblInsID.Text = "InsID:"
        '
        'lblCarrier
        '
        Me.lblCarrier.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblCarrier.Location = New System.Drawing.Point(4, 56)
        Me.lblCarrier.Size = New System.Drawing.Size(48, 16)
        Me.lblCarrier.Text = "Carrier:"
        '
        'lblType
        '
        Me.lblType.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblType.Location = New System.Drawing.Point(128, 36)
        Me.lblType.Size = New System.Drawing.Size(36, 16)
        Me.lblType.Text = "Type:"
        Me.lblType.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblOrder
        '
        Me.lblOrder.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblOrder.Location = New System.Drawing.Point(4, 36)
        Me.lblOrder.Size = New System.Drawing.Size(48, 16)
        Me.lblOrder.Text = "Order:"
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblName.Location = New System.Drawing.Point(4, 96)
        Me.lblName.Size = New System.Drawing.Size(48, 16)
        Me.lblName.Text = "Name:"
        '
        'lblNumValue
        '
        Me.lblNumValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNumValue.ForeColor = System.Drawing.Color.Black
        Me.lblNumValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblNumValue.Location = New System.Drawing.Point(168, 156)
        Me.lblNumValue.Size = New System.Drawing.Size(68, 16)
        '
        'lblPlanValue
        '
        Me.lblPlanValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPlanValue.ForeColor = System.Drawing.Color.Black
        Me.lblPlanValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPlanValue.Location = New System.Drawing.Point(52, 156)
        Me.lblPlanValue.Size = New System.Drawing.Size(72, 16)
        '
        'lblNum
        '
        Me.lblNum.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblNum.Location = New System.Drawing.Point(128, 156)
        Me.lblNum.Size = New System.Drawing.Size(36, 16)
        Me.lblNum.Text = "Num:"
        Me.lblNum.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblPlan
        '
        Me.lblPlan.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPlan.Location = New System.Drawing.Point(4, 156)
        Me.lblPlan.Size = New System.Drawing.Size(48, 16)
        Me.lblPlan.Text = "Plan:"
        '
        'lblRelatnValue
        '
        Me.lblRelatnValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelatnValue.ForeColor = System.Drawing.Color.Black
        Me.lblRelatnValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblRelatnValue.Location = New System.Drawing.Point(52, 116)
        Me.lblRelatnValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblRelatn
        '
        Me.lblRelatn.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblRelatn.Location = New System.Drawing.Point(4, 116)
        Me.lblRelatn.Size = New System.Drawing.Size(48, 16)
        Me.lblRelatn.Text = "Relatn:"
        '
        'lblGrpNoValue
        '
        Me.lblGrpNoValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrpNoValue.ForeColor = System.Drawing.Color.Black
        Me.lblGrpNoValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblGrpNoValue.Location = New System.Drawing.Point(168, 176)
        Me.lblGrpNoValue.Size = New System.Drawing.Size(68, 16)
        '
        'lblGrpNmValue
        '
        Me.lblGrpNmValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrpNmValue.ForeColor = System.Drawing.Color.Black
        Me.lblGrpNmValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblGrpNmValue.Location = New System.Drawing.Point(52, 176)
        Me.lblGrpNmValue.Size = New System.Drawing.Size(64, 16)
        '
        'lblGrpNa
        '
        Me.lblGrpNa.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrpNa.Location = New System.Drawing.Point(120, 176)
        Me.lblGrpNa.Size = New System.Drawing.Size(44, 16)
        Me.lblGrpNa.Text = "GrpNo:"
        Me.lblGrpNa.TextAlignment = RENBEBEX.Classes.Controls.ContentAlignmentExt.MiddleRight
        '
        'lblGrpNm
        '
        Me.lblGrpNm.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblGrpNm.Location = New System.Drawing.Point(4, 176)
        Me.lblGrpNm.Size = New System.Drawing.Size(48, 16)
        Me.lblGrpNm.Text = "GrpNm:"
        '
        'lblExpireValue
        '
        Me.lblExpireValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExpireValue.ForeColor = System.Drawing.Color.Black
        Me.lblExpireValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblExpireValue.Location = New System.Drawing.Point(52, 216)
        Me.lblExpireValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblStartValue
        '
        Me.lblStartValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStartValue.ForeColor = System.Drawing.Color.Black
        Me.lblStartValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblStartValue.Location = New System.Drawing.Point(52, 196)
        Me.lblStartValue.Size = New System.Drawing.Size(184, 16)
        '
        'lblExpire
        '
        Me.lblExpire.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblExpire.Location = New System.Drawing.Point(4, 216)
        Me.lblExpire.Size = New System.Drawing.Size(48, 16)
        Me.lblExpire.Text = "Expires:"
        '
        'lblStart
        '
        Me.lblStart.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblStart.Location = New System.Drawing.Point(4, 196)
        Me.lblStart.Size = New System.Drawing.Size(48, 16)
        Me.lblStart.Text = "Start:"
        '
        'btnBack
        '
        Me.btnBack.BackColor = System.Drawing.SystemColors.Control
        Me.btnBack.BackColorDisabled = System.Drawing.SystemColors.Control
        Me.btnBack.Location = New System.Drawing.Point(4, 244)
        Me.btnBack.Size = New System.Drawing.Size(52, 20)
        Me.btnBack.Text = "Back"
        '
        'lblPBMValue
        '
        Me.lblPBMValue.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPBMValue.ForeColor = System.Drawing.Color.Black
        Me.lblPBMValue.TextOverflowStyle = RENBEBEX.Classes.Controls.TextOverflowStyles.Ellipsis
        Me.lblPBMValue.Location = New System.Drawing.Point(64, 76)
        Me.lblPBMValue.Size = New System.Drawing.Size(172, 16)
        '
        'lblPBM
        '
        Me.lblPBM.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblPBM.Location = New System.Drawing.Point(4, 76)
        Me.lblPBM.Size = New System.Drawing.Size(60, 16)
        Me.lblPBM.Text = "PBM/PDP:"
        '
        'frmInsuranceDetail
        '
        Me.ClientSize = New System.Drawing.Size(240, 267)
        Me.Controls.Add(Me.lblPBMValue)
        Me.Controls.Add(Me.lblPBM)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.lblExpireValue)
        Me.Controls.Add(Me.lblStartValue)
        Me.Controls.Add(Me.lblExpire)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.lblGrpNoValue)
        Me.Controls.Add(Me.lblGrpNmValue)
        Me.Controls.Add(Me.lblGrpNa)
        Me.Controls.Add(Me.lblGrpNm)
        Me.Controls.Add(Me.lblRelatnValue)
        Me.Controls.Add(Me.lblRelatn)
        Me.Controls.Add(Me.lblNumValue)
        Me.Controls.Add(Me.lblPlanValue)
        Me.Controls.Add(Me.lblNum)
        Me.Controls.Add(Me.lblPlan)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.ResidentBar)
        Me.Controls.Add(Me.lblNameValue)
        Me.Controls.Add(Me.lblInsIDValue)
        Me.Controls.Add(Me.lblTypeValue)
        Me.Controls.Add(Me.lblCarrierValue)
        Me.Controls.Add(Me.lblOrderValue)
        Me.Controls.Add(Me.lblInsID)
        Me.Controls.Add(Me.lblCarrier)
        Me.Controls.Add(Me.lblType)
        Me.Controls.Add(Me.lblOrder)
        Me.Text = "Insurance"

    End Sub

End Class
