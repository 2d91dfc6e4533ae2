''' <summary>
''' Holds the display-text arrays that setting values index into: the array position is the stored
''' numeric code, and the text comes from localized resources, except for the fixed frequency
''' labels.
''' </summary>
Module TextDefinitions
    Public StoreModeOptions() As String = New String() {My.Resources.RS_StoreMode1, My.Resources.RS_StoreMode2, My.Resources.RS_StoreMode3, My.Resources.RS_StoreMode4}

    Public BooleanOptionsText() As String = New String() {My.Resources.RS_TRUE, My.Resources.RS_FALSE}

    Public GridModeOptions() As String = New String() {My.Resources.RS_GridMode1, My.Resources.RS_GrideMode2}

    ''' <summary>
    ''' Position 0 is the literal "N/A", so the resource texts start at code 1.
    ''' </summary>
    Public IncrementMode() As String = New String() {"N/A", My.Resources.RS_IncMode1, My.Resources.RS_IncMode2}

    Public NotesMode() As String = New String() {My.Resources.RS_LongPress, My.Resources.RS_AlwaysAsk}

    Public StateMode() As String = New String() {My.Resources.RS_OFF, My.Resources.RS_on, My.Resources.RS_on}

    Public GateState() As String = New String() {My.Resources.RS_OFF, My.Resources.RS_Positive, My.Resources.RS_Negative, My.Resources.RS_Expanded}

    Public Frequencystruct() As String = {"1MHz", "2.25MHz", "5.0Mhz", "Wide", "Broad"}

End Module
