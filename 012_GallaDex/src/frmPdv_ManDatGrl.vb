''' <summary>
''' Mantenimiento > Datos generales (in no part): the company's name, address, district, city, RFC and trade
''' name in PdvDat's row 0001, the row the till's notes and the reprints read (SELECT * FROM PdvDat WHERE
''' PdvDat_Cve = '0001', columns 1 to 6).
''' </summary>
Public Class frmPdv_ManDatGrl
    Inherits frmPdv_Ficha

    Public Sub New()
        MyBase.New("Datos generales", "PdvDat", "PdvDat_Cve", "0001",
                   "PdvDat_Nom", "Razón social", "PdvDat_Dom", "Domicilio", "PdvDat_Col", "Colonia",
                   "PdvDat_Ciu", "Ciudad", "PdvDat_Rfc", "RFC", "PdvDat_NomCom", "Nombre comercial")
    End Sub
End Class
