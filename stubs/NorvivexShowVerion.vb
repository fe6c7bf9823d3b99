' Stand-in for the maker's NorvivexShowVerion library, which can't be had here.
Namespace NorvivexShowVerion
    Public Class Version
        ' The version of the assembly of that name, as text.
        Public Function VersionCaption(ByVal assemblyName As String) As String
            Return Reflection.Assembly.Load(assemblyName).GetName().Version.ToString()
        End Function
    End Class
End Namespace
