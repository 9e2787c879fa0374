' Contract for a control's refresh and Boolean-returning check.
Namespace Tallenex.Gui.Forms


Interface GuiControlInterface

    Sub GuiRefresh()

    ''' <summary>
    ''' All three flags default to False.
    ''' </summary>
    Function GuiCheck(Optional showError As Boolean = False,
                      Optional ignoreSoftLimits As Boolean = False,
                      Optional ignoreReadOnly As Boolean = False) As Boolean

End Interface


End Namespace
