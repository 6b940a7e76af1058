<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormMain
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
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

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormMain))
        Me.txtClient = New System.Windows.Forms.TextBox()
        Me.txtPreparedBy = New System.Windows.Forms.TextBox()
        Me.txtEquipment = New System.Windows.Forms.TextBox()
        Me.txtFactory = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dgvInput = New System.Windows.Forms.DataGridView()
        Me.radioInverter = New System.Windows.Forms.RadioButton()
        Me.radioCommercial = New System.Windows.Forms.RadioButton()
        Me.btnOutputCalc = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtPowerChargeRate = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtCO2Rate = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblVer = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblSFJR = New System.Windows.Forms.Label()
        Me.lblSFJR2 = New System.Windows.Forms.Label()
        Me.lblSFHR2 = New System.Windows.Forms.Label()
        Me.lblSFHR = New System.Windows.Forms.Label()
        Me.lblSFPR2 = New System.Windows.Forms.Label()
        Me.lblSFPR = New System.Windows.Forms.Label()
        Me.lblMMEFS2 = New System.Windows.Forms.Label()
        Me.lblMMEFS = New System.Windows.Forms.Label()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.pbMMEFS = New System.Windows.Forms.PictureBox()
        Me.pbSFPR = New System.Windows.Forms.PictureBox()
        Me.pbSFHR = New System.Windows.Forms.PictureBox()
        Me.pbSFJR = New System.Windows.Forms.PictureBox()
        Me.ColumnNo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnOutputkW = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnPoleCnt = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnVoltFreq = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.ColumnFreq = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnLoadFactor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnUnitCnt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnHourPerDay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnDayPerYear = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSFJR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSFHR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnSFPR = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ColumnMMEFS = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dgvInput, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbMMEFS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSFPR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSFHR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbSFJR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtClient
        '
        Me.txtClient.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtClient.Location = New System.Drawing.Point(16, 13)
        Me.txtClient.MaxLength = 999
        Me.txtClient.Name = "txtClient"
        Me.txtClient.Size = New System.Drawing.Size(256, 23)
        Me.txtClient.TabIndex = 0
        '
        'txtPreparedBy
        '
        Me.txtPreparedBy.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPreparedBy.Location = New System.Drawing.Point(720, 49)
        Me.txtPreparedBy.MaxLength = 999
        Me.txtPreparedBy.Multiline = True
        Me.txtPreparedBy.Name = "txtPreparedBy"
        Me.txtPreparedBy.Size = New System.Drawing.Size(199, 52)
        Me.txtPreparedBy.TabIndex = 4
        Me.txtPreparedBy.Text = "（2行以内で入力）"
        Me.txtPreparedBy.WordWrap = False
        '
        'txtEquipment
        '
        Me.txtEquipment.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtEquipment.Location = New System.Drawing.Point(401, 49)
        Me.txtEquipment.MaxLength = 999
        Me.txtEquipment.Name = "txtEquipment"
        Me.txtEquipment.Size = New System.Drawing.Size(224, 23)
        Me.txtEquipment.TabIndex = 2
        '
        'txtFactory
        '
        Me.txtFactory.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtFactory.Location = New System.Drawing.Point(66, 49)
        Me.txtFactory.MaxLength = 999
        Me.txtFactory.Name = "txtFactory"
        Me.txtFactory.Size = New System.Drawing.Size(241, 23)
        Me.txtFactory.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(283, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "様"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "工場："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(331, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "装置名："
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(657, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "作成："
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(657, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "日付："
        '
        'dgvInput
        '
        Me.dgvInput.AllowUserToAddRows = False
        Me.dgvInput.AllowUserToDeleteRows = False
        Me.dgvInput.AllowUserToResizeColumns = False
        Me.dgvInput.AllowUserToResizeRows = False
        Me.dgvInput.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInput.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgvInput.ColumnHeadersHeight = 38
        Me.dgvInput.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvInput.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColumnNo, Me.ColumnOutputkW, Me.ColumnPoleCnt, Me.ColumnVoltFreq, Me.ColumnFreq, Me.ColumnLoadFactor, Me.ColumnUnitCnt, Me.ColumnHourPerDay, Me.ColumnDayPerYear, Me.ColumnSFJR, Me.ColumnSFHR, Me.ColumnSFPR, Me.ColumnMMEFS})
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgvInput.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvInput.EnableHeadersVisualStyles = False
        Me.dgvInput.Location = New System.Drawing.Point(16, 161)
        Me.dgvInput.Name = "dgvInput"
        Me.dgvInput.RowHeadersVisible = False
        Me.dgvInput.RowTemplate.Height = 21
        Me.dgvInput.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.dgvInput.ShowCellToolTips = False
        Me.dgvInput.Size = New System.Drawing.Size(903, 130)
        Me.dgvInput.TabIndex = 9
        '
        'radioInverter
        '
        Me.radioInverter.AutoSize = True
        Me.radioInverter.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.radioInverter.Location = New System.Drawing.Point(147, 21)
        Me.radioInverter.Name = "radioInverter"
        Me.radioInverter.Size = New System.Drawing.Size(112, 19)
        Me.radioInverter.TabIndex = 5
        Me.radioInverter.Text = "インバータ運転"
        Me.radioInverter.UseVisualStyleBackColor = True
        '
        'radioCommercial
        '
        Me.radioCommercial.AutoSize = True
        Me.radioCommercial.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.radioCommercial.Location = New System.Drawing.Point(31, 21)
        Me.radioCommercial.Name = "radioCommercial"
        Me.radioCommercial.Size = New System.Drawing.Size(85, 19)
        Me.radioCommercial.TabIndex = 6
        Me.radioCommercial.Text = "商用運転"
        Me.radioCommercial.UseVisualStyleBackColor = True
        '
        'btnOutputCalc
        '
        Me.btnOutputCalc.BackColor = System.Drawing.Color.FromArgb(CType(CType(146, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(80, Byte), Integer))
        Me.btnOutputCalc.Font = New System.Drawing.Font("Meiryo UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnOutputCalc.Location = New System.Drawing.Point(764, 448)
        Me.btnOutputCalc.Name = "btnOutputCalc"
        Me.btnOutputCalc.Size = New System.Drawing.Size(166, 38)
        Me.btnOutputCalc.TabIndex = 10
        Me.btnOutputCalc.Text = "Excel レポート出力"
        Me.btnOutputCalc.UseVisualStyleBackColor = False
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.SystemColors.Control
        Me.btnClose.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClose.Location = New System.Drawing.Point(857, 496)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(73, 29)
        Me.btnClose.TabIndex = 11
        Me.btnClose.Text = "終了(&C)"
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(331, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 15)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "電気料金係数"
        '
        'txtPowerChargeRate
        '
        Me.txtPowerChargeRate.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPowerChargeRate.Location = New System.Drawing.Point(333, 113)
        Me.txtPowerChargeRate.MaxLength = 999
        Me.txtPowerChargeRate.Name = "txtPowerChargeRate"
        Me.txtPowerChargeRate.Size = New System.Drawing.Size(94, 22)
        Me.txtPowerChargeRate.TabIndex = 7
        Me.txtPowerChargeRate.Text = "16"
        Me.txtPowerChargeRate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(433, 116)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(56, 15)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "円/kWh"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.Location = New System.Drawing.Point(609, 116)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(55, 15)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "kg/kWh"
        '
        'txtCO2Rate
        '
        Me.txtCO2Rate.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCO2Rate.Location = New System.Drawing.Point(509, 113)
        Me.txtCO2Rate.MaxLength = 999
        Me.txtCO2Rate.Name = "txtCO2Rate"
        Me.txtCO2Rate.Size = New System.Drawing.Size(94, 22)
        Me.txtCO2Rate.TabIndex = 8
        Me.txtCO2Rate.Text = "0.555"
        Me.txtCO2Rate.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(507, 93)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(66, 15)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "CO2係数"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.radioInverter)
        Me.GroupBox1.Controls.Add(Me.radioCommercial)
        Me.GroupBox1.Font = New System.Drawing.Font("MS UI Gothic", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(16, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(291, 50)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "運転対象"
        '
        'dtpDate
        '
        Me.dtpDate.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.dtpDate.Location = New System.Drawing.Point(719, 13)
        Me.dtpDate.MinDate = New Date(1900, 1, 1, 0, 0, 0, 0)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(200, 23)
        Me.dtpDate.TabIndex = 3
        Me.dtpDate.Value = New Date(2014, 2, 7, 0, 0, 0, 0)
        '
        'lblVer
        '
        Me.lblVer.AutoSize = True
        Me.lblVer.Font = New System.Drawing.Font("Meiryo UI", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVer.ForeColor = System.Drawing.Color.Gray
        Me.lblVer.Location = New System.Drawing.Point(463, 27)
        Me.lblVer.Name = "lblVer"
        Me.lblVer.Size = New System.Drawing.Size(66, 18)
        Me.lblVer.TabIndex = 23
        Me.lblVer.Text = "Ver.1.01"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.Location = New System.Drawing.Point(678, 388)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(258, 17)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "運転条件の周波数は、3～60Hzで入力ください"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.Location = New System.Drawing.Point(678, 406)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(207, 17)
        Me.Label15.TabIndex = 25
        Me.Label15.Text = "負荷率は、25～125%で入力ください"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.dgvInput)
        Me.Panel1.Controls.Add(Me.txtClient)
        Me.Panel1.Controls.Add(Me.txtPreparedBy)
        Me.Panel1.Controls.Add(Me.txtEquipment)
        Me.Panel1.Controls.Add(Me.txtFactory)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.dtpDate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtCO2Rate)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtPowerChargeRate)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label10)
        Me.Panel1.Location = New System.Drawing.Point(11, 63)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(934, 303)
        Me.Panel1.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.Location = New System.Drawing.Point(327, 137)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(253, 17)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "※電気料金/CO2係数は任意でご変更ください"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Red
        Me.Label18.Location = New System.Drawing.Point(424, 90)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(15, 15)
        Me.Label18.TabIndex = 36
        Me.Label18.Text = "＊"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Red
        Me.Label10.Location = New System.Drawing.Point(568, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(15, 15)
        Me.Label10.TabIndex = 35
        Me.Label10.Text = "＊"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.Location = New System.Drawing.Point(678, 424)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(263, 17)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "出力55kW選択時は、極数6以外で選択ください"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.Location = New System.Drawing.Point(638, 499)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(140, 17)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "※MM-EFSは4極機のみ"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Red
        Me.Label17.Location = New System.Drawing.Point(673, 369)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(125, 17)
        Me.Label17.TabIndex = 34
        Me.Label17.Text = "（＊）入力必須項目"
        '
        'lblSFJR
        '
        Me.lblSFJR.AutoSize = True
        Me.lblSFJR.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSFJR.Location = New System.Drawing.Point(65, 480)
        Me.lblSFJR.Name = "lblSFJR"
        Me.lblSFJR.Size = New System.Drawing.Size(47, 17)
        Me.lblSFJR.TabIndex = 35
        Me.lblSFJR.Text = "SF-JR"
        '
        'lblSFJR2
        '
        Me.lblSFJR2.AutoSize = True
        Me.lblSFJR2.Location = New System.Drawing.Point(62, 500)
        Me.lblSFJR2.Name = "lblSFJR2"
        Me.lblSFJR2.Size = New System.Drawing.Size(53, 12)
        Me.lblSFJR2.TabIndex = 36
        Me.lblSFJR2.Text = "(IE1対応)"
        '
        'lblSFHR2
        '
        Me.lblSFHR2.AutoSize = True
        Me.lblSFHR2.Location = New System.Drawing.Point(215, 500)
        Me.lblSFHR2.Name = "lblSFHR2"
        Me.lblSFHR2.Size = New System.Drawing.Size(65, 12)
        Me.lblSFHR2.TabIndex = 38
        Me.lblSFHR2.Text = "(IE2/3対応)"
        '
        'lblSFHR
        '
        Me.lblSFHR.AutoSize = True
        Me.lblSFHR.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSFHR.Location = New System.Drawing.Point(221, 480)
        Me.lblSFHR.Name = "lblSFHR"
        Me.lblSFHR.Size = New System.Drawing.Size(51, 17)
        Me.lblSFHR.TabIndex = 37
        Me.lblSFHR.Text = "SF-HR"
        '
        'lblSFPR2
        '
        Me.lblSFPR2.AutoSize = True
        Me.lblSFPR2.Location = New System.Drawing.Point(377, 500)
        Me.lblSFPR2.Name = "lblSFPR2"
        Me.lblSFPR2.Size = New System.Drawing.Size(65, 12)
        Me.lblSFPR2.TabIndex = 40
        Me.lblSFPR2.Text = "(IE2/3対応)"
        '
        'lblSFPR
        '
        Me.lblSFPR.AutoSize = True
        Me.lblSFPR.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSFPR.Location = New System.Drawing.Point(383, 480)
        Me.lblSFPR.Name = "lblSFPR"
        Me.lblSFPR.Size = New System.Drawing.Size(50, 17)
        Me.lblSFPR.TabIndex = 39
        Me.lblSFPR.Text = "SF-PR"
        '
        'lblMMEFS2
        '
        Me.lblMMEFS2.AutoSize = True
        Me.lblMMEFS2.Location = New System.Drawing.Point(541, 500)
        Me.lblMMEFS2.Name = "lblMMEFS2"
        Me.lblMMEFS2.Size = New System.Drawing.Size(53, 12)
        Me.lblMMEFS2.TabIndex = 42
        Me.lblMMEFS2.Text = "(IE4対応)"
        '
        'lblMMEFS
        '
        Me.lblMMEFS.AutoSize = True
        Me.lblMMEFS.Font = New System.Drawing.Font("Meiryo UI", 9.5!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMMEFS.Location = New System.Drawing.Point(537, 480)
        Me.lblMMEFS.Name = "lblMMEFS"
        Me.lblMMEFS.Size = New System.Drawing.Size(63, 17)
        Me.lblMMEFS.TabIndex = 41
        Me.lblMMEFS.Text = "MM-EFS"
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.logo
        Me.PictureBox4.InitialImage = Nothing
        Me.PictureBox4.Location = New System.Drawing.Point(2, 8)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(140, 50)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox4.TabIndex = 44
        Me.PictureBox4.TabStop = False
        Me.PictureBox4.WaitOnLoad = True
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.title
        Me.PictureBox3.InitialImage = Nothing
        Me.PictureBox3.Location = New System.Drawing.Point(150, 8)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(310, 50)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 43
        Me.PictureBox3.TabStop = False
        Me.PictureBox3.WaitOnLoad = True
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.eco
        Me.PictureBox2.InitialImage = Nothing
        Me.PictureBox2.Location = New System.Drawing.Point(881, 2)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(64, 58)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.PictureBox2.TabIndex = 29
        Me.PictureBox2.TabStop = False
        Me.PictureBox2.WaitOnLoad = True
        '
        'pbMMEFS
        '
        Me.pbMMEFS.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.MM_EFS
        Me.pbMMEFS.InitialImage = Nothing
        Me.pbMMEFS.Location = New System.Drawing.Point(502, 376)
        Me.pbMMEFS.Name = "pbMMEFS"
        Me.pbMMEFS.Size = New System.Drawing.Size(131, 142)
        Me.pbMMEFS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbMMEFS.TabIndex = 33
        Me.pbMMEFS.TabStop = False
        Me.pbMMEFS.WaitOnLoad = True
        '
        'pbSFPR
        '
        Me.pbSFPR.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.SF_PR
        Me.pbSFPR.InitialImage = Nothing
        Me.pbSFPR.Location = New System.Drawing.Point(342, 376)
        Me.pbSFPR.Name = "pbSFPR"
        Me.pbSFPR.Size = New System.Drawing.Size(131, 142)
        Me.pbSFPR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSFPR.TabIndex = 32
        Me.pbSFPR.TabStop = False
        Me.pbSFPR.WaitOnLoad = True
        '
        'pbSFHR
        '
        Me.pbSFHR.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.SF_HR
        Me.pbSFHR.InitialImage = Nothing
        Me.pbSFHR.Location = New System.Drawing.Point(181, 376)
        Me.pbSFHR.Name = "pbSFHR"
        Me.pbSFHR.Size = New System.Drawing.Size(131, 142)
        Me.pbSFHR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSFHR.TabIndex = 31
        Me.pbSFHR.TabStop = False
        Me.pbSFHR.WaitOnLoad = True
        '
        'pbSFJR
        '
        Me.pbSFJR.Image = Global.CALC_REDUCING_POWER.My.Resources.Resources.SF_JR
        Me.pbSFJR.InitialImage = Nothing
        Me.pbSFJR.Location = New System.Drawing.Point(24, 376)
        Me.pbSFJR.Name = "pbSFJR"
        Me.pbSFJR.Size = New System.Drawing.Size(131, 142)
        Me.pbSFJR.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbSFJR.TabIndex = 30
        Me.pbSFJR.TabStop = False
        Me.pbSFJR.WaitOnLoad = True
        '
        'ColumnNo
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnNo.DefaultCellStyle = DataGridViewCellStyle5
        Me.ColumnNo.HeaderText = "No."
        Me.ColumnNo.MaxInputLength = 999
        Me.ColumnNo.Name = "ColumnNo"
        Me.ColumnNo.ReadOnly = True
        Me.ColumnNo.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnNo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnNo.Width = 25
        '
        'ColumnOutputkW
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnOutputkW.DefaultCellStyle = DataGridViewCellStyle6
        Me.ColumnOutputkW.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ColumnOutputkW.DisplayStyleForCurrentCellOnly = True
        Me.ColumnOutputkW.HeaderText = "出力（kW）"
        Me.ColumnOutputkW.Name = "ColumnOutputkW"
        Me.ColumnOutputkW.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnOutputkW.Width = 75
        '
        'ColumnPoleCnt
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnPoleCnt.DefaultCellStyle = DataGridViewCellStyle7
        Me.ColumnPoleCnt.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ColumnPoleCnt.DisplayStyleForCurrentCellOnly = True
        Me.ColumnPoleCnt.HeaderText = "極数（P）"
        Me.ColumnPoleCnt.Name = "ColumnPoleCnt"
        Me.ColumnPoleCnt.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnPoleCnt.Width = 75
        '
        'ColumnVoltFreq
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnVoltFreq.DefaultCellStyle = DataGridViewCellStyle8
        Me.ColumnVoltFreq.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.ColumnVoltFreq.DisplayStyleForCurrentCellOnly = True
        Me.ColumnVoltFreq.HeaderText = "電圧（V）/周波数（Hz）"
        Me.ColumnVoltFreq.Name = "ColumnVoltFreq"
        Me.ColumnVoltFreq.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnVoltFreq.Width = 130
        '
        'ColumnFreq
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnFreq.DefaultCellStyle = DataGridViewCellStyle9
        Me.ColumnFreq.HeaderText = "周波数（Hz）"
        Me.ColumnFreq.MaxInputLength = 999
        Me.ColumnFreq.Name = "ColumnFreq"
        Me.ColumnFreq.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnFreq.Width = 75
        '
        'ColumnLoadFactor
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnLoadFactor.DefaultCellStyle = DataGridViewCellStyle10
        Me.ColumnLoadFactor.HeaderText = "負荷率（%）"
        Me.ColumnLoadFactor.MaxInputLength = 999
        Me.ColumnLoadFactor.Name = "ColumnLoadFactor"
        Me.ColumnLoadFactor.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ColumnLoadFactor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnLoadFactor.Width = 70
        '
        'ColumnUnitCnt
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnUnitCnt.DefaultCellStyle = DataGridViewCellStyle1
        Me.ColumnUnitCnt.HeaderText = "台数"
        Me.ColumnUnitCnt.MaxInputLength = 999
        Me.ColumnUnitCnt.Name = "ColumnUnitCnt"
        Me.ColumnUnitCnt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnUnitCnt.Width = 60
        '
        'ColumnHourPerDay
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnHourPerDay.DefaultCellStyle = DataGridViewCellStyle2
        Me.ColumnHourPerDay.HeaderText = "時間/日"
        Me.ColumnHourPerDay.MaxInputLength = 999
        Me.ColumnHourPerDay.Name = "ColumnHourPerDay"
        Me.ColumnHourPerDay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnHourPerDay.Width = 70
        '
        'ColumnDayPerYear
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnDayPerYear.DefaultCellStyle = DataGridViewCellStyle3
        Me.ColumnDayPerYear.HeaderText = "日/年"
        Me.ColumnDayPerYear.MaxInputLength = 999
        Me.ColumnDayPerYear.Name = "ColumnDayPerYear"
        Me.ColumnDayPerYear.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnDayPerYear.Width = 60
        '
        'ColumnSFJR
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSFJR.DefaultCellStyle = DataGridViewCellStyle12
        Me.ColumnSFJR.HeaderText = "SF-JR"
        Me.ColumnSFJR.MaxInputLength = 999
        Me.ColumnSFJR.Name = "ColumnSFJR"
        Me.ColumnSFJR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSFJR.Width = 65
        '
        'ColumnSFHR
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSFHR.DefaultCellStyle = DataGridViewCellStyle13
        Me.ColumnSFHR.HeaderText = "SF-HR"
        Me.ColumnSFHR.MaxInputLength = 999
        Me.ColumnSFHR.Name = "ColumnSFHR"
        Me.ColumnSFHR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSFHR.Width = 65
        '
        'ColumnSFPR
        '
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnSFPR.DefaultCellStyle = DataGridViewCellStyle14
        Me.ColumnSFPR.HeaderText = "SF-PR"
        Me.ColumnSFPR.MaxInputLength = 999
        Me.ColumnSFPR.Name = "ColumnSFPR"
        Me.ColumnSFPR.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnSFPR.Width = 65
        '
        'ColumnMMEFS
        '
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ColumnMMEFS.DefaultCellStyle = DataGridViewCellStyle15
        Me.ColumnMMEFS.HeaderText = "MM-EFS"
        Me.ColumnMMEFS.MaxInputLength = 999
        Me.ColumnMMEFS.Name = "ColumnMMEFS"
        Me.ColumnMMEFS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ColumnMMEFS.Width = 65
        '
        'FormMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(956, 535)
        Me.Controls.Add(Me.PictureBox4)
        Me.Controls.Add(Me.PictureBox3)
        Me.Controls.Add(Me.lblMMEFS2)
        Me.Controls.Add(Me.lblMMEFS)
        Me.Controls.Add(Me.lblSFPR2)
        Me.Controls.Add(Me.lblSFPR)
        Me.Controls.Add(Me.lblSFHR2)
        Me.Controls.Add(Me.lblSFHR)
        Me.Controls.Add(Me.lblSFJR2)
        Me.Controls.Add(Me.lblSFJR)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.lblVer)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.btnOutputCalc)
        Me.Controls.Add(Me.pbMMEFS)
        Me.Controls.Add(Me.pbSFPR)
        Me.Controls.Add(Me.pbSFHR)
        Me.Controls.Add(Me.pbSFJR)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MaximizeBox = False
        Me.Name = "FormMain"
        Me.Text = "モータ省エネ計算システム"
        CType(Me.dgvInput, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbMMEFS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSFPR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSFHR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbSFJR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtClient As System.Windows.Forms.TextBox
    Friend WithEvents txtPreparedBy As System.Windows.Forms.TextBox
    Friend WithEvents txtEquipment As System.Windows.Forms.TextBox
    Friend WithEvents txtFactory As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents dgvInput As System.Windows.Forms.DataGridView
    Friend WithEvents radioInverter As System.Windows.Forms.RadioButton
    Friend WithEvents radioCommercial As System.Windows.Forms.RadioButton
    Friend WithEvents btnOutputCalc As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPowerChargeRate As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCO2Rate As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblVer As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents pbSFJR As System.Windows.Forms.PictureBox
    Friend WithEvents pbSFHR As System.Windows.Forms.PictureBox
    Friend WithEvents pbSFPR As System.Windows.Forms.PictureBox
    Friend WithEvents pbMMEFS As System.Windows.Forms.PictureBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblSFJR As System.Windows.Forms.Label
    Friend WithEvents lblSFJR2 As System.Windows.Forms.Label
    Friend WithEvents lblSFHR2 As System.Windows.Forms.Label
    Friend WithEvents lblSFHR As System.Windows.Forms.Label
    Friend WithEvents lblSFPR2 As System.Windows.Forms.Label
    Friend WithEvents lblSFPR As System.Windows.Forms.Label
    Friend WithEvents lblMMEFS2 As System.Windows.Forms.Label
    Friend WithEvents lblMMEFS As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnOutputkW As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnPoleCnt As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnVoltFreq As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents ColumnFreq As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnLoadFactor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnUnitCnt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnHourPerDay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnDayPerYear As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSFJR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSFHR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnSFPR As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColumnMMEFS As System.Windows.Forms.DataGridViewTextBoxColumn

End Class
