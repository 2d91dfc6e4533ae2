' Stand-in for Microsoft.Office.Interop.Excel: only the Application type the program declares a field of.
Namespace Microsoft.Office.Interop.Excel

    Public Interface Application
    End Interface

End Namespace
