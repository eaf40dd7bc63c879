' Computes one of seventeen financial ratios, chosen by mRazFin, from ledger postings. It lists
' the amounts that feed the ratio in a grid and shows the result, its formula and a sentence in
' labels. Calcular_Res does the work: it opens three connections and rebuilds the grid from a
' one-row template. For each input it looks up a ratio key in AnfCta to get an account code, names
' that code from CntCat, and nets the debit and credit sums of every vwPolCdx row whose account
' starts with the code. The helpers pass data only through form fields (strCve, strCtaContab,
' strDescCta, intLen, decSum, decImp), so each field must be set before the next helper reads it.
' The calculation reruns whenever the month selector or the cost checkbox changes, and tsInfo
' explains the chosen ratio.
Namespace TeldeLio
Public Class frmAnf_RazFin2

    '************************************************************************************
    'Nombre:		    frmAnf_Info_01
    'Descripción:		Forma para Mostrar Razones Financieras del Menu ANFICR
    'Activo:            Analista Financiero, Activos Circulantes
    '************************************************************************************

    '--------------------------------------------------------------------------------
    'DECLARACION DE OBJETOS Y VARIABLES
    '--------------------------------------------------------------------------------
    Dim cnnBDCntSum As New SqlClient.SqlConnection
    ''' <summary>
    ''' All connection fields get the same string, modstrcnnBDCnt. cnnBDCntSum, cnnBDCnt and
    ''' cnnBDCntRaz are opened only inside Calcular_Res and closed in its Finally, so Calcular_Debe,
    ''' Calcular_Haber, Leer_CtaContab and Leer_Concepto work only while that method runs. cnnBDRf
    ''' is opened and closed within Cargar_VwRf alone.
    ''' </summary>
    Dim cnnBDCntRaz As New SqlClient.SqlConnection
    Dim cnnBDRf As New SqlClient.SqlConnection
    Dim cnnBDCnt As New SqlClient.SqlConnection

    ''' <summary>
    ''' Each lookup helper builds a new command from its SQL string and closes its reader in its own
    ''' Finally, so no reader is left open on a connection when the next query on it runs.
    ''' </summary>
    Dim dapCntRaz As New SqlClient.SqlDataAdapter
    Dim darCntRaz As SqlClient.SqlDataReader
    Dim cmdCntRaz As New SqlClient.SqlCommand
    Dim strCntRaz As String

    Dim dapRf As New SqlClient.SqlDataAdapter
    Dim darRf As SqlClient.SqlDataReader
    Dim cmdRf As New SqlClient.SqlCommand
    ''' <summary>
    ''' dasRf and davRf hold the grid's rows; Cargar_VwRf replaces both with new objects on each
    ''' calculation, so rows from an earlier run do not carry over.
    ''' </summary>
    Dim dasRf As New DataSet
    Dim davRf As New DataView
    Dim datRf As New DataTable
    Dim strRf As String

    Dim dapCuenta As New SqlClient.SqlDataAdapter
    Dim cmdCuenta As New SqlClient.SqlCommand
    Dim darCuenta As SqlClient.SqlDataReader
    Dim strCuenta As String
    Dim dasCuenta As New DataSet
    Dim davCuenta As New DataView
    Dim datCuenta As New DataTable

    ''' <summary>
    ''' strSum and cmdSum are written by Calcular_Debe or Calcular_Haber and executed by
    ''' Calcular_mRes, which leaves the total in decSum.
    ''' </summary>
    Dim strSum As String
    Dim cmdSum As New SqlClient.SqlCommand

    Dim claExhibeLogo As New claseExhibeLogo
    ''' <summary>
    ''' True only when Leer_CtaContab found a CntCat row for the current account code; callers then
    ''' keep the catalog's description instead of their fixed fallback label.
    ''' </summary>
    Dim bolExisteCnt As Boolean

    ''' <summary>
    ''' Length of the current account code, used as the prefix length in the SUM queries; 0 means no
    ''' account code was found and the callers skip the queries and use an amount of 0.
    ''' </summary>
    Dim intLen As Integer
    Dim intI As Integer
    ''' <summary>
    ''' Number of months elapsed, set only from the month selector; case 5 divides the cost of sales
    ''' by it, and it stays 0 until the selector's index changes.
    ''' </summary>
    Dim intMes As Integer
    Dim decDeb As Decimal
    Dim decHab As Decimal
    ''' <summary>
    ''' Result of the most recent SUM query; every Calcular_Debe or Calcular_Haber call overwrites
    ''' it, so callers copy or subtract it into a decRes slot immediately after each call.
    ''' </summary>
    Dim decSum As Decimal
    Dim decTot As Decimal
    Dim decTot2 As Decimal
    Dim decTem As Decimal
    ''' <summary>
    ''' Amount that Registra_EnGrid writes into the aImp column of the next grid row.
    ''' </summary>
    Dim decImp As Decimal
    ''' <summary>
    ''' Slots 0 to 12 exist; the ratio cases use slots 1 to 5 for their inputs, and each case fills
    ''' every slot it reads before using it, so values from another case or run do not leak in.
    ''' </summary>
    Dim decRes(12) As Decimal
    ''' <summary>
    ''' In case 5 with chkCto checked, decCto accumulates the cost of sales over several accounts
    ''' while decCtoTem holds the net of the one account Calcular_Cto just summed.
    ''' </summary>
    Dim decCto As Decimal
    Dim decCtoTem As Decimal

    Dim strCta As String
    Dim strDes As String
    Dim strDescCta As String
    Dim strCve As String
    Dim strRazFin As String
    ''' <summary>
    ''' strCtaContab is the account code being worked on: Leer_strCve sets it, the SUM queries match
    ''' on it and Registra_EnGrid writes it to the account column, while subtotal rows blank it.
    ''' strCtaContabAnt keeps it across the extra cost accounts in case 5.
    ''' </summary>
    Dim strCtaContab As String
    Dim strCtaContabAnt As String

    '--------------------------------------------------------------------------------
    'LO QUE SUCEDE EN LA FORMA
    '--------------------------------------------------------------------------------
    Private Sub frmAnf_RazFin2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Shows the logo first; positioning the month selector below is what starts the first
        ' calculation.
        claExhibeLogo.clase_ExhibeLogo()
        Me.PicLogo.Image = claExhibeLogo.clase_imgLogo

        ' Zero-pads the ratio number to three characters, so 5 becomes "005" and 12 becomes "012".
        strRazFin = StrDup(3 - Len(mRazFin.ToString.Trim), "0") & mRazFin.ToString.Trim
        ' When this changes the selector's index, cmbMes_SelectedIndexChanged fires, sets intMes
        ' and runs Calcular_Res. For example, a modMesOpe of "6" selects index 5, which means six
        ' months.
        Me.cmbMes.SelectedIndex = Val(modMesOpe) - 1
        'Mostrar Costo de Ventas Especial solo para Rotación de Inventarios
        If mRazFin = 5 Then
            Me.chkCto.Visible = True
            Me.cmbMes.Visible = True
        Else
            ' For every ratio but 5 the month selector and cost checkbox are hidden; only case 5
            ' reads intMes and chkCto, so their values have no effect on the other ratios.
            Me.chkCto.Visible = False
            Me.cmbMes.Visible = False
        End If
    End Sub

    '********************************************************************************
    'RUTINAS PARA EL CALCULO DE LAS RAZONES FINANCIERAS
    '********************************************************************************
    Private Sub Calcular_Res()

        ' This Try has no Catch, so an error such as a failed Open propagates to the event handler
        ' that called Calcular_Res, while the Finally still closes all three connections.
        Try
        cnnBDCntSum.ConnectionString = modstrcnnBDCnt
        cnnBDCntSum.Open()

        cnnBDCnt.ConnectionString = modstrcnnBDCnt
        cnnBDCnt.Open()

        cnnBDCntRaz.ConnectionString = modstrcnnBDCnt
        cnnBDCntRaz.Open()

        '************************************************************************************
        'CARGAR VISTA DE RAZONES FINANCIERAS
        '************************************************************************************
        Call Cargar_VwRf()

        '************************************************************************************
        'RUTINAS PARA EL CALCULO DE LAS RAZONES FINANCIERAS
        '************************************************************************************
        mRes = 0
        'Si no hubiera cuentas de activos o pasivos, poner importe 0
        Select Case mRazFin
            ' Every input follows the same steps: set strCve, call Leer_strCve for the account and
            ' name, use a fixed label if the catalog lacks the account, call Leer_intLen, net the
            ' sums into a decRes slot and append a grid row. Asset keys net debits minus credits;
            ' liability, equity and sales keys net credits minus debits, so a normal balance comes
            ' out positive. For example, current assets with debits of 500,000 and credits of
            ' 120,000 give 380,000.
            Case 1                  'RAZON CIRCULANTE
                mInfoTit = "RAZON CIRCULANTE"
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                ' intLen is 0 when the key has no account code in AnfCta, so the amount becomes 0
                ' without any query being run.
                If intLen > 0 Then
                    ' The order matters because decSum is overwritten by each query: the first
                    ' total is stored, then the second is subtracted before anything else runs. If
                    ' no posting matches, SUM yields NULL and Calcular_mRes turns it into 0.
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                ' Registra_EnGrid also reads the strCtaContab and strDescCta left by Leer_strCve,
                ' so the row shows this input's account, its name and this amount together.
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    ' Current liabilities have a credit balance, so credits come first: credits of
                    ' 260,000 and debits of 60,000 net to 200,000.
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                ' Below 1 is shown in red; a missing denominator yields 0, so that case is red as
                ' well.
                If mRes < 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activo circulante / Pasivo circulante"
                ' "#0.00" keeps two decimals and at least one integer digit, so 1.9 displays as
                ' 1.90 and 0.5 as 0.50.
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "El activo circulante es  " + Format(mRes, "#0.00") + "  veces, el pasivo circulante"

            ' Acid test: cash, banks, temporary investments and receivables are netted as assets
            ' into slots 1 to 4, summed into decTot and divided by current liabilities in slot 5.
            Case 2                  'RAZON DE ACIDO O PAGO INMEDIATO
                mInfoTit = "RAZON DE ACIDO O PAGO INMEDIATO"
                decTot = 0
                'TOMAR CAJA
                strCve = "003"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAJA"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR BANCOS
                strCve = "004"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "BANCOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(2) = decSum
                    Call Calcular_Haber() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'TOMAR INVERSIONES
                strCve = "005"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "INVERSIONES TEMPORALES DE INMEDIATA REALIZACION"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(3) = decSum
                    Call Calcular_Haber() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                decImp = decRes(3)
                Call Registra_EnGrid()
                'TOMAR CUENTAS POR COBRAR
                strCve = "006"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CUENTAS POR COBRAR"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(4) = decSum
                    Call Calcular_Haber() : decRes(4) -= decSum
                Else
                    decRes(4) = 0
                End If
                decImp = decRes(4)
                Call Registra_EnGrid()
                'SUMAR ACTIVOS DISPONIBLES
                decTot = decRes(1) + decRes(2) + decRes(3) + decRes(4)
                strCtaContab = ""
                strDescCta = "   ACTIVOS DISPONIBLES"
                decImp = decTot
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(5) = decSum
                    Call Calcular_Debe() : decRes(5) -= decSum
                Else
                    decRes(5) = 0
                End If
                decImp = decRes(5)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(5) > 0 Then
                    ' With 300,000 available and 200,000 of current liabilities the result is
                    ' 1.50; a denominator of zero or less gives 0, which is shown in red.
                    mRes = decTot / decRes(5)
                Else
                    mRes = 0
                End If
                If mRes < 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activos disponibles / Pasivo circulante"
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "El activo disponible es  " + Format(mRes, "#0.00") + "  veces, el pasivo circulante"

            ' CuentasPorCobrarVentas appends both grid rows and leaves receivables over net sales
            ' in mRes; a share above 0.5 is shown in red.
            Case 3                  'CUENTAS POR COBRAR A VENTAS
                mInfoTit = "CUENTAS POR COBRAR A VENTAS"
                Call CuentasPorCobrarVentas() 'Actualiza los Montos de las Razones
                If mRes > 0.5 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Cuentas por cobrar / Ventas netas"
                ' mRes is a fraction, so it is multiplied by 100 for display: 150,000 over 600,000
                ' is 0.25 and shows as 25.0%, and 0.2468 shows as 24.7%.
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                Me.lblMsg.Text = "Las cuentas por cobrar representan el  " + Format(mRes * 100, "#0.0") + "%, de las ventas netas"

            Case 4                  'Rotación de Cuentas por Cobrar
                mInfoTit = "ROTACION DE CUENTAS POR COBRAR"
                'TOMAR CUENTAS POR COBRAR A VENTAS
                Call CuentasPorCobrarVentas() 'Actualiza los Montos de las Razones
                ' Reuses the receivables-to-sales fraction and converts it to days: 0.25 × 365 =
                ' 91.25, which "#0" shows as 91. This case does not set the label colours.
                decTem = mRes
                mRes = mRes * 365 'Días del Año
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "(Cuentas por cobrar / Ventas netas) * 365"
                Me.lblRes.Text = Format(mRes, "#0")
                Me.lblMsg.Text = "La rotación de cuentas por cobrar es  " + Format(mRes, "#0") + "  días, cartera"

            Case 5                  'ROTACION DE INVENTARIOS
                ' Inventory (key 007) is netted as an asset into slot 1. Cost of sales (key 021)
                ' goes into slot 2, either from its own account alone or, with chkCto checked,
                ' from several cost accounts added together.
                mInfoTit = "ROTACION DE INVENTARIOS"
                'TOMAR INVENTARIOS
                strCve = "007"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ROTACION DE INVENTARIOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR COSTO DE VENTAS
                strCve = "021"  'Costo de Ventas
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "COSTO DE VENTAS"
                Call Leer_intLen()
                If intLen > 0 Then
                    ' With the checkbox cleared, cost of sales is the debit-minus-credit net of
                    ' the key-021 account alone.
                    Select Case chkCto.Checked
                        Case False
                            Call Calcular_Debe() : decRes(2) = decSum
                            Call Calcular_Haber() : decRes(2) -= decSum
                        Case True
                            ' With it checked, the key-021 account and the fixed prefixes 5201,
                            ' 5301 and 5401 are each netted by Calcular_Cto and added. intLen is
                            ' not recomputed, so every one of these queries compares the first
                            ' intLen characters, the length of the key-021 code. For example, nets
                            ' of 400,000, 100,000, 60,000 and 40,000 give 600,000. The saved code
                            ' is restored afterwards so the grid row shows the key-021 account.
                            strCtaContabAnt = strCtaContab
                            decCto = 0
                            strCtaContab = strCtaContab
                            Call Calcular_Cto()
                            decCto += decCtoTem
                            strCtaContab = "5201"
                            Call Calcular_Cto()
                            decCto += decCtoTem
                            strCtaContab = "5301"
                            Call Calcular_Cto()
                            decCto += decCtoTem
                            strCtaContab = "5401"
                            Call Calcular_Cto()
                            decCto += decCtoTem
                            decRes(2) = decCto
                            strCtaContab = strCtaContabAnt
                    End Select
                Else
                    decRes(2) = 0
                End If
                ' decImp takes the cost in either mode, so the grid shows the combined figure when
                ' the checkbox is checked.
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 AndAlso intMes > 0 Then
                    ' Annualises the cost of sales booked over intMes months, then turns the ratio
                    ' into days. Example: a cost of 600,000 over 6 months is 100,000 a month, or
                    ' 1,200,000 a year. Inventory of 300,000 then gives 0.25 × 365 ≈ 91 days.
                    ' intMes is set only by cmbMes_SelectedIndexChanged; with no months selected
                    ' the result is left at 0.
                    mRes = decRes(1) / ((decRes(2) / CDec(intMes)) * 12)
                    mRes *= 365 'Días del año
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Inventarios netos / Costo de ventas"
                Me.lblRes.Text = Format(mRes, "#0")
                Me.lblMsg.Text = "La rotación de inventarios es  " + Format(mRes, "#0") + "  días."

            ' Receivables over working capital, where working capital is current assets (slot 2)
            ' minus current liabilities (slot 3). For example, receivables of 100,000 with 380,000
            ' of current assets and 200,000 of liabilities give working capital of 180,000 and a
            ' result of 55.6%.
            Case 6                  'CUENTAS POR COBRAR A CAPITAL DE TRABAJO
                mInfoTit = "CUENTAS POR COBRAR A CAPITAL DE TRABAJO"
                'TOMAR CUENTAS POR COBRAR
                strCve = "006"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CUENTAS POR COBRAR"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(2) = decSum
                    Call Calcular_Haber() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(3) = decSum
                    Call Calcular_Debe() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                strDes = strDescCta
                decImp = decRes(3)
                Call Registra_EnGrid()
                'RESTAR CAPITAL DE TRABAJO
                decTot = decRes(2) - decRes(3)
                strCtaContab = ""
                strDescCta = "   CAPITAL DE TRABAJO"
                decImp = decTot
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decTot > 0 Then
                    mRes = decRes(1) / decTot
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Cuentas por cobrar / Capital de trabajo"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                ' Zero or negative working capital replaces the message and turns both labels red,
                ' while the result label still shows 0.0%; when working capital is positive this
                ' case sets no colour.
                If decTot <= 0 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblMsg.Text = "No hay capital de trabajo"
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.Text = "Las cuentas por cobrar representan el  " + Format(mRes * 100, "#0.0") + "%, del capital de trabajo"
                End If

            ' Same layout as case 6 with inventories as the numerator: 90,000 of inventory over
            ' 180,000 of working capital shows 50.0%.
            Case 7                  'INVENTARIOS A CAPITAL DE TRABAJO
                mInfoTit = "INVENTARIOS A CAPITAL DE TRABAJO"
                'TOMAR INVENTARIOS
                strCve = "007"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "INVENTARIOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(2) = decSum
                    Call Calcular_Haber() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(3) = decSum
                    Call Calcular_Debe() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                decImp = decRes(3)
                Call Registra_EnGrid()
                'RESTAR CAPITAL DE TRABAJO
                decTot = decRes(2) - decRes(3)
                strCtaContab = ""
                strDescCta = "   CAPITAL DE TRABAJO"
                decImp = decTot
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decTot > 0 Then
                    mRes = decRes(1) / decTot
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Inventarios / Capital de trabajo"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                If decTot <= 0 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                    Me.lblMsg.Text = "No hay capital de trabajo"
                Else
                    Me.lblMsg.Text = "Los inventarios representgan el  " + Format(mRes * 100, "#0.0") + "%, del capital de trabajo"
                End If

            ' Total liabilities (key 010) are netted as credits into slot 1 and copied to decTot,
            ' then divided by equity in slot 4. A result above 1, meaning more liabilities than
            ' equity, is red. For example, 250,000 over 200,000 is 1.25 and shows as 125.0%.
            Case 8                  'Pasivo Total a capital Contable
                mInfoTit = "PASIVO TOTAL A CAPITAL CONTABLE"
                decTot = 0
                strCve = "010"  'Pasivo Total
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(1) = decSum
                    Call Calcular_Debe() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                decTot = decRes(1)
                'TOMAR CAPITAL CONTABLE
                strCve = "016" 'Capital Contable
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(4) = decSum
                    Call Calcular_Debe() : decRes(4) -= decSum
                Else
                    decRes(4) = 0
                End If
                decImp = decRes(4)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(4) > 0 Then
                    mRes = decTot / decRes(4)
                Else
                    mRes = 0
                End If
                If mRes > 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Pasivo total / Capital contable"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                Me.lblMsg.Text = "El pasivo total representa el " + Format(mRes * 100, "#0.0") + "%, del capital contable"

            ' Current liabilities over equity, both netted as credits; a result above 1, shown as
            ' above 100.0%, turns the labels red.
            Case 9                  'Pasivo Circulante a capital Contable
                mInfoTit = "PASIVO CIRCULANTE A CAPITAL CONTABLE"
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(1) = decSum
                    Call Calcular_Debe() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016" 'Capital Contable
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                If mRes > 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Pasivo circulante / Capital contable"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                Me.lblMsg.Text = "El pasivo circulante representa el  " + Format(mRes * 100, "#0.0") + "%, del capital contable"

            ' Keys 023 and 024 are netted as credits and summed into decTot as the long-term
            ' liability subtotal, then divided by equity in slot 3; above 100% is red.
            Case 10                  'PASIVO A LARGO PLAZO A CAPITAL CONTABLE
                mInfoTit = "PASIVO A LARGO PLAZO A CAPITAL CONTABLE"
                decTot = 0
                'TOMAR PRESTAMOS HIPOTECARIOS
                strCve = "023"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PRESTAMOS HIPOTECARIOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(1) = decSum
                    Call Calcular_Debe() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR BONOS U OTROS
                strCve = "024"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "BONOS U OTRAS OBLIGACIONES"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'SUMAR PASIVO DE LARGO PLAZO
                decTot = decRes(1) + decRes(2)
                strCtaContab = ""
                strDescCta = "   PASIVOS A LARGO PLAZO"
                decImp = decTot
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(3) = decSum
                    Call Calcular_Debe() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                decImp = decRes(3)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(3) > 0 Then
                    mRes = decTot / decRes(3)
                Else
                    mRes = 0
                End If
                If mRes > 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Pasivos a largo plazo / Capital contable"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                Me.lblMsg.Text = "El pasivo a largo plazo representa el  " + Format(mRes * 100, "#0.0") + "%, del capital contable"

            ' Equity (netted as credits) over total assets (key 001, netted as debits), shown as a
            ' percentage with no colour rule. For example, 200,000 over 500,000 shows 40.0%.
            Case 11                  'CAPITAL CONTABLE A ACTIVOS TOTALES
                mInfoTit = "CAPITAL CONTABLE A ACTIVOS TOTALES"
                decTot = 0
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(1) = decSum
                    Call Calcular_Debe() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR ACTIVOS TOTALES
                strCve = "001"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(2) = decSum
                    Call Calcular_Haber() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Capital contable / Activos totales"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                Me.lblMsg.Text = "El capital contable representa el  " + Format(mRes * 100, "#0.0") + "%, de los activos totales"

            ' The inverse of case 11, shown as times rather than a percentage: 500,000 of assets
            ' over 200,000 of equity shows 2.50.
            Case 12                  'ACTIVOS TOTALES A CAPITAL CONTABLE
                mInfoTit = "ACTIVOS TOTALES A CAPITAL CONTABLE"
                decTot = 0
                'TOMAR ACTIVOS TOTALES
                strCve = "001"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVOS TOTALES"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activos totales / Capital contable"
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "Los activos totales son  " + Format(mRes, "#0.00") + "  veces, el capital contable"

            ' Current assets over equity, shown as times: 380,000 over 200,000 shows 1.90; a
            ' non-positive equity gives 0.00.
            Case 13                 'ACTIVOS CIRCULANTES A CAPITAL CONTABLE
                mInfoTit = "ACTIVOS CIRCULANTES A CAPITAL CONTABLE"
                decTot = 0
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activos circulantes / Capital contable"
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "Los activos circulantes son  " + Format(mRes, "#0.00") + "  veces, el capital contable"

            ' Fixed assets (key 009, netted as debits) over equity, shown as times with no colour
            ' rule.
            Case 14                 'ACTIVOS FIJOS NETOS A CAPITAL CONTABLE
                mInfoTit = "ACTIVOS FIJOS A CAPITAL CONTABLE"
                decTot = 0
                'TOMAR ACTIVOS FIJOS
                strCve = "009"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO FIJO"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activos fijos / Capital contable"
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "Los activos fijos son  " + Format(mRes, "#0.00") + "  veces, el capital contable"

            ' Long-term liabilities (decTot, from keys 023 and 024) over working capital (decTot2,
            ' slots 3 minus 4). The two totals are kept apart so the grid lists both subtotals.
            ' For example, 90,000 over 180,000 shows 50.0%. Above 100%, or with no working
            ' capital, the labels turn red.
            Case 15                  'PASIVO A LARGO PLAZO A CAPITAL DE TRABAJO
                mInfoTit = "PASIVO A LARGO PLAZO A CAPITAL DE TRABAJO"
                decTot = 0
                'TOMAR PRESTAMOS HIPOTECARIOS
                strCve = "023"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PRESTAMOS HIPOTECARIOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(1) = decSum
                    Call Calcular_Debe() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR BONOS U OTROS
                strCve = "024"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "BONOS U OTRAS OBLIGACIONES"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'SUMAR PASIVO DE LARGO PLAZO
                decTot = decRes(1) + decRes(2)
                strCtaContab = ""
                strDescCta = "   PASIVOS A LARGO PLAZO"
                decImp = decTot
                Call Registra_EnGrid()
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(3) = decSum
                    Call Calcular_Haber() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                decImp = decRes(3)
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(4) = decSum
                    Call Calcular_Debe() : decRes(4) -= decSum
                Else
                    decRes(4) = 0
                End If
                strDes = strDescCta
                decImp = decRes(4)
                Call Registra_EnGrid()
                'RESTAR CAPITAL DE TRABAJO
                decTot2 = decRes(3) - decRes(4)
                strCtaContab = ""
                strDescCta = "   CAPITAL DE TRABAJO"
                decImp = decTot2
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decTot2 > 0 Then
                    mRes = decTot / decTot2
                Else
                    mRes = 0
                End If
                If mRes > 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Pasivos a largo plazo / Capital de trabajo"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                If decTot2 <= 0 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                    Me.lblMsg.Text = "No hay capital de trabajo"
                Else
                    Me.lblMsg.Text = "El pasivo a largo plazo representa el  " + Format(mRes * 100, "#0.0") + "%, del capital de trabajo"
                End If

            ' Working capital (slots 1 minus 2) over equity (slot 3), shown as a percentage.
            Case 16                  'CAPITAL DE TRABAJO A CAPITAL CONTABLE
                mInfoTit = "CAPITAL DE TRABAJO A CAPITAL CONTABLE"
                decTot = 0
                'TOMAR ACTIVO CIRCULANTE
                strCve = "002"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR PASIVO CIRCULANTE
                strCve = "011"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVO CIRCULANTE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'RESTAR CAPITAL DE TRABAJO
                decTot = decRes(1) - decRes(2)
                strCtaContab = ""
                strDescCta = "   CAPITAL DE TRABAJO"
                decImp = decTot
                Call Registra_EnGrid()
                'TOMAR CAPITAL CONTABLE
                strCve = "016"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "CAPITAL CONTABLE"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(3) = decSum
                    Call Calcular_Debe() : decRes(3) -= decSum
                Else
                    decRes(3) = 0
                End If
                decImp = decRes(3)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decTot < 0 Then decTot = 0
                If decRes(3) > 0 Then
                    mRes = decTot / decRes(3)
                Else
                    mRes = 0
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Capital de trabajo / Capital contable"
                Me.lblRes.Text = Format(mRes * 100, "#0.0") + "%"
                If decTot <= 0 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                    Me.lblMsg.Text = "No hay capital de trabajo"
                Else
                    Me.lblMsg.Text = "El capital de trabajo representa el  " + Format(mRes * 100, "#0.0") + "%, del capital contable"
                End If

            ' Total assets over total liabilities, shown as times. Below 1 is red, which includes
            ' the 0 given when liabilities net to zero or less. For example, 500,000 over 250,000
            ' shows 2.00.
            Case 17                  'ACTIVO TOTAL A PASIVO TOTAL
                mInfoTit = "ACTIVO TOTAL A PASIVO TOTAL"
                decTot = 0
                'TOMAR ACTIVOS TOTALES
                strCve = "001"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "ACTIVOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Debe() : decRes(1) = decSum
                    Call Calcular_Haber() : decRes(1) -= decSum
                Else
                    decRes(1) = 0
                End If
                decImp = decRes(1)
                Call Registra_EnGrid()
                'TOMAR PASIVO TOTAL
                strCve = "010"
                Call Leer_strCve()
                If Not bolExisteCnt Then strDescCta = "PASIVOS"
                Call Leer_intLen()
                If intLen > 0 Then
                    Call Calcular_Haber() : decRes(2) = decSum
                    Call Calcular_Debe() : decRes(2) -= decSum
                Else
                    decRes(2) = 0
                End If
                decImp = decRes(2)
                Call Registra_EnGrid()
                'CALCULO DE LA RAZON PRINCIPAL
                If decRes(2) > 0 Then
                    mRes = decRes(1) / decRes(2)
                Else
                    mRes = 0
                End If
                If mRes < 1 Then
                    Me.lblMsg.ForeColor = Color.Red
                    Me.lblRes.ForeColor = Color.Red
                Else
                    Me.lblMsg.ForeColor = Color.Black
                    Me.lblRes.ForeColor = Color.Black
                End If
                Call Asignar_ColorImagen()
                Me.lblTit.Text = mInfoTit
                Me.lblFor.Text = "Activos Totales / Pasivos Totales"
                Me.lblRes.Text = Format(mRes, "#0.00")
                Me.lblMsg.Text = "Los activos totales son  " + Format(mRes, "#0.00") + "  veces, los pasivos totales"

        End Select
        'Borrar la información original del grid
        Try
            ' The first row of the view is the placeholder from Cargar_VwRf, so once the real rows
            ' are appended it is removed by index 0. Any error here is ignored and the labels
            ' already set stay shown.
            Me.grdRf.CurrentRowIndex = 0
            davRf.Delete(Me.grdRf.CurrentRowIndex)
        Catch ex As Exception
        End Try

        Finally
        'CERRAR CONEXIONES
        cnnBDCntRaz.Close()
        ' The Finally closes and disposes the connections even when a step above throws; each run
        ' sets the connection strings and opens them again.
        cnnBDCntRaz.Dispose()
        'CERRAR CONEXIONES
        cnnBDCnt.Close()
        cnnBDCnt.Dispose()
        'CERRAR CONEXIONES
        cnnBDCntSum.Close()
        cnnBDCntSum.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Nets debits minus credits for the current strCtaContab and intLen into decCtoTem, so case 5
    ''' can add several accounts without the next query overwriting each result.
    ''' </summary>
    Private Sub Calcular_Cto()
        Call Calcular_Debe() : decCtoTem = decSum
        Call Calcular_Haber() : decCtoTem -= decSum
    End Sub

    '********************************************************************************
    'RUTINAS PARA ENCONTRAR AL CUENTA CONTABLE
    '********************************************************************************
    Private Sub Leer_strCve()
        ' Turns the ratio key in strCve into an account: Leer_Concepto reads the AnfCta row, its
        ' account code is copied into strCtaContab and Leer_CtaContab looks that code up in CntCat
        ' for a name. A key with no AnfCta row leaves the code empty, which callers turn into an
        ' amount of 0.
        Call Leer_Concepto()
        strCtaContab = strCta
        Call Leer_CtaContab()
    End Sub

    '********************************************************************************
    'RUTINAS PARA CARGAR LA VISTA DE RAZONES FINANCIERAS
    '********************************************************************************
    Private Sub Cargar_VwRf()
        ' The query returns one constant row, which gives the table the columns aCta, aDes and
        ' aImp that Registra_EnGrid fills; Calcular_Res deletes that row at the end. Errors are
        ' shown in a message box rather than raised.
        Try
            'Abrir Conexión a la Base de Datos
            cnnBDRf.ConnectionString = modstrcnnBDCnt
            cnnBDRf.Open()
            dasRf.Clear()

            strRf = "SELECT '-' AS aCta, '-' AS aDes, 0.00 AS aImp "
            dapRf.SelectCommand = New SqlClient.SqlCommand(strRf, cnnBDRf)
            ' A new DataSet replaces the old one, so rows from an earlier calculation do not
            ' remain in the grid.
            dasRf = New DataSet()
            dapRf.Fill(dasRf, "tabRf")

            ' Fill names the resulting table tabRf, the name looked up here; the grid binds to
            ' that table's default view, which Registra_EnGrid later appends to through davRf.
            If Not dasRf Is Nothing Then
                davRf = New DataView
                davRf = dasRf.Tables("tabRf").DefaultView
                grdRf.DataSource = davRf
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            dapRf.Dispose()
            dasRf.Dispose()
            cnnBDRf.Close()
            cnnBDRf.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Appends one row from the shared fields strCtaContab, strDescCta and decImp, so a caller must
    ''' set all three first; an error is shown in a message box and that row is skipped.
    ''' </summary>
    Private Sub Registra_EnGrid()
        Try
            'Registra Datos en Grid
            Dim drw As DataRowView
            ' AddNew followed by EndEdit commits the new row to the underlying table, which makes
            ' it appear in the bound grid.
            drw = davRf.AddNew()
            drw.BeginEdit()
            drw.Item("aCta") = strCtaContab
            drw.Item("aDes") = strDescCta
            drw.Item("aImp") = decImp
            drw.EndEdit()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        End Try
    End Sub
    Private Sub Leer_CtaContab()

        ' The description is cleared first, so when no CntCat row matches it stays empty with
        ' bolExisteCnt False and the caller substitutes its fixed label. This overwrites whatever
        ' Leer_Concepto read into strDescCta.
        strDescCta = ""
        Try
            bolExisteCnt = False
            strCuenta = "SELECT * FROM CntCat" & " " & _
                        "WHERE CntCat_Clave = " & PreparaStr(strCtaContab)

            ' The command runs on cnnBDCnt, which Calcular_Res must already have opened; the
            ' command is disposed and the reader closed in the Finally, even after an error.
            cmdCuenta = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            dapCuenta.SelectCommand = New SqlClient.SqlCommand(strCuenta, cnnBDCnt)
            darCuenta = cmdCuenta.ExecuteReader()

            ' Only the first matching row is read, and the name is taken by position from column 1
            ' of SELECT *, so a change in the table's column order changes what is read.
            If darCuenta.HasRows Then
                If darCuenta.Read() Then
                    Try
                        ' A null or non-text value gives an empty name while bolExisteCnt still
                        ' becomes True, so the caller does not use its fallback label and the row
                        ' shows a blank description.
                        strDescCta = darCuenta.GetString(1).Trim
                    Catch ex As Exception
                        strDescCta = ""
                    End Try
                    bolExisteCnt = True
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString)
        Finally
            cmdCuenta.Dispose()
            dapCuenta.Dispose()
            If darCuenta IsNot Nothing Then darCuenta.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Shared by cases 3 and 4. It nets receivables (key 006) as debits minus credits and net sales
    ''' (key 020) as credits minus debits, appends both grid rows and leaves their ratio in mRes, or
    ''' 0 when sales net to zero or less. For example, 150,000 over 600,000 gives 0.25.
    ''' </summary>
    Private Sub CuentasPorCobrarVentas()
        'TOMAR CUENTAS POR COBRAR
        strCve = "006"
        Call Leer_strCve() 'Obtiene la Cuenta Contable de la Clave de la Razón Financiera
        If Not bolExisteCnt Then strDescCta = "CUENTAS POR COBRAR"
        Call Leer_intLen() 'Longitud de la Cuenta Contable
        If intLen > 0 Then
            Call Calcular_Debe() : decRes(1) = decSum 'Actualiza el Monto de la Razón Financiera
            Call Calcular_Haber() : decRes(1) -= decSum 'Actualiza el Monto de la Razón Financiera
        Else
            decRes(1) = 0
        End If
        decImp = decRes(1)
        Call Registra_EnGrid()
        'TOMAR VENTAS NETAS
        strCve = "020"
        Call Leer_strCve()
        If Not bolExisteCnt Then strDescCta = "VENTAS NETAS"
        Call Leer_intLen()
        If intLen > 0 Then
            Call Calcular_Haber() : decRes(2) = decSum
            Call Calcular_Debe() : decRes(2) -= decSum
        Else
            decRes(2) = 0
        End If
        decImp = decRes(2)
        Call Registra_EnGrid()
        'CALCULO DE LA RAZON PRINCIPAL
        If decRes(2) > 0 Then
            mRes = decRes(1) / decRes(2)
        Else
            mRes = 0
        End If
    End Sub
    Private Sub Calcular_Debe()

        ' Sums the debit column of every vwPolCdx row whose account begins with the current code.
        ' With "1101", intLen is 4, so accounts such as "110101" and "110102" both count. The
        ' command runs on cnnBDCntSum through Calcular_mRes.
        strSum = "SELECT SUM(aDeb) FROM vwPolCdx WHERE  LEFT(aCta," & intLen & ") = " & PreparaStr(strCtaContab)

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCntSum)
        Call Calcular_mRes()

    End Sub
    Private Sub Calcular_Haber()

        ' The credit counterpart of Calcular_Debe, with the same prefix match and the same
        ' connection.
        strSum = "SELECT SUM(aHab) FROM vwPolCdx WHERE  LEFT(aCta," & intLen & ") = " & PreparaStr(strCtaContab)

        cmdSum = New SqlClient.SqlCommand(strSum, cnnBDCntSum)
        Call Calcular_mRes()

    End Sub
    Private Sub Leer_intLen()
        Try
            ' Len returns 0 for an empty code, which callers treat as no account and skip the SUM
            ' queries.
            intLen = Len(strCtaContab)
        Catch ex As Exception
            intLen = 0
        End Try

    End Sub
    Private Sub Asignar_ColorImagen()
    End Sub
    Private Sub Calcular_mRes()
        Try
            ' ExecuteScalar returns DBNull when SUM finds no rows; converting that to Decimal
            ' throws, and the Catch turns it, like any other query error, into 0.
            decSum = cmdSum.ExecuteScalar
        Catch ex As Exception
            decSum = 0
        End Try
    End Sub
    Private Sub Leer_Concepto()
        ' The three outputs are cleared first, so a key with no AnfCta row leaves strCta empty and
        ' the callers end up with an amount of 0.
        strDes = ""
        strCta = ""
        strDescCta = ""

        Try
            strCntRaz = "SELECT * FROM AnfCta" & " " & _
                        "WHERE AnfCta_Cve = " & PreparaStr(strCve)

            ' The command runs on cnnBDCntRaz, which Calcular_Res must already have opened; the
            ' reader is closed in the Finally so the connection is free for the next key.
            cmdCntRaz = New SqlClient.SqlCommand(strCntRaz, cnnBDCntRaz)
            dapCntRaz.SelectCommand = New SqlClient.SqlCommand(strCntRaz, cnnBDCntRaz)
            darCntRaz = cmdCntRaz.ExecuteReader()

            ' Only the first matching row is read, and columns 1, 2 and 3 fill strDes, strCta and
            ' strDescCta by position; a null or non-text column reads as empty. Errors are shown
            ' in a message box and leave the outputs empty.
            If darCntRaz.HasRows Then

                If darCntRaz.Read() Then
                    Try
                        strDes = darCntRaz.GetString(1).Trim
                    Catch ex As Exception
                        strDes = ""
                    End Try
                    Try
                        strCta = darCntRaz.GetString(2).Trim
                    Catch ex As Exception
                        strCta = ""
                    End Try
                    Try
                        strDescCta = darCntRaz.GetString(3).Trim
                    Catch ex As Exception
                        strDescCta = ""
                    End Try
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "Status", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            cmdCntRaz.Dispose()
            dapCntRaz.Dispose()
            If darCntRaz IsNot Nothing Then darCntRaz.Close()
        End Try
    End Sub
    '********************************************************************************
    'RUTINAS PARA DESPLEGAR LA INFORMACION DE SEMAFORO
    '********************************************************************************
    Private Sub tsInfo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsInfo.Click
        ' Beeps, then shows a text explaining the ratio selected by mRazFin and its formula; a
        ' value outside 1 to 17 gives only the beep.
        Beep()
        Select Case mRazFin
            Case 1                  'RAZON CIRCULANTE
                MessageBox.Show("RAZON CIRCULANTE " & ControlChars.Cr & ControlChars.Cr & _
                                "Es la capacidad de la empresa para cubrir sus obligaciones circulantes, es decir, las que participan en el ciclo financiero a corto plazo. " & ControlChars.Cr & ControlChars.Cr & _
                                "Es la medida de liquidez mas usual, y es la forma de medir el márgen de seguridad que la empresa mantiene, para cubrir las fluctuaciones en el flujo de efectivo que se genera, a través de la transformación de las cuentas de activo y pasivo que integran el ciclo financiero a corto plazo. " & ControlChars.Cr & _
                                "Para interpretar adecuadamente la razón circulante, es importante explorar y considerar las proporciones del efectivo, cuentas por cobrar e inventarios, que son las inversiones mas importantes que generalmente tienen las empresas. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Razon Circulante = Activo Circulante / Pasivo Circulante ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 2                  'RAZON DE ACIDO O PAGO INMEDIATO
                MessageBox.Show("RAZON DE ACIDO O DE PAGO INMEDIATO " & ControlChars.Cr & ControlChars.Cr & _
                                "Es una medida que señala, el grado en que los recursos disponibles pueden hacer frente a las obligaciones contraidas a corto plazo. " & ControlChars.Cr & ControlChars.Cr & _
                                "Los activos disponibles incluyen el efectivo en caja y bancos, las inversiones temporales de inmediata realización, y en ocasiones, se incluyen las cuentas por cobrar que se presume pueden convertirse rápidamente en efectivo. " & ControlChars.Cr & ControlChars.Cr & _
                                 "Fórmula:  Razon de Acido = Activos Disponibles / Pasivo Circulante ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 3                  'CUENTAS POR COBRAR A VENTAS
                MessageBox.Show("CUENTAS POR COBRAR A VENTAS " & ControlChars.Cr & ControlChars.Cr & _
                                "Para ser una medida correcta deben tomarse las ventas netas a crédito, las cuales están relacionadas con las cuentas por cobrar a clientes; sin embargo, como este dato resulta dificil de obtener la mayor parte de las veces, es aceptable tomar el total de las ventas netas, siempre y cuando no hubiera una influencia importante de ventas de contado. " & ControlChars.Cr & ControlChars.Cr & _
                                "En algunas ocasiones en el numerador se emplea el promedio de las cuentas por cobrar, aunque es mas correcto utilizar el saldo de fin de año o período. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Cuentas por cobrar a ventas = Cuentas por cobrar neto / Ventas netas ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 4                  'Rotación de Cuentas por Cobrar
                MessageBox.Show("ROTACION DE CUENTAS POR COBRAR " & ControlChars.Cr & ControlChars.Cr & _
                                "El promedio de cobranzas se obtiene, tomando como base el resultado de la razón cuentas por cobrar a ventas, multiplicado por los dias del año (365), para obtener los días de crédito. " & ControlChars.Cr & ControlChars.Cr & _
                                "En caso contrario, el procedimiento que debe seguirse es restarle a la inversión de cuentas por cobrar, el total de la venta neta del último mes, que representa 30 días, y así sucesivamente, hasta dejar un residuo que debe dividirse entre las ventas del mes, y multiplicarse por 30 para obtener el número de días. " & ControlChars.Cr & ControlChars.Cr & _
                                "Los días cartera pueden relacionarse con los plazos que la empresa ofrece, y de esta manera calificar la inversión en cuentas por cobrar. " & ControlChars.Cr & ControlChars.Cr & _
                                "Los cambios en la razón pueden indicar cambios en la política de créditos, o cambios en la capacidad de la cobranza, o bien una combinación de ambas. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Rotación de cuentas por cobrar = Cuentas por cobrar a ventas * dias en el año = días cartera", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 5                  'ROTACION DE INVENTARIOS
                MessageBox.Show("ROTACION DE INVENTARIOS " & ControlChars.Cr & ControlChars.Cr & _
                                "La rotación de inventarios es, la velocidad del movimiento de inventarios en la empresa. " & ControlChars.Cr & ControlChars.Cr & _
                                "Al igual que la rotación de cuentas por cobrar en empresas con ventas estacionales, es necesario aplicar la fórmula de restar, del total de la inversión, el costo mensual de ventas de los meses futuros. " & ControlChars.Cr & ControlChars.Cr & _
                                "El aumento en el monto del inventario, puede representar existencias adicionales que se requieren por expansión del negocio, una inversión mayor a las necesidades requeridas (en este caso bajará la rotación), o una combinación de ambas.  Si la rotación baja, es una señal de peligro. " & ControlChars.Cr & ControlChars.Cr & _
                                "En algunas ocasiones, cuando no se tiene disponibles las cifras de costo de ventas, pueden emplearse las cifras de ventas netas, dando como resultado los márgenes de utilidad, que deben permanecer más o menos constantes, y la comparación de éstos por varios años puede ser útil; sin embargo, hay que tener cuidado debido a que las alteraciones en los márgenes de utilidad pueden además, contemplar las causas señaladas anteriormente, como aumentos en las existencias por expansión, o por una inversión mayor a las necesidades requeridas, la mezcla de inventarios con costos más altos, o márgenes de utilidad diferentes de los manejados con anterioridad. " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón puede ser aplicada a una parte de los inventarios y costo de ventas, como serían la inversión en materias primas y su participación en el costo de ventas. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Rotación de inventarios = Inventarios netos / Costo de ventas futuras", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 6                  'CUENTAS POR COBRAR A CAPITAL DE TRABAJO
                MessageBox.Show("CUENTAS POR COBRAR A CAPITAL DE TRABAJO " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta es una razón que mide la dependencia del capital de trabajo, respecto a las cuentas por cobrar. " & ControlChars.Cr & ControlChars.Cr & _
                                "Siendo las cuentas por cobrar uno de los principales elementos del capital de trabajo, este concepto debe ser sometido a  posibles reducciones en valor, y ésta es una buena medida para concocer su influencia en la estructura del capital de trabajo. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Cuentas por cobrar a capital de trabajo = Cuentas por cobrar netas / Capital de trabajo ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 7                  'INVENTARIOS A CAPITAL DE TRABAJO
                MessageBox.Show("INVENTARIOS A CAPITAL DE TRABAJO " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón mide la dependencia del capital de trabajo, respecto a los inventarios. " & ControlChars.Cr & ControlChars.Cr & _
                                "Siendo los inventarios otro de los principales elementos del capital de trabajo, deben ser medidos, vigilados, y sometidos en su caso a posibles reducciones de valor. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Inventarios a capital de trabajo = Inventarios netos / Capital de trabajo ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 8                  'Pasivo total a capital Contable
                MessageBox.Show("PASIVO TOTAL A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón tiene un significado importante, desde el punto de vista de la solvencia, y significa las veces que los acreedores han invertido en la empresa, en relación a los accionistas.  " & ControlChars.Cr & ControlChars.Cr & _
                                "Esto es, mide la participación de los intereses ajenos en el negocio, con relación a los intereses de los propietarios. " & ControlChars.Cr & ControlChars.Cr & _
                                "En términos generales, en la industria y el comercio, la intervención de los accionistas en el negocio, siempre es mayor que la de los acreedores. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Pasivo total a capital contable = Pasivo total / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 9                  'Pasivo Circulante a capital Contable
                MessageBox.Show("PASIVO CIRCULANTE A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón tiene un significado importante, desde el punto de vista de la solvencia, y por ser deuda a corto plazo, encierra mas peligros inmediatos para la libertad de operaciones de la empresa.  " & ControlChars.Cr & ControlChars.Cr & _
                                "Mide la participación de los acreedores a corto plazo en el negocio, con relación a lo invertido por los accionistas. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Pasivo circulante a capital contable = Pasivo circulante / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 10                  'PASIVO A LARGO PLAZO A CAPITAL CONTABLE
                MessageBox.Show("PASIVO A LARGO PLAZO A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón tiene un significado importante, desde el punto de vista de la solvencia, y significa la proporción que los proveedores a largo plazo tienen, en relación con los accionistas.  " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Pasivo a largo plazo a capital contable = Pasivo a largo plazo / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 11                  'CAPITAL CONTABLE A ACTIVOS TOTALES
                MessageBox.Show("CAPITAL CONTABLE A ACTIVOS TOTALES " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón señala la participación de la inversión de los accionistas, en el total de los activos de la empresa. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Capital contable a activos totales = Capital contable / Activos totales ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 12                 'ACTIVOS TOTALES A CAPITAL CONTABLE
                MessageBox.Show("ACTIVOS TOTALES A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Ejemplo 1.50, Significa que por cada peso que los accionistas inviertan, el negocio requiere $1.50 de activos, y por lo tanto se han invertido $0.50 de financiamiento externo." & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Activos totales a capital contable = Activos totales / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 13                 'ACTIVOS CIRCULANTES A CAPITAL CONTABLE
                MessageBox.Show("ACTIVOS CIRCULANTES A CAPITAL CONTABLE" & ControlChars.Cr & ControlChars.Cr & _
                                "Ejenmplo 1.25, Siginifica que los accionistas han invertido 1.25 a 1, en relación con esta parte de los activos. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Activos circulantes a capital contable = Activos circulantes / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 14                 'ACTIVOS FIJOS NETOS A CAPITAL CONTABLE
                MessageBox.Show("ACTIVOS FIJOS NETOS A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Mide la capacidad del capital contable, para financiar los activos fijos inmobilizados de la empresa. " & ControlChars.Cr & ControlChars.Cr & _
                                "Si una empresa a invertido una proporción excesiva del capital en activos fijos, su influencia se dejará  sentir en el capital de trabajo, comprometiendo su propia liquidez." & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Activos fijos netos a capital contable = Activos fijos netos / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 15                  'PASIVO A LARGO PLAZO A CAPITAL DE TRABAJO
                MessageBox.Show("PASIVOS A LARGO PLAZO A CAPITAL DE TRABAJO " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón se aplica cuando se han tomado pasivos a largo plazo, para inyectar recursos al capital de trabajo; por tanto no podrá exceder de 100%.  " & ControlChars.Cr & ControlChars.Cr & _
                                "Si esto sucediera, se determinaría que los créditos a largo plazo se han desviado a la inversión de activos fijos, pago de dividendos, o disminución de capital social. " & ControlChars.Cr & ControlChars.Cr & _
                                "Un porcentaje bajo, significa el posible acceso a financiamiento a largo plazo. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Pasivo a largo plazo a capital de trabajo = Pasivos a largo plazo / Capital de trabajo ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 16                  'CAPITAL DE TRABAJO A CAPITAL CONTABLE
                MessageBox.Show("CAPITAL DE TRABAJO A CAPITAL CONTABLE " & ControlChars.Cr & ControlChars.Cr & _
                                "Esta razón resume las razones activos circulantes a capital contable y pasivo circulante a capital contable, y representa en porcentaje la intervención del capital de trabajo en el capital contable.  " & ControlChars.Cr & ControlChars.Cr & _
                                "Es una medida interesante, ya que el capital de trabajo incluye la habilidad de la administración en el  financiamiento externo de la compañia que, a excepción de préstamos, no le cuesta a la empresa. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Capital de trabajo a capital contable = Capital de trabajo / Capital contable ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

            Case 17                  'ACTIVO TOTAL A PASIVO TOTAL
                MessageBox.Show("ACTIVOS TOTALES A PASIVOS TOTALES " & ControlChars.Cr & ControlChars.Cr & _
                                "Es la capacidad de la empresa para cubrir sus obligaciones, es decir, si esta puede cubrir los pasivos, con los activos que tiene actualmente. " & ControlChars.Cr & ControlChars.Cr & _
                                "Es la medida de solvencia mas usual, y es la forma de medir el márgen de seguridad que la empresa mantiene, para cubrir los pasivos que tiene, a través de la transformación de las cuentas de activo que integran el ciclo financiero. " & ControlChars.Cr & _
                                "Para interpretar adecuadamente la razón de solvencia, es importante explorar y considerar las proporciones del efectivo, cuentas por cobrar e inventarios, que son las inversiones mas importantes que generalmente tienen las empresas. " & ControlChars.Cr & ControlChars.Cr & _
                                "Fórmula:  Solvencia = Activos Totales / Pasivos Totales ", "TECNICAS DE ANALISIS E INTERPRETACION", MessageBoxButtons.OK, MessageBoxIcon.Information)

        End Select
    End Sub
    '********************************************************************************
    'RUTINAS PARA PREPARAR EL FORMATO DE LAS CADENAS
    '********************************************************************************
    Private Function PreparaStr(ByVal strValor As String) As String
        ' Builds a SQL literal. A blank value becomes the unquoted word NULL; otherwise single
        ' quotes are doubled and the trimmed text is wrapped in quotes, so AB'C becomes 'AB''C'
        ' and " 1101 " becomes '1101'.
        If strValor.Trim = "" Then
            Return "NULL"
        Else
            strValor = Replace(strValor, "'", "''")
            PreparaStr = "'" & strValor.Trim & "'"
        End If
    End Function
    Private Sub chkCto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCto.CheckedChanged
        ' Switching the cost option reruns the whole calculation, rebuilding the grid and labels
        ' from scratch.
        Call Calcular_Res()
    End Sub
    Private Sub cmbMes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMes.SelectedIndexChanged
        'Número de meses transcurridos (el índice empieza en 0)
        intMes = cmbMes.SelectedIndex + 1
        ' Index 5 gives intMes 6; an index of -1 gives 0, which case 5 treats as no months,
        ' leaving its result at 0. The whole calculation then reruns with the new value.
        Call Calcular_Res()
    End Sub
End Class
End Namespace
