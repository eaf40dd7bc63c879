Namespace TeldeLio
''' <summary>
''' Ayuda de frmCnt_DefPluVta: qué es cada número de concepto de la póliza de ventas (CntVta) y cuáles
''' se pueden definir.
''' </summary>
Public Class frmCnt_DocConPolVta
    ''' <summary>
    ''' Gives the logo image shown in PicLogo at load.
    ''' </summary>
    Private claExhibeLogo As New claseExhibeLogo

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub frmCnt_DocConPolVta_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        ' Each array element becomes one line, joined with vbCrLf. The text is fixed here, so
        ' changes to the concept numbering must be edited in these lines by hand.
        txtDoc.Text = String.Join(vbCrLf, New String() { _
            "Conceptos de la póliza de ventas", _
            "", _
            "Cada concepto es un número de dos dígitos (01 a 55) con su descripción. La interfase", _
            "de ventas acumula en cada concepto el importe del día y arma la póliza con ellos.", _
            "", _
            "01 a 08  Supercategorías: venta sin IVA de los PLU cuyo primer dígito es 1 a 8.", _
            "09       Venta total sin IVA.", _
            "10 a 14  Clasificaciones de venta; la interfase toma su descripción de los tipos", _
            "         de Operaciones.", _
            "15       IVA de la venta.", _
            "16       Venta total con IVA (09 + 15).", _
            "17 a 25  Formas de pago 1 a 9 (la 7, concepto 23, sin IVA; su IVA va al 27).", _
            "26       Propinas.", _
            "27 a 35  Los calcula la interfase: 27 IVA de la forma de pago 7; 28 efectivo más", _
            "         cambio menos propinas (29 además con las formas de pago 2 y 8); 30 y 31 forma", _
            "         de pago 4 sin IVA y su IVA; 32 venta menos forma de pago 3; 33 forma de pago 3;", _
            "         34 y 35 IVA de 32 y de 33.", _
            "36 a 55  PLU: clave del PLU (5 dígitos) y descripción; la venta de ese PLU va al", _
            "         concepto. El importe del concepto 54 se separa en importe sin IVA (54) e", _
            "         IVA (55).", _
            "", _
            "Sólo se definen los conceptos 01 a 08 (descripción) y 36 a 55 (PLU y descripción);", _
            "los demás los fija la interfase.", _
            "Para consultar los conceptos: clic derecho en el número o botón Consultar."})
        ' Puts the caret at the first character of the help text.
        txtDoc.SelectionStart = 0
    End Sub

    ''' <summary>
    ''' Only button index 1 closes the form, and a click on any other index does nothing.
    ''' </summary>
    Private Sub tbaPrincipal_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tbaPrincipal.ButtonClick
        ' 0 es separador: 1 Salir.
        If tbaPrincipal.Buttons.IndexOf(e.Button) = 1 Then Close()
    End Sub

End Class
End Namespace
