<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmGetWeight
    Inherits J2.myBaseForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnDone = New J2.myCommonButton()
        Me.btnCancel = New J2.myCommonButton()
        Me.cmbDevices = New J2.myComboBox()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtItemDescription = New J2.myTextBox()
        Me.txtWeight = New J2.myTextBox()
        Me.lblKgAt = New J2.myLabel()
        Me.lblEqual = New J2.myLabel()
        Me.txtUnitPrice = New J2.myTextBox()
        Me.txtTotValue = New J2.myTextBox()
        Me.pbRefresh = New J2.myProgressBar()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.AutoSize = True
        Me.TableLayoutPanel1.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel1.Controls.Add(Me.btnDone, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.btnCancel, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmbDevices, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(0, 78)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(580, 31)
        Me.TableLayoutPanel1.TabIndex = 2
        '
        'btnDone
        '
        Me.btnDone.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDone.CommonButtonText = J2.myCommonButton.enumCommonButtons.OK
        Me.btnDone.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnDone.Location = New System.Drawing.Point(421, 3)
        Me.btnDone.Name = "btnDone"
        Me.btnDone.Size = New System.Drawing.Size(75, 25)
        Me.btnDone.TabIndex = 0
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.CommonButtonText = J2.myCommonButton.enumCommonButtons.Cancel
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(502, 3)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 25)
        Me.btnCancel.TabIndex = 1
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'cmbDevices
        '
        Me.cmbDevices.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmbDevices.DisplayMember = "Key"
        Me.cmbDevices.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.0!)
        Me.cmbDevices.FormattingEnabled = True
        Me.cmbDevices.Location = New System.Drawing.Point(3, 7)
        Me.cmbDevices.Name = "cmbDevices"
        Me.cmbDevices.Size = New System.Drawing.Size(311, 20)
        Me.cmbDevices.TabIndex = 2
        Me.cmbDevices.ValueMember = "Value"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.AutoSize = True
        Me.TableLayoutPanel2.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.TableLayoutPanel2.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel2.ColumnCount = 9
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.TableLayoutPanel2.Controls.Add(Me.txtItemDescription, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.txtWeight, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblKgAt, 2, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.lblEqual, 6, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtUnitPrice, 4, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.txtTotValue, 8, 1)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 2
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(580, 74)
        Me.TableLayoutPanel2.TabIndex = 0
        '
        'txtItemDescription
        '
        Me.txtItemDescription.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TableLayoutPanel2.SetColumnSpan(Me.txtItemDescription, 9)
        Me.txtItemDescription.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtItemDescription.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtItemDescription.Freeze = True
        Me.txtItemDescription.Location = New System.Drawing.Point(3, 3)
        Me.txtItemDescription.Name = "txtItemDescription"
        Me.txtItemDescription.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtItemDescription.Size = New System.Drawing.Size(574, 31)
        Me.txtItemDescription.TabIndex = 5
        Me.txtItemDescription.Text = "<Item Description>"
        '
        'txtWeight
        '
        Me.txtWeight.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtWeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWeight.Freeze = True
        Me.txtWeight.Location = New System.Drawing.Point(3, 40)
        Me.txtWeight.Name = "txtWeight"
        Me.txtWeight.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtWeight.Size = New System.Drawing.Size(144, 31)
        Me.txtWeight.TabIndex = 0
        Me.txtWeight.Text = "0.000"
        Me.txtWeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtWeight.TextType.Accuracy = 3
        Me.txtWeight.TextType.RegExOnLine = "^(\d{0,13})([.]\d{0,3})?$"
        Me.txtWeight.TextType.Type = "Numeric"
        '
        'lblKgAt
        '
        Me.lblKgAt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKgAt.AutoSize = True
        Me.lblKgAt.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblKgAt.Location = New System.Drawing.Point(167, 42)
        Me.lblKgAt.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblKgAt.Name = "lblKgAt"
        Me.lblKgAt.Size = New System.Drawing.Size(66, 25)
        Me.lblKgAt.TabIndex = 1
        Me.lblKgAt.Text = "kg @"
        Me.lblKgAt.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lblEqual
        '
        Me.lblEqual.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblEqual.AutoSize = True
        Me.lblEqual.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold)
        Me.lblEqual.Location = New System.Drawing.Point(401, 42)
        Me.lblEqual.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblEqual.Name = "lblEqual"
        Me.lblEqual.Size = New System.Drawing.Size(25, 25)
        Me.lblEqual.TabIndex = 2
        Me.lblEqual.Text = "="
        Me.lblEqual.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtUnitPrice
        '
        Me.txtUnitPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtUnitPrice.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUnitPrice.Freeze = True
        Me.txtUnitPrice.Location = New System.Drawing.Point(253, 40)
        Me.txtUnitPrice.Name = "txtUnitPrice"
        Me.txtUnitPrice.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtUnitPrice.Size = New System.Drawing.Size(128, 31)
        Me.txtUnitPrice.TabIndex = 3
        Me.txtUnitPrice.Text = "0.000"
        Me.txtUnitPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtUnitPrice.TextType.Accuracy = 3
        Me.txtUnitPrice.TextType.RegExOnLine = "^(\d{0,13})([.]\d{0,3})?$"
        Me.txtUnitPrice.TextType.Type = "Numeric"
        '
        'txtTotValue
        '
        Me.txtTotValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTotValue.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotValue.Freeze = True
        Me.txtTotValue.Location = New System.Drawing.Point(446, 40)
        Me.txtTotValue.Name = "txtTotValue"
        Me.txtTotValue.ScrollBars = System.Windows.Forms.ScrollBars.Horizontal
        Me.txtTotValue.Size = New System.Drawing.Size(131, 31)
        Me.txtTotValue.TabIndex = 4
        Me.txtTotValue.Text = "0.000"
        Me.txtTotValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTotValue.TextType.Accuracy = 3
        Me.txtTotValue.TextType.RegExOnLine = "^(\d{0,13})([.]\d{0,3})?$"
        Me.txtTotValue.TextType.Type = "Numeric"
        '
        'pbRefresh
        '
        Me.pbRefresh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pbRefresh.Location = New System.Drawing.Point(0, 74)
        Me.pbRefresh.Maximum = 10
        Me.pbRefresh.Name = "pbRefresh"
        Me.pbRefresh.Size = New System.Drawing.Size(580, 4)
        Me.pbRefresh.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        Me.pbRefresh.TabIndex = 3
        Me.pbRefresh.Value = 10
        '
        'frmGetWeight
        '
        Me.AcceptButton = Me.btnDone
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(580, 109)
        Me.ControlBox = False
        Me.Controls.Add(Me.pbRefresh)
        Me.Controls.Add(Me.TableLayoutPanel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.MaximumSize = New System.Drawing.Size(596, 148)
        Me.MinimumSize = New System.Drawing.Size(596, 148)
        Me.Name = "frmGetWeight"
        Me.SecurityLevel = J2.myBaseForm.enumFormSecurityLevel.Free
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Get Weight - POS for .Net"
        Me.TopMost = True
        Me.UserLevel = J2.User.UserLevelFlag.Administrator
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents btnDone As J2.myCommonButton
    Friend WithEvents btnCancel As J2.myCommonButton
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents txtWeight As J2.myTextBox
    Friend WithEvents txtItemDescription As J2.myTextBox
    Friend WithEvents lblKgAt As J2.myLabel
    Friend WithEvents lblEqual As J2.myLabel
    Friend WithEvents txtUnitPrice As J2.myTextBox
    Friend WithEvents txtTotValue As J2.myTextBox
    Friend WithEvents pbRefresh As J2.myProgressBar
    Friend WithEvents cmbDevices As J2.myComboBox
End Class
