''' <summary>
''' Stands in for the maker's control library ControlTextBoxEntero (in no part): the read-only grid
''' column the AltaCmbMacPaq designer places, the same column as 012's own DataGridTextBoxColumnNoActiveCell.
''' </summary>
Namespace Global.ControlTextBoxEntero
    Public Class DataGridTextBoxColumnNoActiveCell
        Inherits Global.GallaDex.DataGridTextBoxColumnNoActiveCell
    End Class
End Namespace
