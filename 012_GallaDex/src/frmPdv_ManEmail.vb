''' <summary>
''' Mantenimiento > Correo electrónico (in no part): the SMTP server, its port and security, the sender's
''' account and password, subject, message and copy the closing reports go out with, kept in PdvPrm's row 0001
''' (the columns Leer_Parametros reads into mSvrSmtp, mCveSmtp, mSegSmtp, mPtoSmtp, mDeEmi, mPswEmi, mAsuEmi,
''' mMsgEmi, mCopia); a save puts them in those globals too.
''' </summary>
Public Class frmPdv_ManEmail
    Inherits frmPdv_Ficha

    Public Sub New()
        MyBase.New("Correo electrónico", "PdvPrm", "PdvPrm_Cve", "0001",
                   "PdvPrm_SvrSmtp", "Servidor SMTP", "PdvPrm_PtoSmtp", "Puerto", "PdvPrm_SegSmtp", "Seguridad (1 sin SSL)",
                   "PdvPrm_CveSmtp", "Clave SMTP", "PdvPrm_DeEmi", "Cuenta emisora", "PdvPrm_PswEmi", "Contraseña",
                   "PdvPrm_AsuEmi", "Asunto", "PdvPrm_MsgEmi", "Mensaje", "PdvPrm_Copia", "Copia a")
        txtCampo("PdvPrm_PswEmi").UseSystemPasswordChar = True
    End Sub

    Protected Overrides Sub Ficha_Grabada()
        mSvrSmtp = txtCampo("PdvPrm_SvrSmtp").Text.Trim
        mPtoSmtp = txtCampo("PdvPrm_PtoSmtp").Text.Trim
        mSegSmtp = txtCampo("PdvPrm_SegSmtp").Text.Trim
        mCveSmtp = txtCampo("PdvPrm_CveSmtp").Text.Trim
        mDeEmi = txtCampo("PdvPrm_DeEmi").Text.Trim
        mPswEmi = txtCampo("PdvPrm_PswEmi").Text.Trim
        mAsuEmi = txtCampo("PdvPrm_AsuEmi").Text.Trim
        mMsgEmi = txtCampo("PdvPrm_MsgEmi").Text.Trim
        mCopia = txtCampo("PdvPrm_Copia").Text.Trim
    End Sub
End Class
