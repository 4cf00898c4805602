''' <summary>
''' The typed DataSet "TabTab" the frmPdv_ConsPrueba designer binds grdTgv to (its generated file is in
''' no part): the plainest DataSet of that name; the form fills its grids from its own adapters.
''' </summary>
Public Class TabTab
    Inherits System.Data.DataSet
End Class
