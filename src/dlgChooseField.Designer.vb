<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgChooseField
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New selteZoClasses.selteZoLook.gmButton()
        Me.Cancel_Button = New selteZoClasses.selteZoLook.gmButton()
        Me.lbUnselected = New System.Windows.Forms.ListBox()
        Me.lbSelected = New System.Windows.Forms.ListBox()
        Me.cmdAddOne = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdAddAll = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdDelOne = New selteZoClasses.selteZoLook.gmButton()
        Me.cmdDelAll = New selteZoClasses.selteZoLook.gmButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(547, 274)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'lbUnselected
        '
        Me.lbUnselected.FormattingEnabled = True
        Me.lbUnselected.Location = New System.Drawing.Point(34, 29)
        Me.lbUnselected.Name = "lbUnselected"
        Me.lbUnselected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbUnselected.Size = New System.Drawing.Size(257, 238)
        Me.lbUnselected.TabIndex = 1
        '
        'lbSelected
        '
        Me.lbSelected.FormattingEnabled = True
        Me.lbSelected.Location = New System.Drawing.Point(406, 29)
        Me.lbSelected.Name = "lbSelected"
        Me.lbSelected.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.lbSelected.Size = New System.Drawing.Size(257, 238)
        Me.lbSelected.TabIndex = 2
        '
        'cmdAddOne
        '
        Me.cmdAddOne.Location = New System.Drawing.Point(323, 57)
        Me.cmdAddOne.Name = "cmdAddOne"
        Me.cmdAddOne.Size = New System.Drawing.Size(42, 24)
        Me.cmdAddOne.TabIndex = 3
        Me.cmdAddOne.Text = ">"
        Me.cmdAddOne.UseVisualStyleBackColor = True
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Location = New System.Drawing.Point(323, 109)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(42, 24)
        Me.cmdAddAll.TabIndex = 4
        Me.cmdAddAll.Text = ">>"
        Me.cmdAddAll.UseVisualStyleBackColor = True
        '
        'cmdDelOne
        '
        Me.cmdDelOne.Location = New System.Drawing.Point(323, 161)
        Me.cmdDelOne.Name = "cmdDelOne"
        Me.cmdDelOne.Size = New System.Drawing.Size(42, 24)
        Me.cmdDelOne.TabIndex = 5
        Me.cmdDelOne.Text = "<"
        Me.cmdDelOne.UseVisualStyleBackColor = True
        '
        'cmdDelAll
        '
        Me.cmdDelAll.Location = New System.Drawing.Point(323, 213)
        Me.cmdDelAll.Name = "cmdDelAll"
        Me.cmdDelAll.Size = New System.Drawing.Size(42, 24)
        Me.cmdDelAll.TabIndex = 6
        Me.cmdDelAll.Text = "<<"
        Me.cmdDelAll.UseVisualStyleBackColor = True
        '
        'dlgChooseField
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(705, 315)
        Me.Controls.Add(Me.cmdDelAll)
        Me.Controls.Add(Me.cmdDelOne)
        Me.Controls.Add(Me.cmdAddAll)
        Me.Controls.Add(Me.cmdAddOne)
        Me.Controls.Add(Me.lbSelected)
        Me.Controls.Add(Me.lbUnselected)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgChooseField"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Output Fields"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents Cancel_Button As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents lbUnselected As System.Windows.Forms.ListBox
    Friend WithEvents lbSelected As System.Windows.Forms.ListBox
    Friend WithEvents cmdAddOne As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdAddAll As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdDelOne As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents cmdDelAll As selteZoClasses.selteZoLook.gmButton

End Class
