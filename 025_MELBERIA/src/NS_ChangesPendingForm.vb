''' <summary>
''' Modal dialog CloseForm and RefreshForm show when grid data is dirty; its Response picks save,
''' discard or cancel.
''' </summary>
Public Class NS_ChangesPendingForm

End Class
