Partial Class RetrieveParticipant
    Inherits TALMEBEX.Infrastructure.Layout.BaseClass_Form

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
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.extBase = New TALMEBEX.Infrastructure.Control.WICExtender(Me.components)
        Me.rdoSimpleSearch = New System.Windows.Forms.RadioButton()
        Me.rdoAdvancedSearch = New System.Windows.Forms.RadioButton()
        Me.lblSearch = New System.Windows.Forms.Label()
        Me.txtSimpleSearch = New System.Windows.Forms.TextBox()
        Me.rdoOldPartId = New System.Windows.Forms.RadioButton()
        Me.rdoPersonId = New System.Windows.Forms.RadioButton()
        Me.rdoFamilyId = New System.Windows.Forms.RadioButton()
        Me.lblDateOfBirth = New System.Windows.Forms.Label()
        Me.lblHomePhoneNumber = New System.Windows.Forms.Label()
        Me.lblZipCode = New System.Windows.Forms.Label()
        Me.txtFirstName = New System.Windows.Forms.TextBox()
        Me.lblFirstName = New System.Windows.Forms.Label()
        Me.txtLastName = New System.Windows.Forms.TextBox()
        Me.lblLastName = New System.Windows.Forms.Label()
        Me.lblClinicID = New System.Windows.Forms.Label()
        Me.lblLocalAgencyID = New System.Windows.Forms.Label()
        Me.lblSearchText = New System.Windows.Forms.Label()
        Me.txtZipCode = New System.Windows.Forms.TextBox()
        Me.btnRetreive = New System.Windows.Forms.Button()
        Me.grdRetrieveParticipant = New TALMEBEX.Infrastructure.Control.WICDataGridView()
        Me.bsRetrieveParticipant = New System.Windows.Forms.BindingSource(Me.components)
        Me.grpSimpleSearch = New System.Windows.Forms.GroupBox()
        Me.txtMaskSearch = New System.Windows.Forms.MaskedTextBox()
        Me.btnSimpleSearch = New System.Windows.Forms.Button()
        Me.grpAdvancedSearch = New System.Windows.Forms.GroupBox()
        Me.chkIncludedAliasNames = New System.Windows.Forms.CheckBox()
        Me.chkSoundex = New System.Windows.Forms.CheckBox()
        Me.chkStatewideSketch = New System.Windows.Forms.CheckBox()
        Me.cboClinic = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.cboLocalAgency = New TALMEBEX.Infrastructure.Control.WICComboBox()
        Me.txtHomePhoneNumber = New System.Windows.Forms.MaskedTextBox()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.dtmAdvancedSearch = New TALMEBEX.Infrastructure.Control.WICDateTimePicker()
        Me.btnAdvancedSearch = New System.Windows.Forms.Button()
        Me.bsLocalAgency = New System.Windows.Forms.BindingSource(Me.components)
        Me.bsClinic = New System.Windows.Forms.BindingSource(Me.components)
        Me.hpHelp = New System.Windows.Forms.HelpProvider()
        Me.colCheckBox = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.FamilyIdColumn = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.LAIDClinicIDDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PersonIdColumn = New System.Windows.Forms.DataGridViewLinkColumn()
        Me.ParticipantNameDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.CategoryDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.WICStatusCodeDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ParentGuardian2In = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.grdRetrieveParticipant, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsRetrieveParticipant, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpSimpleSearch.SuspendLayout()
        Me.grpAdvancedSearch.SuspendLayout()
        CType(Me.bsLocalAgency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bsClinic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.extBase.SetValueType(Me.txtFocus, TALMEBEX.Infrastructure.Control.AcceptedType.[String])
        '
        'rdoSimpleSearch
        '
        Me.rdoSimpleSearch.AutoSize = True
        Me.rdoSimpleSearch.Location = New System.Drawing.Point(15, 29)
        Me.rdoSimpleSearch.Name = "rdoSimpleSearch"
        Me.rdoSimpleSearch.Size = New System.Drawing.Size(55, 17)
        Me.rdoSimpleSearch.TabIndex = 1
        Me.rdoSimpleSearch.TabStop = True
        Me.rdoSimpleSearch.Text = "Simple"
        Me.extBase.SetToggle(Me.rdoSimpleSearch, False)
        Me.rdoSimpleSearch.UseVisualStyleBackColor = True
        '
        'rdoAdvancedSearch
        '
        Me.rdoAdvancedSearch.AutoSize = True
        Me.rdoAdvancedSearch.Location = New System.Drawing.Point(109, 29)
        Me.rdoAdvancedSearch.Name = "rdoAdvancedSearch"
        Me.rdoAdvancedSearch.Size = New System.Drawing.Size(73, 17)
        Me.rdoAdvancedSearch.TabIndex = 2
        Me.rdoAdvancedSearch.TabStop = True
        Me.rdoAdvancedSearch.Text = "Advanced"
        Me.extBase.SetToggle(Me.rdoAdvancedSearch, False)
        Me.rdoAdvancedSearch.UseVisualStyleBackColor = True
        '
        'lblSearch
        '
        Me.lblSearch.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSearch.Location = New System.Drawing.Point(283, 107)
        Me.lblSearch.Name = "lblSearch"
        Me.extBase.SetNeverResize(Me.lblSearch, False)
        Me.extBase.SetRequired(Me.lblSearch, False)
        Me.lblSearch.Size = New System.Drawing.Size(229, 13)
        Me.lblSearch.TabIndex = 11
        Me.lblSearch.Text = "Family ID"
        Me.lblSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSearch.UseMnemonic = False
        '
        'txtSimpleSearch
        '
        Me.extBase.SetCanBeNegative(Me.txtSimpleSearch, False)
        Me.extBase.SetIntegerLength(Me.txtSimpleSearch, CType(0, Byte))
        Me.txtSimpleSearch.Location = New System.Drawing.Point(513, 103)
        Me.txtSimpleSearch.MaxLength = 0
        Me.txtSimpleSearch.Name = "txtSimpleSearch"
        Me.txtSimpleSearch.Size = New System.Drawing.Size(132, 20)
        Me.txtSimpleSearch.TabIndex = 7
        Me.extBase.SetValueType(Me.txtSimpleSearch, TALMEBEX.Infrastructure.Control.AcceptedType.[Integer])
        '
        'rdoOldPartId
        '
        Me.rdoOldPartId.AutoSize = True
        Me.rdoOldPartId.Location = New System.Drawing.Point(27, 78)
        Me.rdoOldPartId.Name = "rdoOldPartId"
        Me.rdoOldPartId.Size = New System.Drawing.Size(109, 17)
        Me.rdoOldPartId.TabIndex = 5
        Me.rdoOldPartId.TabStop = True
        Me.rdoOldPartId.Text = "Old Participant ID"
        Me.extBase.SetToggle(Me.rdoOldPartId, False)
        Me.rdoOldPartId.UseVisualStyleBackColor = True
        '
        'rdoPersonId
        '
        Me.rdoPersonId.AutoSize = True
        Me.rdoPersonId.Location = New System.Drawing.Point(27, 48)
        Me.rdoPersonId.Name = "rdoPersonId"
        Me.rdoPersonId.Size = New System.Drawing.Size(72, 17)
        Me.rdoPersonId.TabIndex = 4
        Me.rdoPersonId.TabStop = True
        Me.rdoPersonId.Text = "Person ID"
        Me.extBase.SetToggle(Me.rdoPersonId, False)
        Me.rdoPersonId.UseVisualStyleBackColor = True
        '
        'rdoFamilyId
        '
        Me.rdoFamilyId.AutoSize = True
        Me.rdoFamilyId.Location = New System.Drawing.Point(27, 20)
        Me.rdoFamilyId.Name = "rdoFamilyId"
        Me.rdoFamilyId.Size = New System.Drawing.Size(69, 17)
        Me.rdoFamilyId.TabIndex = 3
        Me.rdoFamilyId.TabStop = True
        Me.rdoFamilyId.Text = "Family ID"
        Me.extBase.SetToggle(Me.rdoFamilyId, False)
        Me.rdoFamilyId.UseVisualStyleBackColor = True
        '
        'lblDateOfBirth
        '
        Me.lblDateOfBirth.AutoSize = True
        Me.lblDateOfBirth.Location = New System.Drawing.Point(5, 82)
        Me.lblDateOfBirth.Name = "lblDateOfBirth"
        Me.extBase.SetNeverResize(Me.lblDateOfBirth, False)
        Me.extBase.SetRequired(Me.lblDateOfBirth, False)
        Me.lblDateOfBirth.Size = New System.Drawing.Size(68, 13)
        Me.lblDateOfBirth.TabIndex = 26
        Me.lblDateOfBirth.Text = "Date of Birth"
        Me.lblDateOfBirth.UseMnemonic = False
        '
        'lblHomePhoneNumber
        '
        Me.lblHomePhoneNumber.AutoSize = True
        Me.lblHomePhoneNumber.Location = New System.Drawing.Point(163, 108)
        Me.lblHomePhoneNumber.Name = "lblHomePhoneNumber"
        Me.extBase.SetNeverResize(Me.lblHomePhoneNumber, False)
        Me.extBase.SetRequired(Me.lblHomePhoneNumber, False)
        Me.lblHomePhoneNumber.Size = New System.Drawing.Size(116, 13)
        Me.lblHomePhoneNumber.TabIndex = 23
        Me.lblHomePhoneNumber.Text = "Primary Phone Number"
        Me.lblHomePhoneNumber.UseMnemonic = False
        '
        'lblZipCode
        '
        Me.lblZipCode.AutoSize = True
        Me.lblZipCode.Location = New System.Drawing.Point(24, 109)
        Me.lblZipCode.Name = "lblZipCode"
        Me.extBase.SetNeverResize(Me.lblZipCode, False)
        Me.extBase.SetRequired(Me.lblZipCode, False)
        Me.lblZipCode.Size = New System.Drawing.Size(51, 13)
        Me.lblZipCode.TabIndex = 21
        Me.lblZipCode.Text = "ZIP Code"
        Me.lblZipCode.UseMnemonic = False
        '
        'txtFirstName
        '
        Me.extBase.SetCanBeNegative(Me.txtFirstName, False)
        Me.extBase.SetIntegerLength(Me.txtFirstName, CType(0, Byte))
        Me.txtFirstName.Location = New System.Drawing.Point(374, 50)
        Me.txtFirstName.MaxLength = 30
        Me.txtFirstName.Name = "txtFirstName"
        Me.txtFirstName.Size = New System.Drawing.Size(245, 20)
        Me.txtFirstName.TabIndex = 6
        Me.extBase.SetValueType(Me.txtFirstName, TALMEBEX.Infrastructure.Control.AcceptedType.[String])
        '
        'lblFirstName
        '
        Me.lblFirstName.AutoSize = True
        Me.lblFirstName.Location = New System.Drawing.Point(314, 54)
        Me.lblFirstName.Name = "lblFirstName"
        Me.extBase.SetNeverResize(Me.lblFirstName, False)
        Me.extBase.SetRequired(Me.lblFirstName, False)
        Me.lblFirstName.Size = New System.Drawing.Size(58, 13)
        Me.lblFirstName.TabIndex = 18
        Me.lblFirstName.Text = "First Name"
        Me.lblFirstName.UseMnemonic = False
        '
        'txtLastName
        '
        Me.extBase.SetCanBeNegative(Me.txtLastName, False)
        Me.extBase.SetIntegerLength(Me.txtLastName, CType(0, Byte))
        Me.txtLastName.Location = New System.Drawing.Point(75, 51)
        Me.txtLastName.MaxLength = 30
        Me.txtLastName.Name = "txtLastName"
        Me.txtLastName.Size = New System.Drawing.Size(212, 20)
        Me.txtLastName.TabIndex = 5
        Me.extBase.SetValueType(Me.txtLastName, TALMEBEX.Infrastructure.Control.AcceptedType.[String])
        '
        'lblLastName
        '
        Me.lblLastName.AutoSize = True
        Me.lblLastName.Location = New System.Drawing.Point(16, 55)
        Me.lblLastName.Name = "lblLastName"
        Me.extBase.SetNeverResize(Me.lblLastName, False)
        Me.extBase.SetRequired(Me.lblLastName, False)
        Me.lblLastName.Size = New System.Drawing.Size(57, 13)
        Me.lblLastName.TabIndex = 5
        Me.lblLastName.Text = "Last Name"
        Me.lblLastName.UseMnemonic = False
        '
        'lblClinicID
        '
        Me.lblClinicID.AutoSize = True
        Me.lblClinicID.Location = New System.Drawing.Point(146, 27)
        Me.lblClinicID.Name = "lblClinicID"
        Me.extBase.SetNeverResize(Me.lblClinicID, False)
        Me.extBase.SetRequired(Me.lblClinicID, False)
        Me.lblClinicID.Size = New System.Drawing.Size(45, 13)
        Me.lblClinicID.TabIndex = 4
        Me.lblClinicID.Text = "Clinic ID"
        Me.lblClinicID.UseMnemonic = False
        '
        'lblLocalAgencyID
        '
        Me.lblLocalAgencyID.AutoSize = True
        Me.lblLocalAgencyID.Location = New System.Drawing.Point(40, 28)
        Me.lblLocalAgencyID.Name = "lblLocalAgencyID"
        Me.extBase.SetNeverResize(Me.lblLocalAgencyID, False)
        Me.extBase.SetRequired(Me.lblLocalAgencyID, False)
        Me.lblLocalAgencyID.Size = New System.Drawing.Size(33, 13)
        Me.lblLocalAgencyID.TabIndex = 3
        Me.lblLocalAgencyID.Text = "LA ID"
        Me.lblLocalAgencyID.UseMnemonic = False
        '
        'lblSearchText
        '
        Me.lblSearchText.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.lblSearchText.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSearchText.Location = New System.Drawing.Point(7, 203)
        Me.lblSearchText.Name = "lblSearchText"
        Me.extBase.SetNeverResize(Me.lblSearchText, False)
        Me.extBase.SetRequired(Me.lblSearchText, False)
        Me.lblSearchText.Size = New System.Drawing.Size(763, 13)
        Me.lblSearchText.TabIndex = 8
        Me.lblSearchText.Text = "Search Results (Simple)"
        Me.lblSearchText.UseMnemonic = False
        '
        'txtZipCode
        '
        Me.extBase.SetCanBeNegative(Me.txtZipCode, False)
        Me.extBase.SetIntegerLength(Me.txtZipCode, CType(0, Byte))
        Me.txtZipCode.Location = New System.Drawing.Point(75, 106)
        Me.txtZipCode.MaxLength = 5
        Me.txtZipCode.Name = "txtZipCode"
        Me.txtZipCode.Size = New System.Drawing.Size(61, 20)
        Me.txtZipCode.TabIndex = 10
        Me.extBase.SetValueType(Me.txtZipCode, TALMEBEX.Infrastructure.Control.AcceptedType.[Integer])
        '
        'btnRetreive
        '
        Me.btnRetreive.Location = New System.Drawing.Point(6, 436)
        Me.btnRetreive.Name = "btnRetreive"
        Me.btnRetreive.Size = New System.Drawing.Size(75, 23)
        Me.btnRetreive.TabIndex = 5
        Me.btnRetreive.Text = "Retr&ieve"
        Me.btnRetreive.UseVisualStyleBackColor = True
        '
        'grdRetrieveParticipant
        '
        Me.grdRetrieveParticipant.AddRowButton = Nothing
        Me.grdRetrieveParticipant.AllowUserToAddRows = False
        Me.grdRetrieveParticipant.AllowUserToDeleteRows = False
        Me.grdRetrieveParticipant.AllowUserToResizeColumns = False
        Me.grdRetrieveParticipant.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.Lavender
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdRetrieveParticipant.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.grdRetrieveParticipant.AutoGenerateColumns = False
        Me.grdRetrieveParticipant.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.grdRetrieveParticipant.BackgroundColor = System.Drawing.SystemColors.Window
        Me.grdRetrieveParticipant.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRetrieveParticipant.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.grdRetrieveParticipant.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.grdRetrieveParticipant.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colCheckBox, Me.FamilyIdColumn, Me.LAIDClinicIDDataGridViewTextBoxColumn, Me.PersonIdColumn, Me.ParticipantNameDataGridViewTextBoxColumn, Me.CategoryDataGridViewTextBoxColumn, Me.DataGridViewTextBoxColumn4, Me.WICStatusCodeDataGridViewTextBoxColumn, Me.DataGridViewTextBoxColumn1, Me.FormattedPhoneNumberDataGridViewTextBoxColumn, Me.ParentGuardian2In})
        Me.grdRetrieveParticipant.DataSource = Me.bsRetrieveParticipant
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.grdRetrieveParticipant.DefaultCellStyle = DataGridViewCellStyle10
        Me.grdRetrieveParticipant.EnableHeadersVisualStyles = False
        Me.grdRetrieveParticipant.Location = New System.Drawing.Point(6, 216)
        Me.grdRetrieveParticipant.MultiSelect = False
        Me.grdRetrieveParticipant.Name = "grdRetrieveParticipant"
        Me.grdRetrieveParticipant.RemoveRowButton = Nothing
        Me.grdRetrieveParticipant.RowEditing = -1
        Me.grdRetrieveParticipant.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.grdRetrieveParticipant.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.grdRetrieveParticipant.RowHeadersWidth = 21
        Me.grdRetrieveParticipant.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.MidnightBlue
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.CadetBlue
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.WhiteSmoke
        Me.grdRetrieveParticipant.RowsDefaultCellStyle = DataGridViewCellStyle12
        Me.grdRetrieveParticipant.RowValid = True
        Me.grdRetrieveParticipant.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.grdRetrieveParticipant.Size = New System.Drawing.Size(764, 214)
        Me.grdRetrieveParticipant.TabIndex = 4
        '
        'bsRetrieveParticipant
        '
        Me.bsRetrieveParticipant.DataMember = "cRetParticipantSimpleSearchList"
        Me.bsRetrieveParticipant.DataSource = GetType(TALMEBEX.ClinicServices.RetrieveParticipant.Interface.BusinessEntities.cRetParticipantSimpleSearchDatasetEntity)
        '
        'grpSimpleSearch
        '
        Me.grpSimpleSearch.AutoSize = True
        Me.grpSimpleSearch.Controls.Add(Me.txtMaskSearch)
        Me.grpSimpleSearch.Controls.Add(Me.lblSearch)
        Me.grpSimpleSearch.Controls.Add(Me.btnSimpleSearch)
        Me.grpSimpleSearch.Controls.Add(Me.txtSimpleSearch)
        Me.grpSimpleSearch.Controls.Add(Me.rdoOldPartId)
        Me.grpSimpleSearch.Controls.Add(Me.rdoPersonId)
        Me.grpSimpleSearch.Controls.Add(Me.rdoFamilyId)
        Me.grpSimpleSearch.Location = New System.Drawing.Point(10, 54)
        Me.grpSimpleSearch.Name = "grpSimpleSearch"
        Me.grpSimpleSearch.Size = New System.Drawing.Size(761, 145)
        Me.grpSimpleSearch.TabIndex = 3
        Me.grpSimpleSearch.TabStop = False
        Me.grpSimpleSearch.Text = "Choose one of the following"
        '
        'txtMaskSearch
        '
        Me.txtMaskSearch.CutCopyMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        Me.txtMaskSearch.Location = New System.Drawing.Point(513, 103)
        Me.txtMaskSearch.Name = "txtMaskSearch"
        Me.txtMaskSearch.Size = New System.Drawing.Size(132, 20)
        Me.txtMaskSearch.TabIndex = 7
        Me.txtMaskSearch.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'btnSimpleSearch
        '
        Me.btnSimpleSearch.Location = New System.Drawing.Point(651, 101)
        Me.btnSimpleSearch.Name = "btnSimpleSearch"
        Me.btnSimpleSearch.Size = New System.Drawing.Size(91, 23)
        Me.btnSimpleSearch.TabIndex = 8
        Me.btnSimpleSearch.Text = "&Search"
        Me.btnSimpleSearch.UseVisualStyleBackColor = True
        '
        'grpAdvancedSearch
        '
        Me.grpAdvancedSearch.AutoSize = True
        Me.grpAdvancedSearch.Controls.Add(Me.chkIncludedAliasNames)
        Me.grpAdvancedSearch.Controls.Add(Me.chkSoundex)
        Me.grpAdvancedSearch.Controls.Add(Me.chkStatewideSketch)
        Me.grpAdvancedSearch.Controls.Add(Me.cboClinic)
        Me.grpAdvancedSearch.Controls.Add(Me.cboLocalAgency)
        Me.grpAdvancedSearch.Controls.Add(Me.txtZipCode)
        Me.grpAdvancedSearch.Controls.Add(Me.txtHomePhoneNumber)
        Me.grpAdvancedSearch.Controls.Add(Me.btnClear)
        Me.grpAdvancedSearch.Controls.Add(Me.dtmAdvancedSearch)
        Me.grpAdvancedSearch.Controls.Add(Me.lblDateOfBirth)
        Me.grpAdvancedSearch.Controls.Add(Me.lblHomePhoneNumber)
        Me.grpAdvancedSearch.Controls.Add(Me.lblZipCode)
        Me.grpAdvancedSearch.Controls.Add(Me.txtFirstName)
        Me.grpAdvancedSearch.Controls.Add(Me.lblFirstName)
        Me.grpAdvancedSearch.Controls.Add(Me.txtLastName)
        Me.grpAdvancedSearch.Controls.Add(Me.lblLastName)
        Me.grpAdvancedSearch.Controls.Add(Me.lblClinicID)
        Me.grpAdvancedSearch.Controls.Add(Me.lblLocalAgencyID)
        Me.grpAdvancedSearch.Controls.Add(Me.btnAdvancedSearch)
        Me.grpAdvancedSearch.Location = New System.Drawing.Point(15, 49)
        Me.grpAdvancedSearch.Name = "grpAdvancedSearch"
        Me.grpAdvancedSearch.Size = New System.Drawing.Size(761, 145)
        Me.grpAdvancedSearch.TabIndex = 3
        Me.grpAdvancedSearch.TabStop = False
        Me.grpAdvancedSearch.Text = "Enter one or any combination of search fields"
        '
        'chkIncludedAliasNames
        '
        Me.chkIncludedAliasNames.AutoSize = True
        Me.chkIncludedAliasNames.Location = New System.Drawing.Point(625, 50)
        Me.chkIncludedAliasNames.Name = "chkIncludedAliasNames"
        Me.chkIncludedAliasNames.Size = New System.Drawing.Size(116, 17)
        Me.chkIncludedAliasNames.TabIndex = 7
        Me.chkIncludedAliasNames.Text = "Include Alias Name"
        Me.chkIncludedAliasNames.UseVisualStyleBackColor = True
        '
        'chkSoundex
        '
        Me.chkSoundex.AutoSize = True
        Me.chkSoundex.Location = New System.Drawing.Point(625, 73)
        Me.chkSoundex.Name = "chkSoundex"
        Me.chkSoundex.Size = New System.Drawing.Size(68, 17)
        Me.chkSoundex.TabIndex = 9
        Me.chkSoundex.Text = "Soundex"
        Me.chkSoundex.UseVisualStyleBackColor = True
        '
        'chkStatewideSketch
        '
        Me.chkStatewideSketch.AutoSize = True
        Me.chkStatewideSketch.Enabled = False
        Me.chkStatewideSketch.Location = New System.Drawing.Point(428, 106)
        Me.chkStatewideSketch.Name = "chkStatewideSketch"
        Me.chkStatewideSketch.Size = New System.Drawing.Size(109, 17)
        Me.chkStatewideSketch.TabIndex = 12
        Me.chkStatewideSketch.Text = "Statewide Sketch"
        Me.chkStatewideSketch.UseVisualStyleBackColor = True
        '
        'cboClinic
        '
        Me.cboClinic.AllowNull = False
        Me.cboClinic.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClinic.FormattingEnabled = True
        Me.cboClinic.Location = New System.Drawing.Point(197, 22)
        Me.cboClinic.MyActiveList = Nothing
        Me.cboClinic.MyList = Nothing
        Me.cboClinic.Name = "cboClinic"
        Me.cboClinic.ReadOnly = False
        Me.cboClinic.Size = New System.Drawing.Size(65, 21)
        Me.cboClinic.TabIndex = 4
        Me.cboClinic.Type = TALMEBEX.Infrastructure.Control.AcceptedType.[String]
        '
        'cboLocalAgency
        '
        Me.cboLocalAgency.AllowNull = False
        Me.cboLocalAgency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocalAgency.FormattingEnabled = True
        Me.cboLocalAgency.Location = New System.Drawing.Point(75, 24)
        Me.cboLocalAgency.MyActiveList = Nothing
        Me.cboLocalAgency.MyList = Nothing
        Me.cboLocalAgency.Name = "cboLocalAgency"
        Me.cboLocalAgency.ReadOnly = False
        Me.cboLocalAgency.Size = New System.Drawing.Size(65, 21)
        Me.cboLocalAgency.TabIndex = 3
        Me.cboLocalAgency.Type = TALMEBEX.Infrastructure.Control.AcceptedType.[String]
        '
        'txtHomePhoneNumber
        '
        Me.txtHomePhoneNumber.Location = New System.Drawing.Point(281, 105)
        Me.txtHomePhoneNumber.Mask = "(999) 000-0000"
        Me.txtHomePhoneNumber.Name = "txtHomePhoneNumber"
        Me.txtHomePhoneNumber.Size = New System.Drawing.Size(121, 20)
        Me.txtHomePhoneNumber.TabIndex = 11
        Me.txtHomePhoneNumber.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'btnClear
        '
        Me.btnClear.Location = New System.Drawing.Point(541, 101)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(91, 23)
        Me.btnClear.TabIndex = 13
        Me.btnClear.Text = "C&lear"
        Me.btnClear.UseVisualStyleBackColor = True
        '
        'dtmAdvancedSearch
        '
        Me.dtmAdvancedSearch.BindType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.BindTypes.System_DateTime
        Me.dtmAdvancedSearch.CalendarForeColor = System.Drawing.Color.Black
        Me.dtmAdvancedSearch.CalendarMonthBackground = System.Drawing.Color.White
        Me.dtmAdvancedSearch.CanBeNull = True
        Me.dtmAdvancedSearch.CustomFormat = "MM/dd/yyyy"
        Me.dtmAdvancedSearch.DateAsSaved = New System.DateTimeOffset(1, 1, 1, 0, 0, 0, 0, System.TimeSpan.Parse("00:00:00"))
        Me.dtmAdvancedSearch.DateOnly = New Date(CType(0, Long))
        Me.dtmAdvancedSearch.DateType = TALMEBEX.Infrastructure.Control.WICDateTimePicker.DateTypes.CustomFormat
        Me.dtmAdvancedSearch.IncompleteDate = False
        Me.dtmAdvancedSearch.Location = New System.Drawing.Point(75, 78)
        Me.dtmAdvancedSearch.MaxDate = New Date(2079, 6, 6, 23, 59, 59, 0)
        Me.dtmAdvancedSearch.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtmAdvancedSearch.Name = "dtmAdvancedSearch"
        Me.dtmAdvancedSearch.NullableDateAsSaved = New System.DateTimeOffset(1, 1, 1, 0, 0, 0, 0, System.TimeSpan.Parse("00:00:00"))
        Me.dtmAdvancedSearch.Offset = New System.DateTimeOffset(1, 1, 1, 0, 0, 0, 0, System.TimeSpan.Parse("-05:00:00"))
        Me.dtmAdvancedSearch.ReadOnly = False
        Me.dtmAdvancedSearch.Size = New System.Drawing.Size(100, 20)
        Me.dtmAdvancedSearch.SuppressValidation = False
        Me.dtmAdvancedSearch.TabIndex = 8
        Me.dtmAdvancedSearch.UseTime = False
        Me.dtmAdvancedSearch.UseUTC = False
        Me.dtmAdvancedSearch.UsingShortDate = False
        Me.dtmAdvancedSearch.Value = New Date(CType(0, Long))
        '
        'btnAdvancedSearch
        '
        Me.btnAdvancedSearch.Location = New System.Drawing.Point(638, 101)
        Me.btnAdvancedSearch.Name = "btnAdvancedSearch"
        Me.btnAdvancedSearch.Size = New System.Drawing.Size(91, 23)
        Me.btnAdvancedSearch.TabIndex = 14
        Me.btnAdvancedSearch.Text = "&Search"
        Me.btnAdvancedSearch.UseVisualStyleBackColor = True
        '
        'hpHelp
        '
        Me.hpHelp.HelpNamespace = "TALMEBEX_Help.chm"
        '
        'colCheckBox
        '
        Me.colCheckBox.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colCheckBox.HeaderText = ""
        Me.colCheckBox.Name = "colCheckBox"
        Me.colCheckBox.Width = 23
        '
        'FamilyIdColumn
        '
        Me.FamilyIdColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.FamilyIdColumn.DataPropertyName = "FFFamilyID"
        Me.FamilyIdColumn.HeaderText = "Family ID"
        Me.FamilyIdColumn.Name = "FamilyIdColumn"
        Me.FamilyIdColumn.ReadOnly = True
        Me.FamilyIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.FamilyIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.FamilyIdColumn.Width = 68
        '
        'LAIDClinicIDDataGridViewTextBoxColumn
        '
        Me.LAIDClinicIDDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.LAIDClinicIDDataGridViewTextBoxColumn.DataPropertyName = "LAIDClinicID"
        Me.LAIDClinicIDDataGridViewTextBoxColumn.HeaderText = "LA-Clinic"
        Me.LAIDClinicIDDataGridViewTextBoxColumn.Name = "LAIDClinicIDDataGridViewTextBoxColumn"
        Me.LAIDClinicIDDataGridViewTextBoxColumn.Width = 70
        '
        'PersonIdColumn
        '
        Me.PersonIdColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.PersonIdColumn.DataPropertyName = "FFMemberID"
        Me.PersonIdColumn.HeaderText = "Person ID"
        Me.PersonIdColumn.Name = "PersonIdColumn"
        Me.PersonIdColumn.ReadOnly = True
        Me.PersonIdColumn.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.PersonIdColumn.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.PersonIdColumn.Width = 69
        '
        'ParticipantNameDataGridViewTextBoxColumn
        '
        Me.ParticipantNameDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ParticipantNameDataGridViewTextBoxColumn.DataPropertyName = "ParticipantNameFirst"
        Me.ParticipantNameDataGridViewTextBoxColumn.HeaderText = "Name"
        Me.ParticipantNameDataGridViewTextBoxColumn.MinimumWidth = 100
        Me.ParticipantNameDataGridViewTextBoxColumn.Name = "ParticipantNameDataGridViewTextBoxColumn"
        Me.ParticipantNameDataGridViewTextBoxColumn.ReadOnly = True
        Me.ParticipantNameDataGridViewTextBoxColumn.Width = 175
        '
        'CategoryDataGridViewTextBoxColumn
        '
        Me.CategoryDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.CategoryDataGridViewTextBoxColumn.DataPropertyName = "Category"
        Me.CategoryDataGridViewTextBoxColumn.HeaderText = "Category"
        Me.CategoryDataGridViewTextBoxColumn.Name = "CategoryDataGridViewTextBoxColumn"
        Me.CategoryDataGridViewTextBoxColumn.ReadOnly = True
        Me.CategoryDataGridViewTextBoxColumn.Width = 71
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "BirthDt"
        Me.DataGridViewTextBoxColumn4.HeaderText = "DOB"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 68
        '
        'WICStatusCodeDataGridViewTextBoxColumn
        '
        Me.WICStatusCodeDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.WICStatusCodeDataGridViewTextBoxColumn.DataPropertyName = "WICStatusCode"
        Me.WICStatusCodeDataGridViewTextBoxColumn.HeaderText = "WIC Status"
        Me.WICStatusCodeDataGridViewTextBoxColumn.Name = "WICStatusCodeDataGridViewTextBoxColumn"
        Me.WICStatusCodeDataGridViewTextBoxColumn.Width = 75
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "ZipCode"
        Me.DataGridViewTextBoxColumn1.HeaderText = "ZIP"
        Me.DataGridViewTextBoxColumn1.MaxInputLength = 10
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'FormattedPhoneNumberDataGridViewTextBoxColumn
        '
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.DataPropertyName = "FormattedPhoneNumber"
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.FillWeight = 150.0!
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.HeaderText = "Phone"
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.MinimumWidth = 100
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.Name = "FormattedPhoneNumberDataGridViewTextBoxColumn"
        Me.FormattedPhoneNumberDataGridViewTextBoxColumn.ReadOnly = True
        '
        'ParentGuardian2In
        '
        Me.ParentGuardian2In.DataPropertyName = "ParentGuardian2In"
        Me.ParentGuardian2In.HeaderText = "ParentGuardian2In"
        Me.ParentGuardian2In.Name = "ParentGuardian2In"
        Me.ParentGuardian2In.ReadOnly = True
        Me.ParentGuardian2In.Visible = False
        '
        'RetrieveParticipant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.lblSearchText)
        Me.Controls.Add(Me.grdRetrieveParticipant)
        Me.Controls.Add(Me.rdoAdvancedSearch)
        Me.Controls.Add(Me.rdoSimpleSearch)
        Me.Controls.Add(Me.grpSimpleSearch)
        Me.Controls.Add(Me.grpAdvancedSearch)
        Me.Controls.Add(Me.btnRetreive)
        Me.HeaderText = "Retrieve Participant"
        Me.hpHelp.SetHelpKeyword(Me, "/Clinic_Services_Panels/Activity_Panels/Retrieve_Participant_Panel.htm")
        Me.hpHelp.SetHelpNavigator(Me, System.Windows.Forms.HelpNavigator.Topic)
        Me.Name = "RetrieveParticipant"
        Me.hpHelp.SetShowHelp(Me, True)
        Me.Controls.SetChildIndex(Me.btnRetreive, 0)
        Me.Controls.SetChildIndex(Me.grpAdvancedSearch, 0)
        Me.Controls.SetChildIndex(Me.grpSimpleSearch, 0)
        Me.Controls.SetChildIndex(Me.rdoSimpleSearch, 0)
        Me.Controls.SetChildIndex(Me.rdoAdvancedSearch, 0)
        Me.Controls.SetChildIndex(Me.grdRetrieveParticipant, 0)
        Me.Controls.SetChildIndex(Me.lblSearchText, 0)
        Me.Controls.SetChildIndex(Me.txtFocus, 0)
        Me.Controls.SetChildIndex(Me.lblmodifiedDate, 0)
        Me.Controls.SetChildIndex(Me.lblModifiedUser, 0)
        CType(Me.grdRetrieveParticipant, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsRetrieveParticipant, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpSimpleSearch.ResumeLayout(False)
        Me.grpSimpleSearch.PerformLayout()
        Me.grpAdvancedSearch.ResumeLayout(False)
        Me.grpAdvancedSearch.PerformLayout()
        CType(Me.bsLocalAgency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bsClinic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InvType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FFFamilyIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents LAClinicDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FFMemberIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents NameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PartTypeCdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BirthDtDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SSNDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PartDNWICStatusCdDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ZipCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents HomePhoneNrDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BFam_ID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents extBase As TALMEBEX.Infrastructure.Control.WICExtender
    Friend WithEvents btnRetreive As System.Windows.Forms.Button
    Friend WithEvents rdoSimpleSearch As System.Windows.Forms.RadioButton
    Friend WithEvents rdoAdvancedSearch As System.Windows.Forms.RadioButton
    Friend WithEvents grdRetrieveParticipant As TALMEBEX.Infrastructure.Control.WICDataGridView
    Friend WithEvents grpSimpleSearch As System.Windows.Forms.GroupBox
    Friend WithEvents lblSearch As System.Windows.Forms.Label
    Friend WithEvents btnSimpleSearch As System.Windows.Forms.Button
    Friend WithEvents txtSimpleSearch As System.Windows.Forms.TextBox
    Friend WithEvents rdoOldPartId As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPersonId As System.Windows.Forms.RadioButton
    Friend WithEvents rdoFamilyId As System.Windows.Forms.RadioButton
    Friend WithEvents grpAdvancedSearch As System.Windows.Forms.GroupBox
    Friend WithEvents btnClear As System.Windows.Forms.Button
    Friend WithEvents dtmAdvancedSearch As TALMEBEX.Infrastructure.Control.WICDateTimePicker
    Friend WithEvents lblDateOfBirth As System.Windows.Forms.Label
    Friend WithEvents lblHomePhoneNumber As System.Windows.Forms.Label
    Friend WithEvents lblZipCode As System.Windows.Forms.Label
    Friend WithEvents txtFirstName As System.Windows.Forms.TextBox
    Friend WithEvents lblFirstName As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents lblClinicID As System.Windows.Forms.Label
    Friend WithEvents lblLocalAgencyID As System.Windows.Forms.Label
    Friend WithEvents btnAdvancedSearch As System.Windows.Forms.Button
    Friend WithEvents bsRetrieveParticipant As System.Windows.Forms.BindingSource
    Friend WithEvents txtZipCode As System.Windows.Forms.TextBox
    Friend WithEvents txtHomePhoneNumber As System.Windows.Forms.MaskedTextBox
    Friend WithEvents lblSearchText As System.Windows.Forms.Label
    Friend WithEvents chkIncludedAliasNames As System.Windows.Forms.CheckBox
    Friend WithEvents chkSoundex As System.Windows.Forms.CheckBox
    Friend WithEvents chkStatewideSketch As System.Windows.Forms.CheckBox
    Friend WithEvents cboClinic As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents cboLocalAgency As TALMEBEX.Infrastructure.Control.WICComboBox
    Friend WithEvents bsLocalAgency As System.Windows.Forms.BindingSource
    Friend WithEvents bsClinic As System.Windows.Forms.BindingSource
    Friend WithEvents txtMaskSearch As System.Windows.Forms.MaskedTextBox
    Friend WithEvents hpHelp As System.Windows.Forms.HelpProvider
    Friend WithEvents colCheckBox As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents FamilyIdColumn As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents LAIDClinicIDDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PersonIdColumn As System.Windows.Forms.DataGridViewLinkColumn
    Friend WithEvents ParticipantNameDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CategoryDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents WICStatusCodeDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FormattedPhoneNumberDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ParentGuardian2In As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
