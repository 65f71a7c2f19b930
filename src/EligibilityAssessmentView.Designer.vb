<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EligibilityAssessmentView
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
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.grpPartCategories = New System.Windows.Forms.GroupBox
        Me.chkChild48to60 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.bsGrowingSeason = New System.Windows.Forms.BindingSource(Me.components)
        Me.chkChild36to47 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkChild24to35 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkChild18to23 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.ChkInfant9to11 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.ChkInfant6to8 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.ChkChild12to17 = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkNonBfeeding = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkBfeeding = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkPregnant = New TALMEBEX.Infrastructure.Control.ToggleCheckBox
        Me.chkCounties = New TALMEBEX.Infrastructure.Control.WICCheckedListBox
        Me.lblCountiesSelected = New System.Windows.Forms.Label
        Me.grpAssessmentResult = New System.Windows.Forms.GroupBox
        Me.grdFMLACount = New TALMEBEX.Infrastructure.Control.WICDataGridView
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EligPartDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsFMCountLA = New System.Windows.Forms.BindingSource(Me.components)
        Me.grdFM = New TALMEBEX.Infrastructure.Control.WICDataGridView
        Me.bsFMCount = New System.Windows.Forms.BindingSource(Me.components)
        Me.lblEstimatedAmount = New System.Windows.Forms.Label
        Me.lblProcessDate = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.lblNoOfParticipants = New System.Windows.Forms.Label
        Me.lblAssessmentDate = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.label1 = New System.Windows.Forms.Label
        Me.btnAssessEligibility = New System.Windows.Forms.Button
        Me.btnPrintAssessment = New System.Windows.Forms.Button
        Me.btnAssignParticipant = New System.Windows.Forms.Button
        Me.lblMessage = New System.Windows.Forms.Label
        Me.bsFMGrowingCounty = New System.Windows.Forms.BindingSource(Me.components)
        Me.hpHelp = New System.Windows.Forms.HelpProvider
        Me.CountynameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LaClinicIdDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PregnantDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BfDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NotBfDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.child48to60 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Child36to47 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Child24to35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Child18to23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Child12to17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.I9to12DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.I6to8DataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FfclinicDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.FflocalagencyDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grpPartCategories.SuspendLayout()
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpAssessmentResult.SuspendLayout()
        CType(Me.grdFMLACount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMCountLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMGrowingCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'baseNavigatorUserControl
        '
        Me.baseNavigatorUserControl.NavigatorAddIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorAddIsUsed = True
        Me.baseNavigatorUserControl.NavigatorDeleteIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorDeleteIsUsed = True
        Me.baseNavigatorUserControl.NavigatorEditIsEnabled = False
        Me.baseNavigatorUserControl.NavigatorEditIsUsed = True
        Me.baseNavigatorUserControl.NavigatorLabelText = "Growing Season"
        '
        'lblmodifiedDate
        '
        Me.lblmodifiedDate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "LocalModifiedDate", True))
        Me.lblmodifiedDate.UseMnemonic = False
        '
        'lblModifiedUser
        '
        Me.lblModifiedUser.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "ModifiedUserName", True))
        Me.lblModifiedUser.UseMnemonic = False
        '
        'grpPartCategories
        '
        Me.grpPartCategories.Controls.Add(Me.chkChild48to60)
        Me.grpPartCategories.Controls.Add(Me.chkChild36to47)
        Me.grpPartCategories.Controls.Add(Me.chkChild24to35)
        Me.grpPartCategories.Controls.Add(Me.chkChild18to23)
        Me.grpPartCategories.Controls.Add(Me.ChkInfant9to11)
        Me.grpPartCategories.Controls.Add(Me.ChkInfant6to8)
        Me.grpPartCategories.Controls.Add(Me.ChkChild12to17)
        Me.grpPartCategories.Controls.Add(Me.chkNonBfeeding)
        Me.grpPartCategories.Controls.Add(Me.chkBfeeding)
        Me.grpPartCategories.Controls.Add(Me.chkPregnant)
        Me.grpPartCategories.Location = New System.Drawing.Point(132, 77)
        Me.grpPartCategories.Name = "grpPartCategories"
        Me.grpPartCategories.Size = New System.Drawing.Size(264, 213)
        Me.grpPartCategories.TabIndex = 402
        Me.grpPartCategories.TabStop = False
        Me.grpPartCategories.Text = "Participant Categories"
        '
        'chkChild48to60
        '
        Me.chkChild48to60.ActiveControl = False
        Me.chkChild48to60.AllowNull = False
        Me.chkChild48to60.AutoSize = True
        Me.chkChild48to60.ChildControl = Nothing
        Me.chkChild48to60.ControlName = Nothing
        Me.chkChild48to60.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Child_48to60In", True))
        Me.chkChild48to60.IsReadOnly = False
        Me.chkChild48to60.Location = New System.Drawing.Point(22, 75)
        Me.chkChild48to60.Name = "chkChild48to60"
        Me.chkChild48to60.ReadOnly = False
        Me.chkChild48to60.Reverse = False
        Me.chkChild48to60.Size = New System.Drawing.Size(123, 17)
        Me.chkChild48to60.TabIndex = 9
        Me.chkChild48to60.Text = "Child (48-60 Months)"
        Me.chkChild48to60.UseVisualStyleBackColor = True
        '
        'bsGrowingSeason
        '
        Me.bsGrowingSeason.AllowNew = False
        Me.bsGrowingSeason.DataMember = "cFMGrowingSeasonList"
        '
        'chkChild36to47
        '
        Me.chkChild36to47.ActiveControl = False
        Me.chkChild36to47.AllowNull = False
        Me.chkChild36to47.AutoSize = True
        Me.chkChild36to47.ChildControl = Nothing
        Me.chkChild36to47.ControlName = Nothing
        Me.chkChild36to47.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Child_36to47In", True))
        Me.chkChild36to47.IsReadOnly = False
        Me.chkChild36to47.Location = New System.Drawing.Point(22, 93)
        Me.chkChild36to47.Name = "chkChild36to47"
        Me.chkChild36to47.ReadOnly = False
        Me.chkChild36to47.Reverse = False
        Me.chkChild36to47.Size = New System.Drawing.Size(123, 17)
        Me.chkChild36to47.TabIndex = 8
        Me.chkChild36to47.Text = "Child (36-47 Months)"
        Me.chkChild36to47.UseVisualStyleBackColor = True
        '
        'chkChild24to35
        '
        Me.chkChild24to35.ActiveControl = False
        Me.chkChild24to35.AllowNull = False
        Me.chkChild24to35.AutoSize = True
        Me.chkChild24to35.ChildControl = Nothing
        Me.chkChild24to35.ControlName = Nothing
        Me.chkChild24to35.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Child_24to35In", True))
        Me.chkChild24to35.IsReadOnly = False
        Me.chkChild24to35.Location = New System.Drawing.Point(22, 111)
        Me.chkChild24to35.Name = "chkChild24to35"
        Me.chkChild24to35.ReadOnly = False
        Me.chkChild24to35.Reverse = False
        Me.chkChild24to35.Size = New System.Drawing.Size(123, 17)
        Me.chkChild24to35.TabIndex = 7
        Me.chkChild24to35.Text = "Child (24-35 Months)"
        Me.chkChild24to35.UseVisualStyleBackColor = True
        '
        'chkChild18to23
        '
        Me.chkChild18to23.ActiveControl = False
        Me.chkChild18to23.AllowNull = False
        Me.chkChild18to23.AutoSize = True
        Me.chkChild18to23.ChildControl = Nothing
        Me.chkChild18to23.ControlName = Nothing
        Me.chkChild18to23.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Child_18to23In", True))
        Me.chkChild18to23.IsReadOnly = False
        Me.chkChild18to23.Location = New System.Drawing.Point(22, 129)
        Me.chkChild18to23.Name = "chkChild18to23"
        Me.chkChild18to23.ReadOnly = False
        Me.chkChild18to23.Reverse = False
        Me.chkChild18to23.Size = New System.Drawing.Size(123, 17)
        Me.chkChild18to23.TabIndex = 6
        Me.chkChild18to23.Text = "Child (18-23 Months)"
        Me.chkChild18to23.UseVisualStyleBackColor = True
        '
        'ChkInfant9to11
        '
        Me.ChkInfant9to11.ActiveControl = False
        Me.ChkInfant9to11.AllowNull = False
        Me.ChkInfant9to11.AutoSize = True
        Me.ChkInfant9to11.ChildControl = Nothing
        Me.ChkInfant9to11.ControlName = Nothing
        Me.ChkInfant9to11.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Infant_9to11In", True))
        Me.ChkInfant9to11.IsReadOnly = False
        Me.ChkInfant9to11.Location = New System.Drawing.Point(22, 165)
        Me.ChkInfant9to11.Name = "ChkInfant9to11"
        Me.ChkInfant9to11.ReadOnly = False
        Me.ChkInfant9to11.Reverse = False
        Me.ChkInfant9to11.Size = New System.Drawing.Size(121, 17)
        Me.ChkInfant9to11.TabIndex = 5
        Me.ChkInfant9to11.Text = "Infant (9-11 Months)"
        Me.ChkInfant9to11.UseVisualStyleBackColor = True
        '
        'ChkInfant6to8
        '
        Me.ChkInfant6to8.ActiveControl = False
        Me.ChkInfant6to8.AllowNull = False
        Me.ChkInfant6to8.AutoSize = True
        Me.ChkInfant6to8.ChildControl = Nothing
        Me.ChkInfant6to8.ControlName = Nothing
        Me.ChkInfant6to8.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Infant_6to8In", True))
        Me.ChkInfant6to8.IsReadOnly = False
        Me.ChkInfant6to8.Location = New System.Drawing.Point(22, 183)
        Me.ChkInfant6to8.Name = "ChkInfant6to8"
        Me.ChkInfant6to8.ReadOnly = False
        Me.ChkInfant6to8.Reverse = False
        Me.ChkInfant6to8.Size = New System.Drawing.Size(115, 17)
        Me.ChkInfant6to8.TabIndex = 4
        Me.ChkInfant6to8.Text = "Infant (6-8 Months)"
        Me.ChkInfant6to8.UseVisualStyleBackColor = True
        '
        'ChkChild12to17
        '
        Me.ChkChild12to17.ActiveControl = False
        Me.ChkChild12to17.AllowNull = False
        Me.ChkChild12to17.AutoSize = True
        Me.ChkChild12to17.ChildControl = Nothing
        Me.ChkChild12to17.ControlName = Nothing
        Me.ChkChild12to17.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "Child_12to17In", True))
        Me.ChkChild12to17.IsReadOnly = False
        Me.ChkChild12to17.Location = New System.Drawing.Point(22, 147)
        Me.ChkChild12to17.Name = "ChkChild12to17"
        Me.ChkChild12to17.ReadOnly = False
        Me.ChkChild12to17.Reverse = False
        Me.ChkChild12to17.Size = New System.Drawing.Size(123, 17)
        Me.ChkChild12to17.TabIndex = 3
        Me.ChkChild12to17.Text = "Child (12-17 Months)"
        Me.ChkChild12to17.UseVisualStyleBackColor = True
        '
        'chkNonBfeeding
        '
        Me.chkNonBfeeding.ActiveControl = False
        Me.chkNonBfeeding.AllowNull = False
        Me.chkNonBfeeding.ChildControl = Nothing
        Me.chkNonBfeeding.ControlName = Nothing
        Me.chkNonBfeeding.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "NotBreastfeedingIn", True))
        Me.chkNonBfeeding.IsReadOnly = False
        Me.chkNonBfeeding.Location = New System.Drawing.Point(22, 57)
        Me.chkNonBfeeding.Name = "chkNonBfeeding"
        Me.chkNonBfeeding.ReadOnly = False
        Me.chkNonBfeeding.Reverse = False
        Me.chkNonBfeeding.Size = New System.Drawing.Size(113, 17)
        Me.chkNonBfeeding.TabIndex = 2
        Me.chkNonBfeeding.Text = "Not Breastfeeding"
        Me.chkNonBfeeding.UseVisualStyleBackColor = True
        '
        'chkBfeeding
        '
        Me.chkBfeeding.ActiveControl = False
        Me.chkBfeeding.AllowNull = False
        Me.chkBfeeding.AutoSize = True
        Me.chkBfeeding.ChildControl = Nothing
        Me.chkBfeeding.ControlName = Nothing
        Me.chkBfeeding.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "BreastfeedingIn", True))
        Me.chkBfeeding.IsReadOnly = False
        Me.chkBfeeding.Location = New System.Drawing.Point(22, 39)
        Me.chkBfeeding.Name = "chkBfeeding"
        Me.chkBfeeding.ReadOnly = False
        Me.chkBfeeding.Reverse = False
        Me.chkBfeeding.Size = New System.Drawing.Size(91, 17)
        Me.chkBfeeding.TabIndex = 1
        Me.chkBfeeding.Text = "Breastfeeding"
        Me.chkBfeeding.UseVisualStyleBackColor = True
        '
        'chkPregnant
        '
        Me.chkPregnant.ActiveControl = False
        Me.chkPregnant.AllowNull = False
        Me.chkPregnant.AutoSize = True
        Me.chkPregnant.ChildControl = Nothing
        Me.chkPregnant.ControlName = Nothing
        Me.chkPregnant.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Checked", Me.bsGrowingSeason, "PregnantIn", True))
        Me.chkPregnant.IsReadOnly = False
        Me.chkPregnant.Location = New System.Drawing.Point(22, 21)
        Me.chkPregnant.Name = "chkPregnant"
        Me.chkPregnant.ReadOnly = False
        Me.chkPregnant.Reverse = False
        Me.chkPregnant.Size = New System.Drawing.Size(69, 17)
        Me.chkPregnant.TabIndex = 0
        Me.chkPregnant.Text = "Pregnant"
        Me.chkPregnant.UseVisualStyleBackColor = True
        '
        'chkCounties
        '
        Me.chkCounties.CheckedMember = Nothing
        Me.chkCounties.CheckOnClick = True
        Me.chkCounties.DisplayMember = Nothing
        Me.chkCounties.DisplayMemberOnSelected = Nothing
        Me.chkCounties.FormattingEnabled = True
        Me.chkCounties.Location = New System.Drawing.Point(411, 101)
        Me.chkCounties.Name = "chkCounties"
        Me.chkCounties.ReadOnly = False
        Me.chkCounties.Size = New System.Drawing.Size(377, 184)
        Me.chkCounties.TabIndex = 405
        Me.chkCounties.ValueMember = Nothing
        Me.chkCounties.ValueMemberOnSelected = Nothing
        '
        'lblCountiesSelected
        '
        Me.lblCountiesSelected.ForeColor = System.Drawing.Color.Black
        Me.lblCountiesSelected.Location = New System.Drawing.Point(411, 83)
        Me.lblCountiesSelected.Name = "lblCountiesSelected"
        Me.lblCountiesSelected.Size = New System.Drawing.Size(99, 13)
        Me.lblCountiesSelected.TabIndex = 406
        Me.lblCountiesSelected.Text = "Counties Selected"
        Me.lblCountiesSelected.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblCountiesSelected.UseMnemonic = False
        '
        'grpAssessmentResult
        '
        Me.grpAssessmentResult.Controls.Add(Me.grdFMLACount)
        Me.grpAssessmentResult.Controls.Add(Me.grdFM)
        Me.grpAssessmentResult.Controls.Add(Me.lblEstimatedAmount)
        Me.grpAssessmentResult.Controls.Add(Me.lblProcessDate)
        Me.grpAssessmentResult.Controls.Add(Me.Label6)
        Me.grpAssessmentResult.Controls.Add(Me.Label5)
        Me.grpAssessmentResult.Controls.Add(Me.lblNoOfParticipants)
        Me.grpAssessmentResult.Controls.Add(Me.lblAssessmentDate)
        Me.grpAssessmentResult.Controls.Add(Me.Label2)
        Me.grpAssessmentResult.Controls.Add(Me.label1)
        Me.grpAssessmentResult.Location = New System.Drawing.Point(132, 296)
        Me.grpAssessmentResult.Name = "grpAssessmentResult"
        Me.grpAssessmentResult.Size = New System.Drawing.Size(656, 111)
        Me.grpAssessmentResult.TabIndex = 407
        Me.grpAssessmentResult.TabStop = False
        Me.grpAssessmentResult.Text = "Assessment Result"
        '
        'grdFMLACount
        '
        Me.grdFMLACount.AddRowButton = Nothing
        Me.grdFMLACount.AllowUserToAddRows = False
        Me.grdFMLACount.AllowUserToDeleteRows = False
        Me.grdFMLACount.AllowUserToResizeRows = False
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFMLACount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdFMLACount.AutoGenerateColumns = False
        Me.grdFMLACount.BackgroundColor = System.Drawing.Color.White
        Me.grdFMLACount.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFMLACount.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
        Me.grdFMLACount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFMLACount.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.EligPartDataGridViewTextBoxColumn})
        Me.grdFMLACount.DataSource = Me.bsFMCountLA
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFMLACount.DefaultCellStyle = DataGridViewCellStyle13
        Me.grdFMLACount.EnableHeadersVisualStyles = False
        Me.grdFMLACount.Location = New System.Drawing.Point(-57, 98)
        Me.grdFMLACount.MultiSelect = False
        Me.grdFMLACount.Name = "grdFMLACount"
        Me.grdFMLACount.RemoveRowButton = Nothing
        Me.grdFMLACount.RowEditing = -1
        Me.grdFMLACount.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFMLACount.RowHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.grdFMLACount.RowHeadersWidth = 21
        Me.grdFMLACount.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle15.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFMLACount.RowsDefaultCellStyle = DataGridViewCellStyle15
        Me.grdFMLACount.RowValid = True
        Me.grdFMLACount.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdFMLACount.Size = New System.Drawing.Size(683, 32)
        Me.grdFMLACount.TabIndex = 412
        Me.grdFMLACount.Visible = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "LAName"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn1.HeaderText = "Agency Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 360
        '
        'EligPartDataGridViewTextBoxColumn
        '
        Me.EligPartDataGridViewTextBoxColumn.DataPropertyName = "EligPart"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Format = "###,##0"
        Me.EligPartDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle17
        Me.EligPartDataGridViewTextBoxColumn.HeaderText = "# Eligible Participants"
        Me.EligPartDataGridViewTextBoxColumn.Name = "EligPartDataGridViewTextBoxColumn"
        Me.EligPartDataGridViewTextBoxColumn.Width = 206
        '
        'bsFMCountLA
        '
        Me.bsFMCountLA.DataSource = GetType(TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.FMCountLA)
        '
        'grdFM
        '
        Me.grdFM.AddRowButton = Nothing
        Me.grdFM.AllowUserToAddRows = False
        Me.grdFM.AllowUserToDeleteRows = False
        Me.grdFM.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFM.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.grdFM.AutoGenerateColumns = False
        Me.grdFM.BackgroundColor = System.Drawing.Color.White
        Me.grdFM.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFM.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.grdFM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.CountynameDataGridViewTextBoxColumn, Me.LaClinicIdDataGridViewTextBoxColumn, Me.PregnantDataGridViewTextBoxColumn, Me.BfDataGridViewTextBoxColumn, Me.NotBfDataGridViewTextBoxColumn, Me.child48to60, Me.Child36to47, Me.Child24to35, Me.Child18to23, Me.Child12to17, Me.I9to12DataGridViewTextBoxColumn, Me.I6to8DataGridViewTextBoxColumn, Me.TotalDataGridViewTextBoxColumn, Me.FfclinicDataGridViewTextBoxColumn, Me.FflocalagencyDataGridViewTextBoxColumn})
        Me.grdFM.DataSource = Me.bsFMCount
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFM.DefaultCellStyle = DataGridViewCellStyle20
        Me.grdFM.EnableHeadersVisualStyles = False
        Me.grdFM.Location = New System.Drawing.Point(-113, 62)
        Me.grdFM.MultiSelect = False
        Me.grdFM.Name = "grdFM"
        Me.grdFM.RemoveRowButton = Nothing
        Me.grdFM.RowEditing = -1
        Me.grdFM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle21.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFM.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.grdFM.RowHeadersWidth = 21
        Me.grdFM.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle22.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFM.RowsDefaultCellStyle = DataGridViewCellStyle22
        Me.grdFM.RowValid = True
        Me.grdFM.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdFM.Size = New System.Drawing.Size(739, 76)
        Me.grdFM.TabIndex = 412
        Me.grdFM.Visible = False
        '
        'bsFMCount
        '
        Me.bsFMCount.DataSource = GetType(TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.FMCount)
        '
        'lblEstimatedAmount
        '
        Me.lblEstimatedAmount.AutoSize = True
        Me.lblEstimatedAmount.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "CalculatedEstimatedAmt", True, System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, Nothing, "$#,###,##0.00"))
        Me.lblEstimatedAmount.ForeColor = System.Drawing.Color.Black
        Me.lblEstimatedAmount.Location = New System.Drawing.Point(458, 63)
        Me.lblEstimatedAmount.Name = "lblEstimatedAmount"
        Me.lblEstimatedAmount.Size = New System.Drawing.Size(19, 13)
        Me.lblEstimatedAmount.TabIndex = 410
        Me.lblEstimatedAmount.Text = "XX"
        Me.lblEstimatedAmount.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEstimatedAmount.UseMnemonic = False
        '
        'lblProcessDate
        '
        Me.lblProcessDate.AutoSize = True
        Me.lblProcessDate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "ProcessDtString", True))
        Me.lblProcessDate.ForeColor = System.Drawing.Color.Black
        Me.lblProcessDate.Location = New System.Drawing.Point(458, 26)
        Me.lblProcessDate.Name = "lblProcessDate"
        Me.lblProcessDate.Size = New System.Drawing.Size(19, 13)
        Me.lblProcessDate.TabIndex = 409
        Me.lblProcessDate.Text = "XX"
        Me.lblProcessDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblProcessDate.UseMnemonic = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(355, 63)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(98, 13)
        Me.Label6.TabIndex = 408
        Me.Label6.Text = "Estimated Amount:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label6.UseMnemonic = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(379, 26)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 407
        Me.Label5.Text = "Process Date:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label5.UseMnemonic = False
        '
        'lblNoOfParticipants
        '
        Me.lblNoOfParticipants.AutoSize = True
        Me.lblNoOfParticipants.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "EstimatePartCountString", True))
        Me.lblNoOfParticipants.ForeColor = System.Drawing.Color.Black
        Me.lblNoOfParticipants.Location = New System.Drawing.Point(178, 63)
        Me.lblNoOfParticipants.Name = "lblNoOfParticipants"
        Me.lblNoOfParticipants.Size = New System.Drawing.Size(19, 13)
        Me.lblNoOfParticipants.TabIndex = 406
        Me.lblNoOfParticipants.Text = "XX"
        Me.lblNoOfParticipants.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblNoOfParticipants.UseMnemonic = False
        '
        'lblAssessmentDate
        '
        Me.lblAssessmentDate.AutoSize = True
        Me.lblAssessmentDate.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsGrowingSeason, "EstimateDtString", True))
        Me.lblAssessmentDate.ForeColor = System.Drawing.Color.Black
        Me.lblAssessmentDate.Location = New System.Drawing.Point(178, 26)
        Me.lblAssessmentDate.Name = "lblAssessmentDate"
        Me.lblAssessmentDate.Size = New System.Drawing.Size(19, 13)
        Me.lblAssessmentDate.TabIndex = 405
        Me.lblAssessmentDate.Text = "XX"
        Me.lblAssessmentDate.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAssessmentDate.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(17, 63)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 13)
        Me.Label2.TabIndex = 404
        Me.Label2.Text = "Number of Participants Eligible:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.Label2.UseMnemonic = False
        '
        'label1
        '
        Me.label1.AutoSize = True
        Me.label1.ForeColor = System.Drawing.Color.Black
        Me.label1.Location = New System.Drawing.Point(33, 26)
        Me.label1.Name = "label1"
        Me.label1.Size = New System.Drawing.Size(139, 13)
        Me.label1.TabIndex = 403
        Me.label1.Text = "Assessment Done On Date:"
        Me.label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.label1.UseMnemonic = False
        '
        'btnAssessEligibility
        '
        Me.btnAssessEligibility.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAssessEligibility.Location = New System.Drawing.Point(12, 78)
        Me.btnAssessEligibility.Name = "btnAssessEligibility"
        Me.btnAssessEligibility.Size = New System.Drawing.Size(114, 23)
        Me.btnAssessEligibility.TabIndex = 408
        Me.btnAssessEligibility.Text = "Assess E&ligibility"
        Me.btnAssessEligibility.UseVisualStyleBackColor = True
        '
        'btnPrintAssessment
        '
        Me.btnPrintAssessment.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnPrintAssessment.Location = New System.Drawing.Point(12, 105)
        Me.btnPrintAssessment.Name = "btnPrintAssessment"
        Me.btnPrintAssessment.Size = New System.Drawing.Size(114, 23)
        Me.btnPrintAssessment.TabIndex = 409
        Me.btnPrintAssessment.Text = "&Print Assessment"
        Me.btnPrintAssessment.UseVisualStyleBackColor = True
        '
        'btnAssignParticipant
        '
        Me.btnAssignParticipant.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnAssignParticipant.Location = New System.Drawing.Point(12, 310)
        Me.btnAssignParticipant.Name = "btnAssignParticipant"
        Me.btnAssignParticipant.Size = New System.Drawing.Size(114, 42)
        Me.btnAssignParticipant.TabIndex = 410
        Me.btnAssignParticipant.Text = "A&ssign Participant Eligibility"
        Me.btnAssignParticipant.UseVisualStyleBackColor = True
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Black
        Me.lblMessage.Location = New System.Drawing.Point(498, 57)
        Me.lblMessage.Name = "lblMessage"
        Me.lblMessage.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMessage.Size = New System.Drawing.Size(283, 13)
        Me.lblMessage.TabIndex = 411
        Me.lblMessage.Text = "Estimated Amount is Within Your Budget Amount"
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblMessage.UseMnemonic = False
        '
        'bsFMGrowingCounty
        '
        Me.bsFMGrowingCounty.DataMember = "cFMGrowingSeasonCountyList"
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'CountynameDataGridViewTextBoxColumn
        '
        Me.CountynameDataGridViewTextBoxColumn.DataPropertyName = "Countyname"
        Me.CountynameDataGridViewTextBoxColumn.HeaderText = "County"
        Me.CountynameDataGridViewTextBoxColumn.Name = "CountynameDataGridViewTextBoxColumn"
        '
        'LaClinicIdDataGridViewTextBoxColumn
        '
        Me.LaClinicIdDataGridViewTextBoxColumn.DataPropertyName = "LaClinicId"
        Me.LaClinicIdDataGridViewTextBoxColumn.HeaderText = "Clinic"
        Me.LaClinicIdDataGridViewTextBoxColumn.Name = "LaClinicIdDataGridViewTextBoxColumn"
        '
        'PregnantDataGridViewTextBoxColumn
        '
        Me.PregnantDataGridViewTextBoxColumn.DataPropertyName = "Pregnant"
        Me.PregnantDataGridViewTextBoxColumn.HeaderText = "Preg"
        Me.PregnantDataGridViewTextBoxColumn.Name = "PregnantDataGridViewTextBoxColumn"
        '
        'BfDataGridViewTextBoxColumn
        '
        Me.BfDataGridViewTextBoxColumn.DataPropertyName = "Bf"
        Me.BfDataGridViewTextBoxColumn.HeaderText = "BF"
        Me.BfDataGridViewTextBoxColumn.Name = "BfDataGridViewTextBoxColumn"
        '
        'NotBfDataGridViewTextBoxColumn
        '
        Me.NotBfDataGridViewTextBoxColumn.DataPropertyName = "NotBf"
        Me.NotBfDataGridViewTextBoxColumn.HeaderText = "Not BF"
        Me.NotBfDataGridViewTextBoxColumn.Name = "NotBfDataGridViewTextBoxColumn"
        '
        'child48to60
        '
        Me.child48to60.DataPropertyName = "Child48to60"
        Me.child48to60.HeaderText = "Child 48-60m"
        Me.child48to60.Name = "child48to60"
        '
        'Child36to47
        '
        Me.Child36to47.DataPropertyName = "Child36to47"
        Me.Child36to47.HeaderText = "Child 36-47m"
        Me.Child36to47.Name = "Child36to47"
        '
        'Child24to35
        '
        Me.Child24to35.DataPropertyName = "Child24to35"
        Me.Child24to35.HeaderText = "Child 24-35m"
        Me.Child24to35.Name = "Child24to35"
        '
        'Child18to23
        '
        Me.Child18to23.DataPropertyName = "Child18to23"
        Me.Child18to23.HeaderText = "Child 18-23m"
        Me.Child18to23.Name = "Child18to23"
        '
        'Child12to17
        '
        Me.Child12to17.DataPropertyName = "Child12to17"
        Me.Child12to17.HeaderText = "Child 12-17m"
        Me.Child12to17.Name = "Child12to17"
        '
        'I9to12DataGridViewTextBoxColumn
        '
        Me.I9to12DataGridViewTextBoxColumn.DataPropertyName = "I9to12"
        Me.I9to12DataGridViewTextBoxColumn.HeaderText = "Infant 9-11m"
        Me.I9to12DataGridViewTextBoxColumn.Name = "I9to12DataGridViewTextBoxColumn"
        '
        'I6to8DataGridViewTextBoxColumn
        '
        Me.I6to8DataGridViewTextBoxColumn.DataPropertyName = "I6to8"
        Me.I6to8DataGridViewTextBoxColumn.HeaderText = "Infant 6-8m"
        Me.I6to8DataGridViewTextBoxColumn.Name = "I6to8DataGridViewTextBoxColumn"
        '
        'TotalDataGridViewTextBoxColumn
        '
        Me.TotalDataGridViewTextBoxColumn.DataPropertyName = "Total"
        Me.TotalDataGridViewTextBoxColumn.HeaderText = "Total"
        Me.TotalDataGridViewTextBoxColumn.Name = "TotalDataGridViewTextBoxColumn"
        '
        'FfclinicDataGridViewTextBoxColumn
        '
        Me.FfclinicDataGridViewTextBoxColumn.DataPropertyName = "ffclinic"
        Me.FfclinicDataGridViewTextBoxColumn.HeaderText = "ffclinic"
        Me.FfclinicDataGridViewTextBoxColumn.Name = "FfclinicDataGridViewTextBoxColumn"
        Me.FfclinicDataGridViewTextBoxColumn.Visible = False
        '
        'FflocalagencyDataGridViewTextBoxColumn
        '
        Me.FflocalagencyDataGridViewTextBoxColumn.DataPropertyName = "fflocalagency"
        Me.FflocalagencyDataGridViewTextBoxColumn.HeaderText = "fflocalagency"
        Me.FflocalagencyDataGridViewTextBoxColumn.Name = "FflocalagencyDataGridViewTextBoxColumn"
        Me.FflocalagencyDataGridViewTextBoxColumn.Visible = False
        '
        'EligibilityAssessmentView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.lblMessage)
        Me.Controls.Add(Me.btnAssignParticipant)
        Me.Controls.Add(Me.btnPrintAssessment)
        Me.Controls.Add(Me.btnAssessEligibility)
        Me.Controls.Add(Me.grpAssessmentResult)
        Me.Controls.Add(Me.lblCountiesSelected)
        Me.Controls.Add(Me.chkCounties)
        Me.Controls.Add(Me.grpPartCategories)
        Me.HeaderText = "Eligibility Assessment"
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/Clinic_Services_Panels/Eligibility_Assessment_Pan" & _
                "el.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "EligibilityAssessmentView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Controls.SetChildIndex(Me.baseNavigatorUserControl, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        Me.Controls.SetChildIndex(Me.grpPartCategories, 0)
        Me.Controls.SetChildIndex(Me.chkCounties, 0)
        Me.Controls.SetChildIndex(Me.lblCountiesSelected, 0)
        Me.Controls.SetChildIndex(Me.grpAssessmentResult, 0)
        Me.Controls.SetChildIndex(Me.btnAssessEligibility, 0)
        Me.Controls.SetChildIndex(Me.btnPrintAssessment, 0)
        Me.Controls.SetChildIndex(Me.btnAssignParticipant, 0)
        Me.Controls.SetChildIndex(Me.lblMessage, 0)
        Me.grpPartCategories.ResumeLayout(False)
        Me.grpPartCategories.PerformLayout()
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpAssessmentResult.ResumeLayout(False)
        Me.grpAssessmentResult.PerformLayout()
        CType(Me.grdFMLACount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMCountLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMGrowingCounty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grpPartCategories As System.Windows.Forms.GroupBox
    Friend WithEvents ChkInfant9to11 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents ChkInfant6to8 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents ChkChild12to17 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkNonBfeeding As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkBfeeding As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkPregnant As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkCounties As TALMEBEX.Infrastructure.Control.WICCheckedListBox
    Friend WithEvents lblCountiesSelected As System.Windows.Forms.Label
    Friend WithEvents grpAssessmentResult As System.Windows.Forms.GroupBox
    Friend WithEvents lblEstimatedAmount As System.Windows.Forms.Label
    Friend WithEvents lblProcessDate As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblNoOfParticipants As System.Windows.Forms.Label
    Friend WithEvents lblAssessmentDate As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents btnAssessEligibility As System.Windows.Forms.Button
    Friend WithEvents btnPrintAssessment As System.Windows.Forms.Button
    Friend WithEvents btnAssignParticipant As System.Windows.Forms.Button
    Friend WithEvents lblMessage As System.Windows.Forms.Label
    Friend WithEvents bsGrowingSeason As System.Windows.Forms.BindingSource
    Friend WithEvents bsFMGrowingCounty As System.Windows.Forms.BindingSource
    Friend WithEvents bsFMCount As System.Windows.Forms.BindingSource
    Friend WithEvents grdFM As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents bsFMCountLA As System.Windows.Forms.BindingSource
    Friend WithEvents grdFMLACount As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EligPartDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkChild48to60 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkChild36to47 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkChild24to35 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents chkChild18to23 As TALMEBEX.Infrastructure.Control.ToggleCheckBox
    Friend WithEvents ChildDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountynameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LaClinicIdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PregnantDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BfDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotBfDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents child48to60 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Child36to47 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Child24to35 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Child18to23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Child12to17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I9to12DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I6to8DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FfclinicDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FflocalagencyDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
