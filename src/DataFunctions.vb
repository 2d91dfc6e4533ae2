Partial Public Module DataStructures
    ''' <summary>
    ''' Grid view and ribbon-button states of the inspection-plan data view.
    ''' </summary>
    Public Class DataFunctions
        ''' <summary>
        ''' View types of Populate_Grid, as ChangeViewType counts them (0 normal, 2 range).
        ''' </summary>
        Public Enum ViewTypes
            No_View = 0
            Range_Mode_View = 2
        End Enum

        ''' <summary>
        ''' The VorE argument of Frm_MainContainer.SetButtonState: 1 sets Visible, otherwise Enabled.
        ''' </summary>
        Public Enum VIEW_STATE
            View_Disabled = 2
        End Enum
    End Class
End Module
