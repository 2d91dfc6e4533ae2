Partial Class Frm_PrireTroWaveform
    Inherits System.Windows.Forms.Form

End Class
