<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class GrowingSeasonDetailView
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Navigator_Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkDeactivate = New System.Windows.Forms.CheckBox()
        Me.bsGrowingSeason = New System.Windows.Forms.BindingSource(Me.components)
        Me.dtSeasonStart = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        Me.lblSeasonStart = New System.Windows.Forms.Label()
        Me.dtSeasonEnd = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        Me.lblSeasonEnds = New System.Windows.Forms.Label()
        Me.txtNoofBooks = New System.Windows.Forms.TextBox()
        Me.lblNoOfBooks = New System.Windows.Forms.Label()
        Me.txtredemptionRate = New System.Windows.Forms.TextBox()
        Me.lblRedemptionrate = New System.Windows.Forms.Label()
        Me.txtBudgetAmount = New System.Windows.Forms.TextBox()
        Me.lblBudgetAmount = New System.Windows.Forms.Label()
        Me.txtNoofchecks = New System.Windows.Forms.TextBox()
        Me.lblNoofChecks = New System.Windows.Forms.Label()
        Me.txtRefusalRate = New System.Windows.Forms.TextBox()
        Me.lblRefusalrate = New System.Windows.Forms.Label()
        Me.txtPricepercheck = New System.Windows.Forms.TextBox()
        Me.lblpricepercheck = New System.Windows.Forms.Label()
        Me.extBase = New TALMEBEX.Infrastructure.Control.WICExtender()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'baseNavigatorUserControl
        '
        Me.baseNavigatorUserControl.BindingSource = Me.bsGrowingSeason
        Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorAddIsUsed = True
        Me.baseNavigatorUserControl.NavigatorDeleteIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorDeleteIsUsed = True
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorEditIsUsed = True
        Me.baseNavigatorUserControl.NavigatorLabelText = "Growing Season "
        '
        'lblmodifiedDate
        '
        Me.lblmodifiedDate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "LocalModifiedDate", True))
        Me.extBase.SetRequired(Me.lblmodifiedDate, False)
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "ModifiedUserName", True))
        Me.extBase.SetRequired(Me.lblModifiedUser, False)
        '
        'txtFocus
        '
        Me.extBase.SetCanBeNegative(Me.txtFocus, False)
        Me.extBase.SetIntegerLength(Me.txtFocus, CType(0, Byte))
        Me.extBase.SetValueType(Me.txtFocus, TALMEBEX.Infrastructure.Control.AcceptedType.Text)
        '
        'chkDeactivate
        '
        Me.chkDeactivate.AutoSize = True
        Me.chkDeactivate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Deactivate", True))
        Me.chkDeactivate.Location = New System.Drawing.Point(662, 66)
        Me.chkDeactivate.Name = "chkDeactivate"
        Me.chkDeactivate.Size = New System.Drawing.Size(78, 17)
        Me.chkDeactivate.TabIndex = 402
        Me.chkDeactivate.Text = "Deactivate"
        Me.chkDeactivate.UseVisualStyleBackColor = True
        '
        'bsGrowingSeason
        '
        Me.bsGrowingSeason.AllowNew = False
        Me.bsGrowingSeason.DataMember = "cFMGrowingSeasonList"
        '
        'dtSeasonStart
        '
        Me.dtSeasonStart.CalendarForeColor = System.Drawing.Color.Black
        Me.dtSeasonStart.CalendarMonthBackground = System.Drawing.Color.FloralWhite
        Me.dtSeasonStart.CanBeNull = False
        Me.dtSeasonStart.CustomFormat = "MM/dd/yyyy"
        Me.dtSeasonStart.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Offset", Me.bsGrowingSeason, "SeasonStartDt", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.dtSeasonStart.IncompleteDate = False
        Me.dtSeasonStart.Location = New System.Drawing.Point(164, 110)
        Me.dtSeasonStart.Name = "dtSeasonStart"
        Me.dtSeasonStart.ReadOnly = False
        Me.dtSeasonStart.Size = New System.Drawing.Size(100, 20)
        Me.dtSeasonStart.SuppressValidation = False
        Me.dtSeasonStart.TabIndex = 414
        Me.dtSeasonStart.UseUTC = False
        Me.dtSeasonStart.UsingShortDate = False
        Me.dtSeasonStart.Value = New Date(2008, 10, 30, 20, 48, 0, 0)
        Me.dtSeasonStart.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.OffSet
        Me.dtSeasonStart.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.DateOnly
        '
        'lblSeasonStart
        '
        Me.lblSeasonStart.ForeColor = System.Drawing.Color.Red
        Me.lblSeasonStart.Location = New System.Drawing.Point(67, 113)
        Me.lblSeasonStart.Name = "lblSeasonStart"
        Me.extBase.SetRequired(Me.lblSeasonStart, True)
        Me.lblSeasonStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeasonStart.Size = New System.Drawing.Size(96, 13)
        Me.lblSeasonStart.TabIndex = 413
        Me.lblSeasonStart.Text = "*Season Starts"
        Me.lblSeasonStart.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'dtSeasonEnd
        '
        Me.dtSeasonEnd.CalendarForeColor = System.Drawing.Color.Black
        Me.dtSeasonEnd.CalendarMonthBackground = System.Drawing.Color.FloralWhite
        Me.dtSeasonEnd.CanBeNull = False
        Me.dtSeasonEnd.CustomFormat = "MM/dd/yyyy"
        Me.dtSeasonEnd.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Offset", Me.bsGrowingSeason, "SeasonEndDt", True, System.Windows.Forms.DataSourceUpdateMode.Never))
        Me.dtSeasonEnd.IncompleteDate = False
        Me.dtSeasonEnd.Location = New System.Drawing.Point(413, 110)
        Me.dtSeasonEnd.Name = "dtSeasonEnd"
        Me.dtSeasonEnd.ReadOnly = False
        Me.dtSeasonEnd.Size = New System.Drawing.Size(100, 20)
        Me.dtSeasonEnd.SuppressValidation = False
        Me.dtSeasonEnd.TabIndex = 418
        Me.dtSeasonEnd.UseUTC = False
        Me.dtSeasonEnd.UsingShortDate = False
        Me.dtSeasonEnd.Value = New Date(2008, 10, 30, 20, 48, 0, 0)
        Me.dtSeasonEnd.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.OffSet
        Me.dtSeasonEnd.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.DateOnly
        '
        'lblSeasonEnds
        '
        Me.lblSeasonEnds.ForeColor = System.Drawing.Color.Red
        Me.lblSeasonEnds.Location = New System.Drawing.Point(321, 113)
        Me.lblSeasonEnds.Name = "lblSeasonEnds"
        Me.extBase.SetRequired(Me.lblSeasonEnds, True)
        Me.lblSeasonEnds.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSeasonEnds.Size = New System.Drawing.Size(91, 13)
        Me.lblSeasonEnds.TabIndex = 415
        Me.lblSeasonEnds.Text = "*Season Ends"
        Me.lblSeasonEnds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNoofBooks
        '
        Me.extBase.SetCanBeNegative(Me.txtNoofBooks, False)
        Me.txtNoofBooks.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "NumberofBooks", True))
        Me.extBase.SetIntegerLength(Me.txtNoofBooks, CType(3, Byte))
        Me.txtNoofBooks.Location = New System.Drawing.Point(164, 144)
        Me.txtNoofBooks.MaxLength = 3
        Me.txtNoofBooks.Name = "txtNoofBooks"
        Me.txtNoofBooks.Size = New System.Drawing.Size(100, 20)
        Me.txtNoofBooks.TabIndex = 415
        Me.extBase.SetValueType(Me.txtNoofBooks, TALMEBEX.Infrastructure.Control.AcceptedType.Integer)
        '
        'lblNoOfBooks
        '
        Me.lblNoOfBooks.ForeColor = System.Drawing.Color.Red
        Me.lblNoOfBooks.Location = New System.Drawing.Point(13, 147)
        Me.lblNoOfBooks.Name = "lblNoOfBooks"
        Me.extBase.SetRequired(Me.lblNoOfBooks, True)
        Me.lblNoOfBooks.Size = New System.Drawing.Size(150, 13)
        Me.lblNoOfBooks.TabIndex = 417
        Me.lblNoOfBooks.Text = "*Number of Books in Box"
        Me.lblNoOfBooks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtredemptionRate
        '
        Me.extBase.SetCanBeNegative(Me.txtredemptionRate, False)
        Me.txtredemptionRate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "RedemptionPercent", True))
        Me.extBase.SetIntegerLength(Me.txtredemptionRate, CType(3, Byte))
        Me.txtredemptionRate.Location = New System.Drawing.Point(413, 144)
        Me.txtredemptionRate.MaxLength = 6
        Me.txtredemptionRate.Name = "txtredemptionRate"
        Me.txtredemptionRate.Size = New System.Drawing.Size(100, 20)
        Me.txtredemptionRate.TabIndex = 419
        Me.extBase.SetValueType(Me.txtredemptionRate, TALMEBEX.Infrastructure.Control.AcceptedType.Number)
        '
        'lblRedemptionrate
        '
        Me.lblRedemptionrate.Location = New System.Drawing.Point(308, 147)
        Me.lblRedemptionrate.Name = "lblRedemptionrate"
        Me.extBase.SetRequired(Me.lblRedemptionrate, False)
        Me.lblRedemptionrate.Size = New System.Drawing.Size(104, 13)
        Me.lblRedemptionrate.TabIndex = 419
        Me.lblRedemptionrate.Text = "Redemption Rate"
        Me.lblRedemptionrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBudgetAmount
        '
        Me.extBase.SetCanBeNegative(Me.txtBudgetAmount, False)
        Me.txtBudgetAmount.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "BudgetAmt", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "$##,###,##0.00"))
        Me.extBase.SetIntegerLength(Me.txtBudgetAmount, CType(8, Byte))
        Me.txtBudgetAmount.Location = New System.Drawing.Point(413, 174)
        Me.txtBudgetAmount.MaxLength = 11
        Me.txtBudgetAmount.Name = "txtBudgetAmount"
        Me.txtBudgetAmount.Size = New System.Drawing.Size(100, 20)
        Me.txtBudgetAmount.TabIndex = 420
        Me.extBase.SetValueType(Me.txtBudgetAmount, TALMEBEX.Infrastructure.Control.AcceptedType.Number)
        '
        'lblBudgetAmount
        '
        Me.lblBudgetAmount.Location = New System.Drawing.Point(318, 178)
        Me.lblBudgetAmount.Name = "lblBudgetAmount"
        Me.extBase.SetRequired(Me.lblBudgetAmount, False)
        Me.lblBudgetAmount.Size = New System.Drawing.Size(94, 13)
        Me.lblBudgetAmount.TabIndex = 423
        Me.lblBudgetAmount.Text = "Budget Amount"
        Me.lblBudgetAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNoofchecks
        '
        Me.extBase.SetCanBeNegative(Me.txtNoofchecks, False)
        Me.txtNoofchecks.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "NumberofChecks", True))
        Me.extBase.SetIntegerLength(Me.txtNoofchecks, CType(2, Byte))
        Me.txtNoofchecks.Location = New System.Drawing.Point(164, 174)
        Me.txtNoofchecks.MaxLength = 2
        Me.txtNoofchecks.Name = "txtNoofchecks"
        Me.txtNoofchecks.Size = New System.Drawing.Size(100, 20)
        Me.txtNoofchecks.TabIndex = 416
        Me.extBase.SetValueType(Me.txtNoofchecks, TALMEBEX.Infrastructure.Control.AcceptedType.Integer)
        '
        'lblNoofChecks
        '
        Me.lblNoofChecks.ForeColor = System.Drawing.Color.Red
        Me.lblNoofChecks.Location = New System.Drawing.Point(12, 177)
        Me.lblNoofChecks.Name = "lblNoofChecks"
        Me.extBase.SetRequired(Me.lblNoofChecks, True)
        Me.lblNoofChecks.Size = New System.Drawing.Size(151, 13)
        Me.lblNoofChecks.TabIndex = 421
        Me.lblNoofChecks.Text = "*Number of Checks in Book"
        Me.lblNoofChecks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRefusalRate
        '
        Me.extBase.SetCanBeNegative(Me.txtRefusalRate, False)
        Me.txtRefusalRate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "DeclinePercent", True))
        Me.extBase.SetIntegerLength(Me.txtRefusalRate, CType(3, Byte))
        Me.txtRefusalRate.Location = New System.Drawing.Point(413, 203)
        Me.txtRefusalRate.MaxLength = 6
        Me.txtRefusalRate.Name = "txtRefusalRate"
        Me.txtRefusalRate.Size = New System.Drawing.Size(100, 20)
        Me.txtRefusalRate.TabIndex = 421
        Me.extBase.SetValueType(Me.txtRefusalRate, TALMEBEX.Infrastructure.Control.AcceptedType.Number)
        '
        'lblRefusalrate
        '
        Me.lblRefusalrate.Location = New System.Drawing.Point(315, 207)
        Me.lblRefusalrate.Name = "lblRefusalrate"
        Me.extBase.SetRequired(Me.lblRefusalrate, False)
        Me.lblRefusalrate.Size = New System.Drawing.Size(97, 13)
        Me.lblRefusalrate.TabIndex = 427
        Me.lblRefusalrate.Text = "Refusal Rate"
        Me.lblRefusalrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPricepercheck
        '
        Me.extBase.SetCanBeNegative(Me.txtPricepercheck, False)
        Me.txtPricepercheck.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "PricePerCheck", True, System.Windows.Forms.DataSourceUpdateMode.OnValidation, Nothing, "$##0.00"))
        Me.extBase.SetIntegerLength(Me.txtPricepercheck, CType(3, Byte))
        Me.txtPricepercheck.Location = New System.Drawing.Point(164, 203)
        Me.txtPricepercheck.MaxLength = 6
        Me.txtPricepercheck.Name = "txtPricepercheck"
        Me.txtPricepercheck.Size = New System.Drawing.Size(100, 20)
        Me.txtPricepercheck.TabIndex = 417
        Me.extBase.SetValueType(Me.txtPricepercheck, TALMEBEX.Infrastructure.Control.AcceptedType.Number)
        '
        'lblpricepercheck
        '
        Me.lblpricepercheck.ForeColor = System.Drawing.Color.Red
        Me.lblpricepercheck.Location = New System.Drawing.Point(36, 207)
        Me.lblpricepercheck.Name = "lblpricepercheck"
        Me.extBase.SetRequired(Me.lblpricepercheck, True)
        Me.lblpricepercheck.Size = New System.Drawing.Size(127, 13)
        Me.lblpricepercheck.TabIndex = 425
        Me.lblpricepercheck.Text = "*Price Per Check"
        Me.lblpricepercheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(519, 148)
        Me.Label1.Name = "Label1"
        Me.extBase.SetRequired(Me.Label1, False)
        Me.Label1.Size = New System.Drawing.Size(18, 13)
        Me.Label1.TabIndex = 429
        Me.Label1.Text = "%"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(519, 207)
        Me.Label2.Name = "Label2"
        Me.extBase.SetRequired(Me.Label2, False)
        Me.Label2.Size = New System.Drawing.Size(18, 13)
        Me.Label2.TabIndex = 430
        Me.Label2.Text = "%"
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'GrowingSeasonDetailView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtRefusalRate)
        Me.Controls.Add(Me.lblRefusalrate)
        Me.Controls.Add(Me.txtPricepercheck)
        Me.Controls.Add(Me.lblpricepercheck)
        Me.Controls.Add(Me.txtBudgetAmount)
        Me.Controls.Add(Me.lblBudgetAmount)
        Me.Controls.Add(Me.txtNoofchecks)
        Me.Controls.Add(Me.lblNoofChecks)
        Me.Controls.Add(Me.txtredemptionRate)
        Me.Controls.Add(Me.lblRedemptionrate)
        Me.Controls.Add(Me.txtNoofBooks)
        Me.Controls.Add(Me.lblNoOfBooks)
        Me.Controls.Add(Me.dtSeasonEnd)
        Me.Controls.Add(Me.lblSeasonEnds)
        Me.Controls.Add(Me.dtSeasonStart)
        Me.Controls.Add(Me.lblSeasonStart)
        Me.Controls.Add(Me.chkDeactivate)
        Me.HeaderText = "Growing Season Detail"
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/Clinic_Services_Panels/Growing_Season_Detail_Panel.h" & _
                "tm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "GrowingSeasonDetailView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.baseNavigatorUserControl, 0)
        Me.Controls.SetChildIndex(Me.chkDeactivate, 0)
        Me.Controls.SetChildIndex(Me.lblSeasonStart, 0)
        Me.Controls.SetChildIndex(Me.dtSeasonStart, 0)
        Me.Controls.SetChildIndex(Me.lblSeasonEnds, 0)
        Me.Controls.SetChildIndex(Me.dtSeasonEnd, 0)
        Me.Controls.SetChildIndex(Me.lblNoOfBooks, 0)
        Me.Controls.SetChildIndex(Me.txtNoofBooks, 0)
        Me.Controls.SetChildIndex(Me.lblRedemptionrate, 0)
        Me.Controls.SetChildIndex(Me.txtredemptionRate, 0)
        Me.Controls.SetChildIndex(Me.lblNoofChecks, 0)
        Me.Controls.SetChildIndex(Me.txtNoofchecks, 0)
        Me.Controls.SetChildIndex(Me.lblBudgetAmount, 0)
        Me.Controls.SetChildIndex(Me.txtBudgetAmount, 0)
        Me.Controls.SetChildIndex(Me.lblpricepercheck, 0)
        Me.Controls.SetChildIndex(Me.txtPricepercheck, 0)
        Me.Controls.SetChildIndex(Me.lblRefusalrate, 0)
        Me.Controls.SetChildIndex(Me.txtRefusalRate, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkDeactivate As System.Windows.Forms.CheckBox
    Friend WithEvents dtSeasonStart As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents lblSeasonStart As System.Windows.Forms.Label
    Friend WithEvents dtSeasonEnd As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents lblSeasonEnds As System.Windows.Forms.Label
    Friend WithEvents txtNoofBooks As System.Windows.Forms.TextBox
    Friend WithEvents lblNoOfBooks As System.Windows.Forms.Label
    Friend WithEvents txtredemptionRate As System.Windows.Forms.TextBox
    Friend WithEvents lblRedemptionrate As System.Windows.Forms.Label
    Friend WithEvents txtBudgetAmount As System.Windows.Forms.TextBox
    Friend WithEvents lblBudgetAmount As System.Windows.Forms.Label
    Friend WithEvents txtNoofchecks As System.Windows.Forms.TextBox
    Friend WithEvents lblNoofChecks As System.Windows.Forms.Label
    Friend WithEvents txtRefusalRate As System.Windows.Forms.TextBox
    Friend WithEvents lblRefusalrate As System.Windows.Forms.Label
    Friend WithEvents txtPricepercheck As System.Windows.Forms.TextBox
    Friend WithEvents lblpricepercheck As System.Windows.Forms.Label
    Friend WithEvents extBase As TALMEBEX.Infrastructure.Control.WICExtender
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bsGrowingSeason As System.Windows.Forms.BindingSource
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
End Class
