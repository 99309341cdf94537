<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dlgSite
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(dlgSite))
        Me.OK_Button = New selteZoClasses.selteZoLook.gmButton
        Me.rbSite1 = New System.Windows.Forms.RadioButton
        Me.rbSite2 = New System.Windows.Forms.RadioButton
        Me.rbSite3 = New System.Windows.Forms.RadioButton
        Me.rbsite4 = New System.Windows.Forms.RadioButton
        Me.ttSite = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        Me.ttSite.SetToolTip(Me.OK_Button, resources.GetString("OK_Button.ToolTip"))
        '
        'rbSite1
        '
        resources.ApplyResources(Me.rbSite1, "rbSite1")
        Me.rbSite1.Checked = True
        Me.rbSite1.Name = "rbSite1"
        Me.rbSite1.TabStop = True
        Me.ttSite.SetToolTip(Me.rbSite1, resources.GetString("rbSite1.ToolTip"))
        Me.rbSite1.UseVisualStyleBackColor = True
        '
        'rbSite2
        '
        resources.ApplyResources(Me.rbSite2, "rbSite2")
        Me.rbSite2.Name = "rbSite2"
        Me.ttSite.SetToolTip(Me.rbSite2, resources.GetString("rbSite2.ToolTip"))
        Me.rbSite2.UseVisualStyleBackColor = True
        '
        'rbSite3
        '
        resources.ApplyResources(Me.rbSite3, "rbSite3")
        Me.rbSite3.Name = "rbSite3"
        Me.ttSite.SetToolTip(Me.rbSite3, resources.GetString("rbSite3.ToolTip"))
        Me.rbSite3.UseVisualStyleBackColor = True
        '
        'rbsite4
        '
        resources.ApplyResources(Me.rbsite4, "rbsite4")
        Me.rbsite4.Name = "rbsite4"
        Me.ttSite.SetToolTip(Me.rbsite4, resources.GetString("rbsite4.ToolTip"))
        Me.rbsite4.UseVisualStyleBackColor = True
        '
        'dlgSite
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ControlBox = False
        Me.Controls.Add(Me.rbsite4)
        Me.Controls.Add(Me.rbSite3)
        Me.Controls.Add(Me.rbSite2)
        Me.Controls.Add(Me.rbSite1)
        Me.Controls.Add(Me.OK_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "dlgSite"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As selteZoClasses.selteZoLook.gmButton
    Friend WithEvents rbSite1 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSite2 As System.Windows.Forms.RadioButton
    Friend WithEvents rbSite3 As System.Windows.Forms.RadioButton
    Friend WithEvents rbsite4 As System.Windows.Forms.RadioButton
    Friend WithEvents ttSite As System.Windows.Forms.ToolTip

End Class
