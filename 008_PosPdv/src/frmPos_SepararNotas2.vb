' Written for 008: the separated-notes list the order screen opens instead of frmNotas when
' the terminal flag Mid(mVecPos, 142, 1) is set (mBolCobNS True while charging, False to consult). Both
' list the account's open notes and hand the choice back through the same shared fields, so it is
' frmNotas under this name.
Public Class frmPos_SepararNotas2
    Inherits frmNotas

End Class
