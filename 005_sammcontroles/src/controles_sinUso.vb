' Controls that the equipment life-sheet page declares as field types only; nothing calls their members.

Public Class controles_grilla
    Inherits System.Web.UI.UserControl
End Class

Public Class controles_general_fechaAvanzada
    Inherits System.Web.UI.UserControl
End Class

Public Class controles_busquedaAvanzada
    Inherits System.Web.UI.UserControl
End Class
