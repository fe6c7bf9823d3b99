' A host's part: opens the dialog for the user id, connection string and iPId given on the
' command line.
Module Program
    Sub Main(ByVal args As String())
        System.Windows.Forms.Application.Run(New PelmeNia.frmChangePass(CInt(args(0)), args(1), CInt(args(2))))
    End Sub
End Module
