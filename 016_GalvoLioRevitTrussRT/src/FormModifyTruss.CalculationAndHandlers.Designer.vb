Partial Class FormModifyTruss
    Inherits Tallenex.Mui.Forms.MuiForm

End Class
