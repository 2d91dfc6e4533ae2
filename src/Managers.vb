Namespace Managers
    ''' <summary>
    ''' Separators of the inspection-plan records: fields within a record are split on
    ''' vbRecordSep (US) and readings or groups on vbGroupSep (RS), as the unit's replies are.
    ''' </summary>
    Public Module RecordSeparators
        Public Const vbRecordSep As String = Chr(31)
        Public Const vbGroupSep As String = Chr(30)
    End Module
End Namespace
