''' <summary>
''' Stands in for the maker's control library ControlTextBoxString (in no part): the text box the
''' AltaClientes, AltaEmpleados, AltaMulPlu and AltaPos designers place, with only the TextBox members they set.
''' </summary>
Namespace Global.ControlTextBoxString
    Public Class clase_TextBoxString
        Inherits System.Windows.Forms.TextBox
    End Class
End Namespace
