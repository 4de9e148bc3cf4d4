''' <summary>
''' The add-in's dialogs' base: the client's (FenvaVex's) BaseDialogForm, compiled into the add-in, under
''' the name the add-in's forms give it.
''' </summary>
Public Class BaseDialogForm
    Inherits FenvaVex.BaseDialogForm
End Class
