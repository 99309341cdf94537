''' <summary>
''' A login gate that shows a usage disclaimer when loaded, closes only when one fixed username and
''' password pair is entered, and otherwise blocks closing. OK and Cancel each set bCloseAllowed
''' before calling Close, because the FormClosing handler cancels every close while that flag is
''' False. Cancel then ends the whole application.
''' </summary>
Public Class LoginForm1

    ''' <summary>
    ''' Starts False so the form cannot be dismissed until OK or Cancel sets it.
    ''' </summary>
    Private bCloseAllowed As Boolean = False

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK.Click
        ' Both comparisons are exact and case-sensitive; on a match the flag must be set before
        ' Close, or FormClosing would cancel the close.
        If (Me.UsernameTextBox.Text = "Admin") And (Me.PasswordTextBox.Text = "<PASSWORD>") Then
            bCloseAllowed = True
            Me.Close()
            Exit Sub
        Else
            ' The form stays open with the typed text kept, so the user can retry.
            MsgBox("Invalid Credentials", MsgBoxStyle.Exclamation, "Invalid Credentials")
        End If
    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        bCloseAllowed = True
        Me.Close()
        End
    End Sub

    Private Sub LoginForm1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim sbDisclaimer As New System.Text.StringBuilder


        With sbDisclaimer
            .Append("By login on you agree to the following")
            .Append(System.Environment.NewLine)
            .Append(System.Environment.NewLine)
            .Append("1.	This Database Reader tool will give you full read\write access")
            .Append(System.Environment.NewLine)
            .Append("  To the data contained In the SelteZo database. SyneRia cannot be ")
            .Append(System.Environment.NewLine)
            .Append("  held responsible For any data loss\damage due to the misuse")
            .Append(System.Environment.NewLine)
            .Append("  off this tool.")
            .Append(System.Environment.NewLine)
            .Append(System.Environment.NewLine)
            .Append("2.	Please ensure a full verified back Is taken Of your system ")
            .Append(System.Environment.NewLine)
            .Append("  before accessing the data. ")
            .Append(System.Environment.NewLine)
            .Append(System.Environment.NewLine)
            .Append("3.	It Is your responsibility To ensure any data extracted Is")
            .Append(System.Environment.NewLine)
            .Append("  secured As it can contain potentially sensitive customer")
            .Append(System.Environment.NewLine)
            .Append("  information.")
            .Append(System.Environment.NewLine)

        End With

        ' The text is built once per load and replaces whatever Label1 held before.
        Label1.Text = sbDisclaimer.ToString
    End Sub

    Private Sub LoginForm1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' This also cancels the title-bar close button and Alt+F4 until a button handler allows
        ' closing.
        If (bCloseAllowed = False) Then
            e.Cancel = True
        End If
    End Sub
End Class
