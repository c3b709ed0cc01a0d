<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChannelEditor
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As DataGridViewCellStyle = New DataGridViewCellStyle()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(frmChannelEditor))
        Grid = New DataGridView()
        colBank = New DataGridViewTextBoxColumn()
        colChannel = New DataGridViewTextBoxColumn()
        colFrequency = New DataGridViewTextBoxColumn()
        colTag = New DataGridViewTextBoxColumn()
        colStep = New DataGridViewComboBoxColumn()
        colMode = New DataGridViewComboBoxColumn()
        colIFBand = New DataGridViewComboBoxColumn()
        colCCode = New DataGridViewComboBoxColumn()
        colDmrSlot = New DataGridViewComboBoxColumn()
        colProtect = New DataGridViewComboBoxColumn()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        btnWriteFile = New Button()
        btnCancel = New Button()
        Display = New TextBox()
        btnImportFromDV = New Button()
        StatusBar = New StatusStrip()
        StatusLabel = New ToolStripStatusLabel()
        CType(Grid, ComponentModel.ISupportInitialize).BeginInit()
        StatusBar.SuspendLayout()
        SuspendLayout()
        ' 
        ' Grid
        ' 
        Grid.AllowUserToAddRows = False
        DataGridViewCellStyle5.Alignment = DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = Color.DarkRed
        DataGridViewCellStyle5.Font = New Font("Segoe UI", 9F, FontStyle.Bold, GraphicsUnit.Point)
        DataGridViewCellStyle5.ForeColor = Color.Yellow
        DataGridViewCellStyle5.SelectionBackColor = Color.FromArgb(CByte(255), CByte(128), CByte(0))
        DataGridViewCellStyle5.SelectionForeColor = Color.Black
        DataGridViewCellStyle5.WrapMode = DataGridViewTriState.True
        Grid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Grid.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Grid.Columns.AddRange(New DataGridViewColumn() {colBank, colChannel, colFrequency, colTag, colStep, colMode, colIFBand, colCCode, colDmrSlot, colProtect})
        Grid.EnableHeadersVisualStyles = False
        Grid.Location = New Point(9, 180)
        Grid.Margin = New Padding(3, 4, 3, 4)
        Grid.MultiSelect = False
        Grid.Name = "Grid"
        DataGridViewCellStyle6.Alignment = DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = SystemColors.Control
        DataGridViewCellStyle6.Font = New Font("Segoe UI", 9F, FontStyle.Regular, GraphicsUnit.Point)
        DataGridViewCellStyle6.ForeColor = SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = DataGridViewTriState.True
        Grid.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
        Grid.RowHeadersVisible = False
        Grid.RowHeadersWidth = 51
        Grid.RowTemplate.Height = 25
        Grid.ScrollBars = ScrollBars.Vertical
        Grid.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Grid.Size = New Size(903, 533)
        Grid.TabIndex = 0
        ' 
        ' colBank
        ' 
        DataGridViewCellStyle10.Alignment = DataGridViewContentAlignment.MiddleCenter
        colBank.DefaultCellStyle = DataGridViewCellStyle10
        colBank.HeaderText = "BANK"
        colBank.MinimumWidth = 6
        colBank.Name = "colBank"
        colBank.ReadOnly = True
        colBank.Resizable = DataGridViewTriState.False
        colBank.SortMode = DataGridViewColumnSortMode.NotSortable
        colBank.ToolTipText = "Number Channel"
        colBank.Width = 40
        ' 
        ' colChannel
        ' 
        DataGridViewCellStyle7.Alignment = DataGridViewContentAlignment.MiddleCenter
        colChannel.DefaultCellStyle = DataGridViewCellStyle7
        colChannel.HeaderText = "CHANNEL"
        colChannel.MinimumWidth = 6
        colChannel.Name = "colChannel"
        colChannel.ReadOnly = True
        colChannel.SortMode = DataGridViewColumnSortMode.NotSortable
        colChannel.ToolTipText = "Number Channel"
        colChannel.Width = 70
        ' 
        ' colFrequency
        ' 
        DataGridViewCellStyle8.Alignment = DataGridViewContentAlignment.MiddleCenter
        colFrequency.DefaultCellStyle = DataGridViewCellStyle8
        colFrequency.HeaderText = "FREQUENCY"
        colFrequency.MinimumWidth = 6
        colFrequency.Name = "colFrequency"
        colFrequency.Resizable = DataGridViewTriState.False
        colFrequency.SortMode = DataGridViewColumnSortMode.NotSortable
        colFrequency.ToolTipText = "Channel Frequency"
        colFrequency.Width = 90
        ' 
        ' colTag
        ' 
        DataGridViewCellStyle1.Alignment = DataGridViewContentAlignment.MiddleLeft
        colTag.DefaultCellStyle = DataGridViewCellStyle1
        colTag.HeaderText = "TAG"
        colTag.MinimumWidth = 6
        colTag.Name = "colTag"
        colTag.Resizable = DataGridViewTriState.False
        colTag.SortMode = DataGridViewColumnSortMode.NotSortable
        colTag.ToolTipText = "Channel Name"
        colTag.Width = 120
        ' 
        ' colStep
        ' 
        DataGridViewCellStyle2.Alignment = DataGridViewContentAlignment.MiddleCenter
        colStep.DefaultCellStyle = DataGridViewCellStyle2
        colStep.HeaderText = "STEP"
        colStep.Items.AddRange(New Object() {"10Hz", "50Hz", "0.1kHz", "0.5kHz", "1kHz", "2kHz", "5kHz", "6.25kHz", "7.5kHz", "8.33kHz", "9kHz", "10kHz", "12.5kHz", "15kHz", "20kHz", "25kHz", "30kHz", "50kHz", "100kHz", "250kHz", "500kHz"})
        colStep.MinimumWidth = 6
        colStep.Name = "colStep"
        colStep.Resizable = DataGridViewTriState.False
        colStep.ToolTipText = "Frequency Step"
        colStep.Width = 80
        ' 
        ' colMode
        ' 
        DataGridViewCellStyle3.Alignment = DataGridViewContentAlignment.MiddleCenter
        colMode.DefaultCellStyle = DataGridViewCellStyle3
        colMode.HeaderText = "MODE"
        colMode.Items.AddRange(New Object() {"A-Auto", "FM", "AM", "YAESU", "USB", "LSB", "CW", "DMR", "DSTAR", "ALINCO", "D-CR", "P25", "dPMR", "T-DM", "T-TC", "Aut1"})
        colMode.MinimumWidth = 6
        colMode.Name = "colMode"
        colMode.Resizable = DataGridViewTriState.False
        colMode.ToolTipText = "Frequency Mode"
        colMode.Width = 110
        ' 
        ' colIFBand
        ' 
        DataGridViewCellStyle9.Alignment = DataGridViewContentAlignment.MiddleCenter
        colIFBand.DefaultCellStyle = DataGridViewCellStyle9
        colIFBand.HeaderText = "IF BAND"
        colIFBand.Items.AddRange(New Object() {"200KHz", "100KHz", "30KHz", "15KHz", "6KHz", "15KHz", "8KHz", "5.5KHz", "3.8KHz", "5.5KHz", "1.8KHz", "2.6KHz", "1.8KHz", "500Hz", "200Hz"})
        colIFBand.MinimumWidth = 6
        colIFBand.Name = "colIFBand"
        colIFBand.Resizable = DataGridViewTriState.False
        colIFBand.ToolTipText = "IF Band"
        colIFBand.Width = 80
        ' 
        ' colCCode
        ' 
        DataGridViewCellStyle4.Alignment = DataGridViewContentAlignment.MiddleCenter
        colCCode.DefaultCellStyle = DataGridViewCellStyle4
        colCCode.HeaderText = "C. CODE"
        colCCode.Items.AddRange(New Object() {"00", "01", "02", "03", "04", "05", "06", "07", "08", "09", "10", "11", "12", "13", "14", "15"})
        colCCode.MinimumWidth = 6
        colCCode.Name = "colCCode"
        colCCode.Resizable = DataGridViewTriState.False
        colCCode.ToolTipText = "Color Code"
        colCCode.Width = 60
        ' 
        ' colDmrSlot
        ' 
        DataGridViewCellStyle11.Alignment = DataGridViewContentAlignment.MiddleCenter
        colDmrSlot.DefaultCellStyle = DataGridViewCellStyle11
        colDmrSlot.HeaderText = "DMR SLOT"
        colDmrSlot.Items.AddRange(New Object() {"1+2", "2+1", "1", "2"})
        colDmrSlot.MinimumWidth = 6
        colDmrSlot.Name = "colDmrSlot"
        colDmrSlot.Resizable = DataGridViewTriState.False
        colDmrSlot.ToolTipText = "DMR Slot"
        colDmrSlot.Width = 60
        ' 
        ' colProtect
        ' 
        DataGridViewCellStyle12.Alignment = DataGridViewContentAlignment.MiddleCenter
        colProtect.DefaultCellStyle = DataGridViewCellStyle12
        colProtect.HeaderText = "PR.CT"
        colProtect.Items.AddRange(New Object() {"OFF", "ON"})
        colProtect.MinimumWidth = 6
        colProtect.Name = "colProtect"
        colProtect.Resizable = DataGridViewTriState.False
        colProtect.ToolTipText = "Channel Protect"
        colProtect.Width = 60
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Consolas", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label1.ForeColor = Color.DarkBlue
        Label1.Location = New Point(9, 21)
        Label1.Name = "Label1"
        Label1.Size = New Size(109, 23)
        Label1.TabIndex = 2
        Label1.Text = "TYPE FILE"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Font = New Font("Consolas", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label2.ForeColor = Color.DarkBlue
        Label2.Location = New Point(9, 64)
        Label2.Name = "Label2"
        Label2.Size = New Size(98, 23)
        Label2.TabIndex = 3
        Label2.Text = "FIRMWARE"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Font = New Font("Consolas", 12F, FontStyle.Bold, GraphicsUnit.Point)
        Label3.ForeColor = Color.DarkBlue
        Label3.Location = New Point(9, 107)
        Label3.Name = "Label3"
        Label3.Size = New Size(109, 23)
        Label3.TabIndex = 4
        Label3.Text = "DATE/TIME"
        ' 
        ' btnWriteFile
        ' 
        btnWriteFile.Location = New Point(766, 141)
        btnWriteFile.Margin = New Padding(3, 4, 3, 4)
        btnWriteFile.Name = "btnWriteFile"
        btnWriteFile.Size = New Size(146, 31)
        btnWriteFile.TabIndex = 5
        btnWriteFile.Text = "WRITE and CLOSE"
        btnWriteFile.UseVisualStyleBackColor = True
        ' 
        ' btnCancel
        ' 
        btnCancel.Location = New Point(603, 141)
        btnCancel.Margin = New Padding(3, 4, 3, 4)
        btnCancel.Name = "btnCancel"
        btnCancel.Size = New Size(146, 31)
        btnCancel.TabIndex = 6
        btnCancel.Text = "CANCEL and CLOSE"
        btnCancel.UseVisualStyleBackColor = True
        ' 
        ' Display
        ' 
        Display.Location = New Point(377, 12)
        Display.Multiline = True
        Display.Name = "Display"
        Display.ScrollBars = ScrollBars.Both
        Display.Size = New Size(535, 118)
        Display.TabIndex = 7
        ' 
        ' btnImportFromDV
        ' 
        btnImportFromDV.Location = New Point(9, 141)
        btnImportFromDV.Margin = New Padding(3, 4, 3, 4)
        btnImportFromDV.Name = "btnImportFromDV"
        btnImportFromDV.Size = New Size(203, 31)
        btnImportFromDV.TabIndex = 8
        btnImportFromDV.Text = "IMPORT FROM DV"
        btnImportFromDV.TextAlign = ContentAlignment.TopCenter
        btnImportFromDV.UseVisualStyleBackColor = True
        ' 
        ' StatusBar
        ' 
        StatusBar.ImageScalingSize = New Size(20, 20)
        StatusBar.Items.AddRange(New ToolStripItem() {StatusLabel})
        StatusBar.Location = New Point(0, 730)
        StatusBar.Name = "StatusBar"
        StatusBar.Size = New Size(918, 22)
        StatusBar.TabIndex = 9
        StatusBar.Text = "StatusBar"
        ' 
        ' StatusLabel
        ' 
        StatusLabel.Font = New Font("Segoe UI", 10.8F, FontStyle.Regular, GraphicsUnit.Point)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New Size(0, 16)
        ' 
        ' frmChannelEditor
        ' 
        AutoScaleDimensions = New SizeF(8F, 20F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(918, 752)
        Controls.Add(StatusBar)
        Controls.Add(btnImportFromDV)
        Controls.Add(Display)
        Controls.Add(btnCancel)
        Controls.Add(btnWriteFile)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(Grid)
        FormBorderStyle = FormBorderStyle.Fixed3D
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Margin = New Padding(3, 4, 3, 4)
        Name = "frmChannelEditor"
        Text = "CHANNELS EDITOR"
        CType(Grid, ComponentModel.ISupportInitialize).EndInit()
        StatusBar.ResumeLayout(False)
        StatusBar.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Grid As DataGridView
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents btnWriteFile As Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents Display As TextBox
    Friend WithEvents btnImportFromDV As Button
    Friend WithEvents colBank As DataGridViewTextBoxColumn
    Friend WithEvents colChannel As DataGridViewTextBoxColumn
    Friend WithEvents colFrequency As DataGridViewTextBoxColumn
    Friend WithEvents colTag As DataGridViewTextBoxColumn
    Friend WithEvents colStep As DataGridViewComboBoxColumn
    Friend WithEvents colMode As DataGridViewComboBoxColumn
    Friend WithEvents colIFBand As DataGridViewComboBoxColumn
    Friend WithEvents colCCode As DataGridViewComboBoxColumn
    Friend WithEvents colDmrSlot As DataGridViewComboBoxColumn
    Friend WithEvents colProtect As DataGridViewComboBoxColumn
    Friend WithEvents StatusBar As StatusStrip
    Friend WithEvents StatusLabel As ToolStripStatusLabel
End Class
