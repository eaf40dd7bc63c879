Namespace TeldeLio
Partial Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblIvaCreT As System.Windows.Forms.Label
    Friend WithEvents lblIvaCre As System.Windows.Forms.Label
    Friend WithEvents lblIvaConT As System.Windows.Forms.Label
    Friend WithEvents lblIvaCon As System.Windows.Forms.Label
    Friend WithEvents lblIvaCorDes As System.Windows.Forms.Label
    Friend WithEvents lblIvaCorDesT As System.Windows.Forms.Label
    Friend WithEvents lblCorDesNet As System.Windows.Forms.Label
    Friend WithEvents lblCorDesNetT As System.Windows.Forms.Label
    Friend WithEvents lblEfeTar As System.Windows.Forms.Label
    Friend WithEvents lblEfeTarT As System.Windows.Forms.Label
    Friend WithEvents lblEfeNet As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents lblPlu02P As System.Windows.Forms.Label
    Friend WithEvents lblEfeNetT As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
End Namespace
