Imports TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities
Imports TALMEBEX.Infrastructure.Control

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FMAssessment
    Inherits System.Windows.Forms.Form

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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.grdFMLACount = New TALMEBEX.Infrastructure.Control.WICDataGridView
        Me.grdFM = New TALMEBEX.Infrastructure.Control.WICDataGridView
        Me.I6to8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.I9to12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsFMCountLA = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.LaClinicIdDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.PregnantDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.BfDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NotBfDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ChildDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TotalDataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.bsFMCount = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsFMGrowingCounty = New System.Windows.Forms.BindingSource(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.EligPartDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.grdFMLACount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdFM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMCountLA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMCount, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsFMGrowingCounty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintDocument1
        '
        '
        'grdFMLACount
        '
        Me.grdFMLACount.AddRowButton = Nothing
        Me.grdFMLACount.AllowUserToAddRows = False
        Me.grdFMLACount.AllowUserToDeleteRows = False
        Me.grdFMLACount.AllowUserToResizeRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle5.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFMLACount.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.grdFMLACount.AutoGenerateColumns = False
        Me.grdFMLACount.BackgroundColor = System.Drawing.Color.White
        Me.grdFMLACount.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFMLACount.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.grdFMLACount.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFMLACount.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn1, Me.EligPartDataGridViewTextBoxColumn})
        Me.grdFMLACount.DataSource = Me.bsFMCountLA
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFMLACount.DefaultCellStyle = DataGridViewCellStyle1
        Me.grdFMLACount.EnableHeadersVisualStyles = False
        Me.grdFMLACount.Location = New System.Drawing.Point(12, 187)
        Me.grdFMLACount.MultiSelect = False
        Me.grdFMLACount.Name = "grdFMLACount"
        Me.grdFMLACount.RemoveRowButton = Nothing
        Me.grdFMLACount.RowEditing = -1
        Me.grdFMLACount.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFMLACount.RowHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.grdFMLACount.RowHeadersWidth = 21
        Me.grdFMLACount.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFMLACount.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.grdFMLACount.RowValid = True
        Me.grdFMLACount.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdFMLACount.Size = New System.Drawing.Size(569, 99)
        Me.grdFMLACount.TabIndex = 6
        '
        'grdFM
        '
        Me.grdFM.AddRowButton = Nothing
        Me.grdFM.AllowUserToAddRows = False
        Me.grdFM.AllowUserToDeleteRows = False
        Me.grdFM.AllowUserToResizeRows = False
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFM.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle10
        Me.grdFM.AutoGenerateColumns = False
        Me.grdFM.BackgroundColor = System.Drawing.Color.White
        Me.grdFM.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFM.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.grdFM.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdFM.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn4, Me.LaClinicIdDataGridViewTextBoxColumn1, Me.PregnantDataGridViewTextBoxColumn1, Me.BfDataGridViewTextBoxColumn1, Me.NotBfDataGridViewTextBoxColumn1, Me.ChildDataGridViewTextBoxColumn1, Me.DataGridViewTextBoxColumn5, Me.DataGridViewTextBoxColumn6, Me.TotalDataGridViewTextBoxColumn1})
        Me.grdFM.DataSource = Me.bsFMCount
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdFM.DefaultCellStyle = DataGridViewCellStyle3
        Me.grdFM.EnableHeadersVisualStyles = False
        Me.grdFM.Location = New System.Drawing.Point(12, 12)
        Me.grdFM.MultiSelect = False
        Me.grdFM.Name = "grdFM"
        Me.grdFM.RemoveRowButton = Nothing
        Me.grdFM.RowEditing = -1
        Me.grdFM.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdFM.RowHeadersDefaultCellStyle = DataGridViewCellStyle25
        Me.grdFM.RowHeadersWidth = 21
        Me.grdFM.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdFM.RowsDefaultCellStyle = DataGridViewCellStyle11
        Me.grdFM.RowValid = True
        Me.grdFM.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdFM.Size = New System.Drawing.Size(542, 169)
        Me.grdFM.TabIndex = 5
        '
        'I6to8
        '
        Me.I6to8.DataPropertyName = "I6to8"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.I6to8.DefaultCellStyle = DataGridViewCellStyle24
        Me.I6to8.HeaderText = "I 6 to 8 months"
        Me.I6to8.Name = "I6to8"
        Me.I6to8.Width = 60
        '
        'I9to12
        '
        Me.I9to12.DataPropertyName = "I9to12"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.I9to12.DefaultCellStyle = DataGridViewCellStyle16
        Me.I9to12.HeaderText = "I 9 to 12 months"
        Me.I9to12.Name = "I9to12"
        Me.I9to12.Width = 60
        '
        'bsFMCountLA
        '
        Me.bsFMCountLA.DataSource = GetType(TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.FMCountLA)
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "Countyname"
        Me.DataGridViewTextBoxColumn4.HeaderText = "County"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        '
        'LaClinicIdDataGridViewTextBoxColumn1
        '
        Me.LaClinicIdDataGridViewTextBoxColumn1.DataPropertyName = "LaClinicId"
        Me.LaClinicIdDataGridViewTextBoxColumn1.HeaderText = "Clinic"
        Me.LaClinicIdDataGridViewTextBoxColumn1.Name = "LaClinicIdDataGridViewTextBoxColumn1"
        '
        'PregnantDataGridViewTextBoxColumn1
        '
        Me.PregnantDataGridViewTextBoxColumn1.DataPropertyName = "Pregnant"
        Me.PregnantDataGridViewTextBoxColumn1.HeaderText = "Pregnant"
        Me.PregnantDataGridViewTextBoxColumn1.Name = "PregnantDataGridViewTextBoxColumn1"
        '
        'BfDataGridViewTextBoxColumn1
        '
        Me.BfDataGridViewTextBoxColumn1.DataPropertyName = "Bf"
        Me.BfDataGridViewTextBoxColumn1.HeaderText = "Bf"
        Me.BfDataGridViewTextBoxColumn1.Name = "BfDataGridViewTextBoxColumn1"
        '
        'NotBfDataGridViewTextBoxColumn1
        '
        Me.NotBfDataGridViewTextBoxColumn1.DataPropertyName = "NotBf"
        Me.NotBfDataGridViewTextBoxColumn1.HeaderText = "NotBf"
        Me.NotBfDataGridViewTextBoxColumn1.Name = "NotBfDataGridViewTextBoxColumn1"
        '
        'ChildDataGridViewTextBoxColumn1
        '
        Me.ChildDataGridViewTextBoxColumn1.DataPropertyName = "Child"
        Me.ChildDataGridViewTextBoxColumn1.HeaderText = "Child"
        Me.ChildDataGridViewTextBoxColumn1.Name = "ChildDataGridViewTextBoxColumn1"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "I6to8"
        Me.DataGridViewTextBoxColumn5.HeaderText = "I 6 to 8 months"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "I9to12"
        Me.DataGridViewTextBoxColumn6.HeaderText = "I 9 to 12 months"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        '
        'TotalDataGridViewTextBoxColumn1
        '
        Me.TotalDataGridViewTextBoxColumn1.DataPropertyName = "Total"
        Me.TotalDataGridViewTextBoxColumn1.HeaderText = "Total"
        Me.TotalDataGridViewTextBoxColumn1.Name = "TotalDataGridViewTextBoxColumn1"
        '
        'bsFMCount
        '
        Me.bsFMCount.DataSource = GetType(TALMEBEX.SystemAdminClinicServices.GrowingSeasonDetail.Interface.BusinessEntities.FMCount)
        '
        'bsFMGrowingCounty
        '
        Me.bsFMGrowingCounty.DataMember = "cFMGrowingSeasonCountyList"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "LAName"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn1.HeaderText = "Agency Name"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Width = 360
        '
        'EligPartDataGridViewTextBoxColumn
        '
        Me.EligPartDataGridViewTextBoxColumn.DataPropertyName = "EligPart"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.EligPartDataGridViewTextBoxColumn.DefaultCellStyle = DataGridViewCellStyle21
        Me.EligPartDataGridViewTextBoxColumn.HeaderText = "# Eligible Participants"
        Me.EligPartDataGridViewTextBoxColumn.Name = "EligPartDataGridViewTextBoxColumn"
        Me.EligPartDataGridViewTextBoxColumn.Width = 206
        '
        'FMAssessment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(593, 311)
        Me.Controls.Add(Me.grdFMLACount)
        Me.Controls.Add(Me.grdFM)
        Me.Name = "FMAssessment"
        Me.Text = "FMAssessment"
        CType(Me.grdFMLACount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdFM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMCountLA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMCount, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsFMGrowingCounty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents bsFMGrowingCounty As System.Windows.Forms.BindingSource
    Friend WithEvents CountyNrDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CountynameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LaidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LanameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClinicidDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ClinicnameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FMGSIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypeNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TypecountDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PartcountDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LatotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatetotalDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents StatenameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents IsNewDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents IsChangedDataGridViewCheckBoxColumn As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents OriginalValuesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalModifiedDtDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LocalInsertDtDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModifiedUserNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ModifiedDateDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bsFMCount As System.Windows.Forms.BindingSource
    Friend WithEvents grdFM As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents I6to8DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I9to12DataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I6to8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents I9to12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grdFMLACount As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents bsFMCountLA As System.Windows.Forms.BindingSource
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents LaClinicIdDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PregnantDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BfDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NotBfDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ChildDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents EligPartDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
