' Holds global values that Leer_FecVta fills from the PdvPrm parameter row.
Option Strict Off
Option Explicit On 

Imports System.Data.SqlClient
Module Module1
    Public modstrBDPdv2 As String
    Public modstrcnnBDPdv2 As String
    Public modAno As String
    Public mdatFecVta As Date
    Public mSvrBak As String
    Public mVecPdv As String
End Module
