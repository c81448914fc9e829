''' <summary>
''' Settings control whose only shown state is a public interface number.
''' </summary>
Public Class UserControl_Settings

    Public _InterfaceNumber As Integer

End Class
