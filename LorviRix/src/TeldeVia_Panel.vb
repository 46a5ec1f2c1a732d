' Panel subclass adding no members; it behaves exactly like Panel.
Imports System.Windows.Forms

Public Class TeldeVia_Panel
    Inherits System.Windows.Forms.Panel

End Class
