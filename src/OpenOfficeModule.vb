''' <summary>
''' Drives an office suite through its UNO automation interface with late binding.
''' OO_Create_Document creates the ServiceManager, asks it for the Desktop and loads a new blank
''' Calc spreadsheet into a fresh frame, keeping all three objects in module fields.
''' </summary>
Module OpenOfficeModule
    Private oSM, oDesk, oDoc As Object
    Public Function OO_Create_Document(Optional ByVal QuickPrint As Boolean = False)
        oSM = CreateObject("com.sun.star.ServiceManager")
        oDesk = oSM.createInstance("com.sun.star.frame.Desktop")
        ' An upper bound of -1 makes an empty array, so no load properties are passed.
        Dim noArgs(-1) As Object
        oDoc = oDesk.loadComponentFromURL("private:factory/scalc", "_blank", 0, noArgs)
        Return True
    End Function
    Public Function OO_Export_Alog(ByVal m_ReportData As DataStructures.DFDType, Optional ByVal QuickPrint As Boolean = False)

        Return True
    End Function
    Public Function OO_SaveDocument()

        Return True
    End Function
    Public Function OO_IsAvailable() As Boolean

        Return True
    End Function
    Public Sub OO_QuickPrintDocument(ByVal m_ReportData As DataStructures.DFDType, ByVal PrintType As Integer)

    End Sub
    Public Function OO_ShowDocument()

        Return True
    End Function
End Module
