''' <summary>
''' Eight implicitly numbered values, RESETGRID as 0 through NEEDAPPRESTART as 7, in declaration
''' order.
''' </summary>
Public Enum ActionsAfterFormClosed
    RESETGRID
    RELOADTREEVIEW
    RELOADGRID
    RELOADGRIDANDNAVIGATION
    RELOADIMAGEVIEW
    RELOADSTATS
    RELOADALL
    NEEDAPPRESTART
End Enum
