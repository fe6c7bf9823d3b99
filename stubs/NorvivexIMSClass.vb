' Stand-in for the maker's NorvivexIMSClass library, which can't be had here. clsGenaral stands in
' for the program's SQL Server database with SQLite: its connection string is "Data Source=FILE".
Namespace NorvivexIMSClass
    Public Class clsGenaral
        ' The first row's value (the query names it M) as a String; "" when there is none.
        Public Function GeneralQuery_asM(ByVal iUserId As Integer, ByVal sConnect As String, ByVal sSql As String) As String
            Using con As New SqliteConnection(sConnect)
                con.Open()
                Dim value As Object = New SqliteCommand(sSql, con).ExecuteScalar()
                If value Is Nothing OrElse IsDBNull(value) Then Return ""
                Return value.ToString()
            End Using
        End Function

        ' Runs the statement: "Z" when it ran; "Error", with the failure in the error file, when not.
        Public Function ExecuteQuery(ByVal iUserId As Integer, ByVal sConnect As String, ByVal sSql As String) As String
            Try
                Using con As New SqliteConnection(sConnect)
                    con.Open()
                    Call New SqliteCommand(sSql, con).ExecuteNonQuery()
                End Using
                Return "Z"
            Catch ex As Exception
                Call New clsBug().Save(iUserId, sConnect, "", "clsGenaral\ExecuteQuery", ex.Message, sSql)
                Return "Error"
            End Try
        End Function
    End Class

    Public Class clsBug
        ' Appends one line to Bug.txt in the program's folder: the time and the arguments given.
        Public Sub Save(ByVal ParamArray args As Object())
            IO.File.AppendAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Bug.txt"), _
                                  Now.ToString("s") & vbTab & String.Join(vbTab, args) & vbCrLf)
        End Sub
    End Class

    Public Class clsConvertButton
        ' Shows the message; the captions of the three buttons are not applied.
        Public Function ShowMessage(ByVal iType As Integer, ByVal sText As String, ByVal sCaption As String, _
                                    ByVal sButton1 As String, ByVal sButton2 As String, ByVal sButton3 As String, _
                                    ByVal buttons As MessageBoxButtons, ByVal icon As MessageBoxIcon, _
                                    ByVal defaultButton As MessageBoxDefaultButton, ByVal options As MessageBoxOptions) As DialogResult
            Return MessageBox.Show(sText, sCaption, buttons, icon, defaultButton, options)
        End Function
    End Class

    Public Class clsIMS_Module
        ' Refuses the apostrophe, which would break the SQL that the program builds.
        Public Sub Check_Text(ByVal e As KeyPressEventArgs)
            If e.KeyChar = "'"c Then e.Handled = True
        End Sub
    End Class
End Namespace
