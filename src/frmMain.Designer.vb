<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits selteZoClasses.selteZoLook.gMForm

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
        Me.cboTables = New System.Windows.Forms.ComboBox()
        Me.cmdJoins = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdFields = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdCondition = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdOrder = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdRecall = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdRun = New selteZoClasses.selteZoLook.gmButton()
        Me.txtSQL = New System.Windows.Forms.TextBox()
        Me.dgvRows = New System.Windows.Forms.DataGridView()
        CType(Me.dgvRows, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboTables
        '
        Me.cboTables.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTables.FormattingEnabled = True
        Me.cboTables.Location = New System.Drawing.Point(12, 13)
        Me.cboTables.Name = "cboTables"
        Me.cboTables.Size = New System.Drawing.Size(200, 21)
        Me.cboTables.TabIndex = 0
        '
        'cmdJoins
        '
        Me.cmdJoins.Location = New System.Drawing.Point(228, 12)
        Me.cmdJoins.Name = "cmdJoins"
        Me.cmdJoins.Size = New System.Drawing.Size(84, 23)
        Me.cmdJoins.TabIndex = 1
        Me.cmdJoins.Text = "&Joins..."
        Me.cmdJoins.UseVisualStyleBackColor = True
        '
        'cmdFields
        '
        Me.cmdFields.Location = New System.Drawing.Point(318, 12)
        Me.cmdFields.Name = "cmdFields"
        Me.cmdFields.Size = New System.Drawing.Size(84, 23)
        Me.cmdFields.TabIndex = 2
        Me.cmdFields.Text = "&Fields..."
        Me.cmdFields.UseVisualStyleBackColor = True
        '
        'cmdCondition
        '
        Me.cmdCondition.Location = New System.Drawing.Point(408, 12)
        Me.cmdCondition.Name = "cmdCondition"
        Me.cmdCondition.Size = New System.Drawing.Size(84, 23)
        Me.cmdCondition.TabIndex = 3
        Me.cmdCondition.Text = "&Condition..."
        Me.cmdCondition.UseVisualStyleBackColor = True
        '
        'cmdOrder
        '
        Me.cmdOrder.Location = New System.Drawing.Point(498, 12)
        Me.cmdOrder.Name = "cmdOrder"
        Me.cmdOrder.Size = New System.Drawing.Size(84, 23)
        Me.cmdOrder.TabIndex = 4
        Me.cmdOrder.Text = "&Order..."
        Me.cmdOrder.UseVisualStyleBackColor = True
        '
        'cmdRecall
        '
        Me.cmdRecall.Location = New System.Drawing.Point(588, 12)
        Me.cmdRecall.Name = "cmdRecall"
        Me.cmdRecall.Size = New System.Drawing.Size(84, 23)
        Me.cmdRecall.TabIndex = 5
        Me.cmdRecall.Text = "&Recall..."
        Me.cmdRecall.UseVisualStyleBackColor = True
        '
        'cmdRun
        '
        Me.cmdRun.Location = New System.Drawing.Point(698, 12)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(84, 23)
        Me.cmdRun.TabIndex = 6
        Me.cmdRun.Text = "R&un"
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'txtSQL
        '
        Me.txtSQL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSQL.Location = New System.Drawing.Point(12, 44)
        Me.txtSQL.Multiline = True
        Me.txtSQL.Name = "txtSQL"
        Me.txtSQL.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtSQL.Size = New System.Drawing.Size(770, 60)
        Me.txtSQL.TabIndex = 7
        '
        'dgvRows
        '
        Me.dgvRows.AllowUserToAddRows = False
        Me.dgvRows.AllowUserToDeleteRows = False
        Me.dgvRows.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvRows.Location = New System.Drawing.Point(12, 114)
        Me.dgvRows.Name = "dgvRows"
        Me.dgvRows.ReadOnly = True
        Me.dgvRows.Size = New System.Drawing.Size(770, 400)
        Me.dgvRows.TabIndex = 8
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 526)
        Me.Controls.Add(Me.dgvRows)
        Me.Controls.Add(Me.txtSQL)
        Me.Controls.Add(Me.cmdRun)
        Me.Controls.Add(Me.cmdRecall)
        Me.Controls.Add(Me.cmdOrder)
        Me.Controls.Add(Me.cmdCondition)
        Me.Controls.Add(Me.cmdFields)
        Me.Controls.Add(Me.cmdJoins)
        Me.Controls.Add(Me.cboTables)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SelteZo DataReader"
        CType(Me.dgvRows, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboTables As System.Windows.Forms.ComboBox
    Friend WithEvents cmdJoins As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdFields As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdCondition As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdOrder As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdRecall As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdRun As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents txtSQL As System.Windows.Forms.TextBox
    Friend WithEvents dgvRows As System.Windows.Forms.DataGridView

End Class
