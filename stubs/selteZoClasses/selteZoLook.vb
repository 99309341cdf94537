' Stand-in for the maker's look library (selteZoClasses), which is not among the program's files.
' The dialogs use only Form and Button members of its classes, so these add none.
Namespace selteZoLook

    ''' <summary>The base form of every dlg* dialog.</summary>
    Public Class gMForm
        Inherits System.Windows.Forms.Form
    End Class

    ''' <summary>The buttons of the dialogs.</summary>
    Public Class gmButton
        Inherits System.Windows.Forms.Button
    End Class

End Namespace
