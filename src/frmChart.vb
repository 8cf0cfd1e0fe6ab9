''' <summary>
''' Modal window whose picChart image shows the drawn envelope and load point.
''' </summary>
Public Class frmChart

End Class
