' Mirrors GuiControlInterface for forms: a refresh plus a Boolean check taking the same three
' flags, each defaulting to False.
Namespace Tallenex.Gui.Forms


Interface GuiFormInterface

    Sub GuiRefreshAll()

    Function GuiCheckAll(Optional showError As Boolean = False,
                         Optional ignoreSoftLimits As Boolean = False,
                         Optional ignoreReadOnly As Boolean = False) As Boolean

End Interface


End Namespace
