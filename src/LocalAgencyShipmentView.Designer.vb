<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LocalAgencyShipmentView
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.lblLocalAgency = New System.Windows.Forms.Label
        Me.cboLocalAgency = New TALMEBEX.Infrastructure.Control.WICComboBox
        Me.bsFmGrowingSeasonHeader = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsGrowingSeason = New System.Windows.Forms.BindingSource(Me.components)
        Me.grpBooksQuantity = New System.Windows.Forms.GroupBox
        Me.lblMessage = New System.Windows.Forms.Label
        Me.lblShippedMsg = New System.Windows.Forms.Label
        Me.lblAssignedMsg = New System.Windows.Forms.Label
        Me.lblEstimatedMsg = New System.Windows.Forms.Label
        Me.lblShippedValue = New System.Windows.Forms.Label
        Me.lblAssignedValue = New System.Windows.Forms.Label
        Me.lblEstimatedValue = New System.Windows.Forms.Label
        Me.lblShipped = New System.Windows.Forms.Label
        Me.lblAssigned = New System.Windows.Forms.Label
        Me.lblEstimated = New System.Windows.Forms.Label
        Me.bsFmGrowingSeasonDetail = New System.Windows.Forms.BindingSource(Me.components)
        Me.grdShipment = New TALMEBEX.Infrastructure.Control.WICDataGridView
        Me.RecordedDtDataGridViewTextBoxColumn = New TALMEBEX.Infrastructure.Control.DataGridViewDatePickerColumn
        Me.CouponsDistributedNrDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CboType = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.StartingCouponNrDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EndingCouponNrDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.lblShipment = New System.Windows.Forms.Label
        Me.btnAddRow = New System.Windows.Forms.Button
        Me.btnRemoveRow = New System.Windows.Forms.Button
        Me.extBase = New TALMEBEX.Infrastructure.Control.WICExtender(Me.components)
        Me.hpHelp = New System.Windows.Forms.HelpProvider
        CType(Me.bsFmGrowingSeasonHeader, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpBooksQuantity.SuspendLayout()
        CType(Me.bsFmGrowingSeasonDetail, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdShipment, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.extBase.SetNeverResize(Me.lblmodifiedDate, False)
        Me.extBase.SetRequired(Me.lblmodifiedDate, False)
        Me.lblmodifiedDate.UseMnemonic = False
        '
        'lblModifiedUser
        '
        Me.extBase.SetNeverResize(Me.lblModifiedUser, False)
        Me.extBase.SetRequired(Me.lblModifiedUser, False)
        Me.lblModifiedUser.UseMnemonic = False
        '
        'txtFocus
        '
        Me.extBase.SetCanBeNegative(Me.txtFocus, False)
        Me.extBase.SetIntegerLength(Me.txtFocus, CType(0, Byte))
        Me.extBase.SetValueType(Me.txtFocus, TALMEBEX.Infrastructure.Control.AcceptedType.AllType)
        '
        'lblLocalAgency
        '
        Me.lblLocalAgency.AutoSize = True
        Me.lblLocalAgency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLocalAgency.Location = New System.Drawing.Point(51, 74)
        Me.lblLocalAgency.Name = "lblLocalAgency"
        Me.extBase.SetNeverResize(Me.lblLocalAgency, False)
        Me.extBase.SetRequired(Me.lblLocalAgency, False)
        Me.lblLocalAgency.Size = New System.Drawing.Size(70, 13)
        Me.lblLocalAgency.TabIndex = 404
        Me.lblLocalAgency.Text = "Local Agency"
        Me.lblLocalAgency.UseMnemonic = False
        '
        'cboLocalAgency
        '
        Me.cboLocalAgency.AllowNull = False
        Me.cboLocalAgency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocalAgency.FormattingEnabled = True
        Me.cboLocalAgency.Location = New System.Drawing.Point(127, 71)
        Me.cboLocalAgency.MyActiveList = Nothing
        Me.cboLocalAgency.MyList = Nothing
        Me.cboLocalAgency.Name = "cboLocalAgency"
        Me.cboLocalAgency.ReadOnly = False
        Me.cboLocalAgency.Size = New System.Drawing.Size(298, 21)
        Me.cboLocalAgency.TabIndex = 405
        Me.cboLocalAgency.Type = TALMEBEX.Infrastructure.Control.AcceptedType.AllType
        '
        'bsFmGrowingSeasonHeader
        '
        Me.bsFmGrowingSeasonHeader.AllowNew = False
        Me.bsFmGrowingSeasonHeader.DataMember = "FilteredFMHeaderList"
        '
        'bsGrowingSeason
        '
        Me.bsGrowingSeason.AllowNew = False
        Me.bsGrowingSeason.DataMember = "cFMGrowingSeasonList"
        '
        'grpBooksQuantity
        '
        Me.grpBooksQuantity.Controls.Add(Me.lblMessage)
        Me.grpBooksQuantity.Controls.Add(Me.lblShippedMsg)
        Me.grpBooksQuantity.Controls.Add(Me.lblAssignedMsg)
        Me.grpBooksQuantity.Controls.Add(Me.lblEstimatedMsg)
        Me.grpBooksQuantity.Controls.Add(Me.lblShippedValue)
        Me.grpBooksQuantity.Controls.Add(Me.lblAssignedValue)
        Me.grpBooksQuantity.Controls.Add(Me.lblEstimatedValue)
        Me.grpBooksQuantity.Controls.Add(Me.lblShipped)
        Me.grpBooksQuantity.Controls.Add(Me.lblAssigned)
        Me.grpBooksQuantity.Controls.Add(Me.lblEstimated)
        Me.grpBooksQuantity.Location = New System.Drawing.Point(83, 115)
        Me.grpBooksQuantity.Name = "grpBooksQuantity"
        Me.grpBooksQuantity.Size = New System.Drawing.Size(705, 95)
        Me.grpBooksQuantity.TabIndex = 406
        Me.grpBooksQuantity.TabStop = False
        Me.grpBooksQuantity.Text = "Quantity of Books"
        '
        'lblMessage
        '
        Me.lblMessage.AutoSize = True
        Me.lblMessage.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMessage.ForeColor = System.Drawing.Color.Red
        Me.lblMessage.Location = New System.Drawing.Point(371, 47)
        Me.lblMessage.Name = "lblMessage"
        Me.extBase.SetNeverResize(Me.lblMessage, False)
        Me.extBase.SetRequired(Me.lblMessage, False)
        Me.lblMessage.Size = New System.Drawing.Size(323, 13)
        Me.lblMessage.TabIndex = 415
        Me.lblMessage.Text = "Assigned Quantity is Greater than the Shipped Quantity."
        Me.lblMessage.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblMessage.UseMnemonic = False
        '
        'lblShippedMsg
        '
        Me.lblShippedMsg.AutoSize = True
        Me.lblShippedMsg.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "ShippedMsg", True))
        Me.lblShippedMsg.ForeColor = System.Drawing.Color.Black
        Me.lblShippedMsg.Location = New System.Drawing.Point(201, 72)
        Me.lblShippedMsg.Name = "lblShippedMsg"
        Me.extBase.SetNeverResize(Me.lblShippedMsg, False)
        Me.extBase.SetRequired(Me.lblShippedMsg, False)
        Me.lblShippedMsg.Size = New System.Drawing.Size(19, 13)
        Me.lblShippedMsg.TabIndex = 414
        Me.lblShippedMsg.Text = "XX"
        Me.lblShippedMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblShippedMsg.UseMnemonic = False
        '
        'lblAssignedMsg
        '
        Me.lblAssignedMsg.AutoSize = True
        Me.lblAssignedMsg.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "AssignedMsg", True))
        Me.lblAssignedMsg.ForeColor = System.Drawing.Color.Black
        Me.lblAssignedMsg.Location = New System.Drawing.Point(201, 47)
        Me.lblAssignedMsg.Name = "lblAssignedMsg"
        Me.extBase.SetNeverResize(Me.lblAssignedMsg, False)
        Me.extBase.SetRequired(Me.lblAssignedMsg, False)
        Me.lblAssignedMsg.Size = New System.Drawing.Size(19, 13)
        Me.lblAssignedMsg.TabIndex = 413
        Me.lblAssignedMsg.Text = "XX"
        Me.lblAssignedMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAssignedMsg.UseMnemonic = False
        '
        'lblEstimatedMsg
        '
        Me.lblEstimatedMsg.AutoSize = True
        Me.lblEstimatedMsg.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "EstimatedMsg", True))
        Me.lblEstimatedMsg.ForeColor = System.Drawing.Color.Black
        Me.lblEstimatedMsg.Location = New System.Drawing.Point(201, 22)
        Me.lblEstimatedMsg.Name = "lblEstimatedMsg"
        Me.extBase.SetNeverResize(Me.lblEstimatedMsg, False)
        Me.extBase.SetRequired(Me.lblEstimatedMsg, False)
        Me.lblEstimatedMsg.Size = New System.Drawing.Size(19, 13)
        Me.lblEstimatedMsg.TabIndex = 412
        Me.lblEstimatedMsg.Text = "XX"
        Me.lblEstimatedMsg.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEstimatedMsg.UseMnemonic = False
        '
        'lblShippedValue
        '
        Me.lblShippedValue.AutoSize = True
        Me.lblShippedValue.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "ShippedBooksNr", True))
        Me.lblShippedValue.ForeColor = System.Drawing.Color.Black
        Me.lblShippedValue.Location = New System.Drawing.Point(128, 72)
        Me.lblShippedValue.Name = "lblShippedValue"
        Me.extBase.SetNeverResize(Me.lblShippedValue, False)
        Me.extBase.SetRequired(Me.lblShippedValue, False)
        Me.lblShippedValue.Size = New System.Drawing.Size(19, 13)
        Me.lblShippedValue.TabIndex = 408
        Me.lblShippedValue.Text = "XX"
        Me.lblShippedValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblShippedValue.UseMnemonic = False
        '
        'lblAssignedValue
        '
        Me.lblAssignedValue.AutoSize = True
        Me.lblAssignedValue.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "AssignedBooksNr", True))
        Me.lblAssignedValue.ForeColor = System.Drawing.Color.Black
        Me.lblAssignedValue.Location = New System.Drawing.Point(128, 47)
        Me.lblAssignedValue.Name = "lblAssignedValue"
        Me.extBase.SetNeverResize(Me.lblAssignedValue, False)
        Me.extBase.SetRequired(Me.lblAssignedValue, False)
        Me.lblAssignedValue.Size = New System.Drawing.Size(19, 13)
        Me.lblAssignedValue.TabIndex = 407
        Me.lblAssignedValue.Text = "XX"
        Me.lblAssignedValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAssignedValue.UseMnemonic = False
        '
        'lblEstimatedValue
        '
        Me.lblEstimatedValue.AutoSize = True
        Me.lblEstimatedValue.DataBindings.Add(New TALMEBEX.Infrastructure.Control.WicBinding("Text", Me.bsFmGrowingSeasonHeader, "EstimatedBooksNr", True))
        Me.lblEstimatedValue.ForeColor = System.Drawing.Color.Black
        Me.lblEstimatedValue.Location = New System.Drawing.Point(128, 22)
        Me.lblEstimatedValue.Name = "lblEstimatedValue"
        Me.extBase.SetNeverResize(Me.lblEstimatedValue, False)
        Me.extBase.SetRequired(Me.lblEstimatedValue, False)
        Me.lblEstimatedValue.Size = New System.Drawing.Size(19, 13)
        Me.lblEstimatedValue.TabIndex = 406
        Me.lblEstimatedValue.Text = "XX"
        Me.lblEstimatedValue.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEstimatedValue.UseMnemonic = False
        '
        'lblShipped
        '
        Me.lblShipped.ForeColor = System.Drawing.Color.Black
        Me.lblShipped.Location = New System.Drawing.Point(67, 72)
        Me.lblShipped.Name = "lblShipped"
        Me.extBase.SetNeverResize(Me.lblShipped, False)
        Me.extBase.SetRequired(Me.lblShipped, False)
        Me.lblShipped.Size = New System.Drawing.Size(53, 13)
        Me.lblShipped.TabIndex = 3
        Me.lblShipped.Text = "Shipped :"
        Me.lblShipped.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblShipped.UseMnemonic = False
        '
        'lblAssigned
        '
        Me.lblAssigned.ForeColor = System.Drawing.Color.Black
        Me.lblAssigned.Location = New System.Drawing.Point(59, 47)
        Me.lblAssigned.Name = "lblAssigned"
        Me.extBase.SetNeverResize(Me.lblAssigned, False)
        Me.extBase.SetRequired(Me.lblAssigned, False)
        Me.lblAssigned.Size = New System.Drawing.Size(61, 13)
        Me.lblAssigned.TabIndex = 2
        Me.lblAssigned.Text = "Assigned :"
        Me.lblAssigned.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblAssigned.UseMnemonic = False
        '
        'lblEstimated
        '
        Me.lblEstimated.ForeColor = System.Drawing.Color.Black
        Me.lblEstimated.Location = New System.Drawing.Point(51, 22)
        Me.lblEstimated.Name = "lblEstimated"
        Me.extBase.SetNeverResize(Me.lblEstimated, False)
        Me.extBase.SetRequired(Me.lblEstimated, False)
        Me.lblEstimated.Size = New System.Drawing.Size(69, 13)
        Me.lblEstimated.TabIndex = 0
        Me.lblEstimated.Text = "Estimated :"
        Me.lblEstimated.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lblEstimated.UseMnemonic = False
        '
        'bsFmGrowingSeasonDetail
        '
        Me.bsFmGrowingSeasonDetail.AllowNew = True
        Me.bsFmGrowingSeasonDetail.DataMember = "cFMAgencyGrowingSeasonDetailList"
        '
        'grdShipment
        '
        Me.grdShipment.AddRowButton = Nothing
        Me.grdShipment.AllowUserToAddRows = False
        Me.grdShipment.AllowUserToDeleteRows = False
        Me.grdShipment.AllowUserToResizeColumns = False
        Me.grdShipment.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdShipment.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.grdShipment.AutoGenerateColumns = False
        Me.grdShipment.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdShipment.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdShipment.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdShipment.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdShipment.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdShipment.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.RecordedDtDataGridViewTextBoxColumn, Me.CouponsDistributedNrDataGridViewTextBoxColumn, Me.CboType, Me.StartingCouponNrDataGridViewTextBoxColumn, Me.EndingCouponNrDataGridViewTextBoxColumn})
        Me.grdShipment.DataSource = Me.bsFmGrowingSeasonDetail
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdShipment.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdShipment.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.grdShipment.EnableHeadersVisualStyles = False
        Me.grdShipment.GridColor = System.Drawing.SystemColors.Control
        Me.grdShipment.Location = New System.Drawing.Point(127, 246)
        Me.grdShipment.MultiSelect = False
        Me.grdShipment.Name = "grdShipment"
        Me.grdShipment.RemoveRowButton = Nothing
        Me.grdShipment.RowEditing = -1
        Me.grdShipment.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdShipment.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.grdShipment.RowHeadersWidth = 21
        Me.grdShipment.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.grdShipment.RowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdShipment.RowValid = True
        Me.grdShipment.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdShipment.Size = New System.Drawing.Size(643, 147)
        Me.grdShipment.TabIndex = 410
        '
        'RecordedDtDataGridViewTextBoxColumn
        '
        Me.RecordedDtDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.RecordedDtDataGridViewTextBoxColumn.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.DateTime_Type
        Me.RecordedDtDataGridViewTextBoxColumn.CustomFormat = "MM/dd/yyyy"
        Me.RecordedDtDataGridViewTextBoxColumn.DataPropertyName = "RecordedDt"
        Me.RecordedDtDataGridViewTextBoxColumn.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.DropDown
        Me.RecordedDtDataGridViewTextBoxColumn.Frozen = True
        Me.RecordedDtDataGridViewTextBoxColumn.HeaderText = "Record Date"
        Me.RecordedDtDataGridViewTextBoxColumn.Name = "RecordedDtDataGridViewTextBoxColumn"
        Me.RecordedDtDataGridViewTextBoxColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.RecordedDtDataGridViewTextBoxColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.RecordedDtDataGridViewTextBoxColumn.UseUTC = False
        Me.RecordedDtDataGridViewTextBoxColumn.Width = 130
        '
        'CouponsDistributedNrDataGridViewTextBoxColumn
        '
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.DataPropertyName = "Quantity"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle6
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.HeaderText = "Quantity"
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.MaxInputLength = 4
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.Name = "CouponsDistributedNrDataGridViewTextBoxColumn"
        Me.CouponsDistributedNrDataGridViewTextBoxColumn.Width = 120
        '
        'CboType
        '
        Me.CboType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CboType.DataPropertyName = "DistributionTypeCd"
        Me.CboType.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.Nothing
        Me.CboType.HeaderText = "Type"
        Me.CboType.Name = "CboType"
        Me.CboType.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.CboType.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.CboType.Width = 150
        '
        'StartingCouponNrDataGridViewTextBoxColumn
        '
        Me.StartingCouponNrDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.StartingCouponNrDataGridViewTextBoxColumn.DataPropertyName = "StartingCouponNr"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.StartingCouponNrDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle7
        Me.StartingCouponNrDataGridViewTextBoxColumn.HeaderText = "Start #"
        Me.StartingCouponNrDataGridViewTextBoxColumn.MaxInputLength = 6
        Me.StartingCouponNrDataGridViewTextBoxColumn.Name = "StartingCouponNrDataGridViewTextBoxColumn"
        Me.StartingCouponNrDataGridViewTextBoxColumn.Width = 90
        '
        'EndingCouponNrDataGridViewTextBoxColumn
        '
        Me.EndingCouponNrDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.EndingCouponNrDataGridViewTextBoxColumn.DataPropertyName = "EndingCouponNr"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.EndingCouponNrDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle8
        Me.EndingCouponNrDataGridViewTextBoxColumn.HeaderText = "End #"
        Me.EndingCouponNrDataGridViewTextBoxColumn.MaxInputLength = 6
        Me.EndingCouponNrDataGridViewTextBoxColumn.MinimumWidth = 50
        Me.EndingCouponNrDataGridViewTextBoxColumn.Name = "EndingCouponNrDataGridViewTextBoxColumn"
        Me.EndingCouponNrDataGridViewTextBoxColumn.ReadOnly = True
        '
        'lblShipment
        '
        Me.lblShipment.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblShipment.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShipment.Location = New System.Drawing.Point(127, 233)
        Me.lblShipment.Name = "lblShipment"
        Me.extBase.SetNeverResize(Me.lblShipment, False)
        Me.extBase.SetRequired(Me.lblShipment, False)
        Me.lblShipment.Size = New System.Drawing.Size(643, 13)
        Me.lblShipment.TabIndex = 409
        Me.lblShipment.Text = "Shipment"
        Me.lblShipment.UseMnemonic = False
        '
        'btnAddRow
        '
        Me.btnAddRow.Location = New System.Drawing.Point(20, 233)
        Me.btnAddRow.Name = "btnAddRow"
        Me.btnAddRow.Size = New System.Drawing.Size(98, 23)
        Me.btnAddRow.TabIndex = 407
        Me.btnAddRow.Text = "&Add Row"
        Me.btnAddRow.UseVisualStyleBackColor = True
        '
        'btnRemoveRow
        '
        Me.btnRemoveRow.Location = New System.Drawing.Point(20, 257)
        Me.btnRemoveRow.Name = "btnRemoveRow"
        Me.btnRemoveRow.Size = New System.Drawing.Size(98, 23)
        Me.btnRemoveRow.TabIndex = 408
        Me.btnRemoveRow.Text = "&Remove Row"
        Me.btnRemoveRow.UseVisualStyleBackColor = True
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'LocalAgencyShipmentView
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.grdShipment)
        Me.Controls.Add(Me.lblShipment)
        Me.Controls.Add(Me.btnAddRow)
        Me.Controls.Add(Me.btnRemoveRow)
        Me.Controls.Add(Me.grpBooksQuantity)
        Me.Controls.Add(Me.cboLocalAgency)
        Me.Controls.Add(Me.lblLocalAgency)
        Me.HeaderText = "Local Agency Shipments"
        Me.hpHelp.SetHelpKeyword(Me, "/System_Administration_Panels/Clinic_Services_Panels/Local_Agency_Shipments_Pane" & _
                "l.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "LocalAgencyShipmentView"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.baseNavigatorUserControl, 0)
        Me.Controls.SetChildIndex(Me.lblLocalAgency, 0)
        Me.Controls.SetChildIndex(Me.cboLocalAgency, 0)
        Me.Controls.SetChildIndex(Me.grpBooksQuantity, 0)
        Me.Controls.SetChildIndex(Me.btnRemoveRow, 0)
        Me.Controls.SetChildIndex(Me.btnAddRow, 0)
        Me.Controls.SetChildIndex(Me.lblShipment, 0)
        Me.Controls.SetChildIndex(Me.grdShipment, 0)
        CType(Me.bsFmGrowingSeasonHeader, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsGrowingSeason, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpBooksQuantity.ResumeLayout(False)
        Me.grpBooksQuantity.PerformLayout()
        CType(Me.bsFmGrowingSeasonDetail, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdShipment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblLocalAgency As System.Windows.Forms.Label
    Friend WithEvents cboLocalAgency As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents grpBooksQuantity As System.Windows.Forms.GroupBox
    Friend WithEvents lblShipped As System.Windows.Forms.Label
    Friend WithEvents lblAssigned As System.Windows.Forms.Label
    Friend WithEvents lblEstimated As System.Windows.Forms.Label
    Friend WithEvents lblShippedValue As System.Windows.Forms.Label
    Friend WithEvents lblAssignedValue As System.Windows.Forms.Label
    Friend WithEvents lblEstimatedValue As System.Windows.Forms.Label
    Friend WithEvents grdShipment As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents lblShipment As System.Windows.Forms.Label
    Friend WithEvents btnAddRow As System.Windows.Forms.Button
    Friend WithEvents btnRemoveRow As System.Windows.Forms.Button
    Friend WithEvents bsGrowingSeason As System.Windows.Forms.BindingSource
    Friend WithEvents bsFmGrowingSeasonHeader As System.Windows.Forms.BindingSource
    Friend WithEvents bsFmGrowingSeasonDetail As System.Windows.Forms.BindingSource
    Friend WithEvents extBase As TALMEBEX.Infrastructure.Control.WICExtender
    Friend WithEvents lblShippedMsg As System.Windows.Forms.Label
    Friend WithEvents lblAssignedMsg As System.Windows.Forms.Label
    Friend WithEvents lblEstimatedMsg As System.Windows.Forms.Label
    Friend WithEvents RecordedDtDataGridViewTextBoxColumn As TALMEBEX.Infrastructure.Control.DataGridViewDatePickerColumn
    Friend WithEvents CouponsDistributedNrDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CboType As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents StartingCouponNrDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EndingCouponNrDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblMessage As System.Windows.Forms.Label
#Region "Help"
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
#End Region
End Class
