''' <summary>
''' The grid class of dgv and dgv2. Form1 uses only DataGridView's own members on it.
''' </summary>
Public Class DataGridViewPlus
    Inherits DataGridView
End Class
