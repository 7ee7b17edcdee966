' Stand-in for SkinSoft.VisualStyler, a commercial component that skins a form's controls.
' Nothing is drawn here: the forms keep their plain look.
Namespace SkinSoft.VisualStyler
    Public Class VisualStyler
        Inherits Component

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub
    End Class
End Namespace
