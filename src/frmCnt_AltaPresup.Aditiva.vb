Imports System.Data.SqlClient

Namespace TeldeLio
Partial Public Class frmCnt_AltaPresup
    Inherits System.Windows.Forms.Form

    'Declaración de conexiones, dataadapters, datareaders y comandos

    '*** Rutina Leer_CtaContabAdi ***
    Private Sub Leer_CtaContabAdi()
        'Establece el valor Cero a las variables decimales decMesAdi (Meses de Aditiva)
        For intI = 1 To 13
            ' Clears the previous account's amounts so a missing row or failed read leaves zeros
            ' behind.
            decMesAdi(intI) = 0
        Next
        Try

            ' Stays False on no row or on any error, because only a fully read row sets it True.
            bolExisteCta = False

            'Comando para consultar las aditivas
            strCtaAdi = "SELECT * FROM CntCatAdi " & "WHERE CntCatAdi_Cta = @Cta"
            cmdCtaAdi = New SqlCommand(strCtaAdi, cnnBDCntAdi)
            cmdCtaAdi.Parameters.AddWithValue("@Cta", strCtaContab)
            dapCtaAdi.SelectCommand = New SqlCommand(strCtaAdi, cnnBDCntAdi)
            dapCtaAdi.SelectCommand.Parameters.AddWithValue("@Cta", strCtaContab)
            ' Column positions below depend on the column order returned by SELECT *: months at 1
            ' to 12, annual at 13, concept at 14.
            darCtaAdi = cmdCtaAdi.ExecuteReader()

            'Si se registra el numero de cuenta
            If darCtaAdi.HasRows Then
                If darCtaAdi.Read Then
                    'Extraccion de los meses
                    Try
                        ' Each column is read on its own, so a NULL or non-decimal value gives 0
                        ' for that month only.
                        decMesAdi(1) = darCtaAdi.GetDecimal(1) 'CntCatAdi_M1
                    Catch x0 As Exception
                        decMesAdi(1) = 0
                    End Try
                    Try
                        decMesAdi(2) = darCtaAdi.GetDecimal(2) 'CntCatAdi_M2
                    Catch x0 As Exception
                        decMesAdi(2) = 0
                    End Try
                    Try
                        decMesAdi(3) = darCtaAdi.GetDecimal(3) 'CntCatAdi_M3
                    Catch x0 As Exception
                        decMesAdi(3) = 0
                    End Try
                    Try
                        decMesAdi(4) = darCtaAdi.GetDecimal(4) 'CntCatAdi_M4
                    Catch x0 As Exception
                        decMesAdi(4) = 0
                    End Try
                    Try
                        decMesAdi(5) = darCtaAdi.GetDecimal(5) 'CntCatAdi_M5
                    Catch x0 As Exception
                        decMesAdi(5) = 0
                    End Try
                    Try
                        decMesAdi(6) = darCtaAdi.GetDecimal(6) 'CntCatAdi_M6
                    Catch x0 As Exception
                        decMesAdi(6) = 0
                    End Try
                    Try
                        decMesAdi(7) = darCtaAdi.GetDecimal(7) 'CntCatAdi_M7
                    Catch x0 As Exception
                        decMesAdi(7) = 0
                    End Try
                    Try
                        decMesAdi(8) = darCtaAdi.GetDecimal(8) 'CntCatAdi_M8
                    Catch x0 As Exception
                        decMesAdi(8) = 0
                    End Try
                    Try
                        decMesAdi(9) = darCtaAdi.GetDecimal(9) 'CntCatAdi_M9
                    Catch x0 As Exception
                        decMesAdi(9) = 0
                    End Try
                    Try
                        decMesAdi(10) = darCtaAdi.GetDecimal(10) 'CntCatAdi_M10
                    Catch x0 As Exception
                        decMesAdi(10) = 0
                    End Try
                    Try
                        decMesAdi(11) = darCtaAdi.GetDecimal(11) 'CntCatAdi_M11
                    Catch x0 As Exception
                        decMesAdi(11) = 0
                    End Try
                    Try
                        decMesAdi(12) = darCtaAdi.GetDecimal(12) 'CntCatAdi_M12
                    Catch x0 As Exception
                        decMesAdi(12) = 0
                    End Try
                    'Si la empresa es MENSUAL considera el Mes que se esta captura
                    '(indep a que existan meses anteriores sin fondeo) para exhibir
                    '------------------------------------------
                    '*** ALMACENADO PROVISIONAL DE APLICACION
                    '------------------------------------------
                    If Mid(modVecCnt, 19, 1) = "1" Then
                        ' The operating month must be 1 to 12 to pick its own column; for example,
                        ' month 3 shows column CntCatAdi_M3.
                        decAdiMes = decMesAdi(CInt(Val(modMesOpe)))
                    Else
                        decAdiMes = decMesAdi(1)
                    End If

                    ' For example, 1234.5 is shown as 1,234.50, with the separators of the current
                    ' culture.
                    txtAdiMes.Text = Format(decAdiMes, "#,##0.00")
                    Asignar_ColorAdiMes()

                    'Adiitva Anual
                    Try
                        decMesAdi(13) = darCtaAdi.GetDecimal(13) 'CntCatAdi_MA
                    Catch x0 As Exception
                        decMesAdi(13) = 0
                    End Try
                    Try
                        decAdiAnu = decMesAdi(13)
                    Catch x0 As Exception
                        decAdiAnu = 0
                    End Try
                    txtAdiAnu.Text = Format(decAdiAnu, "#,##0.00")
                    Asignar_ColorAdiAnu()

                    'Extrae el ConceptoNiv3 asignado a la cuenta
                    Try
                        ' A NULL or non-integer concept is stored as 0.
                        intCN = darCtaAdi.GetInt32(14) 'CntCatCta_CN
                    Catch x0 As Exception
                        intCN = 0
                    End Try
                    bolExisteCta = True
                End If
            End If
        Catch ex As Exception
            'NULL
        Finally
            ' The reader is closed here so the connection can be closed by the caller.
            If cmdCtaAdi IsNot Nothing Then cmdCtaAdi.Dispose()
            dapCtaAdi.Dispose()
            If darCtaAdi IsNot Nothing Then darCtaAdi.Close()
        End Try
    End Sub

    '*** Rutina Exhibir_Aditiva ***
    Private Sub Exhibir_Aditiva()
        'Conexión a la BD
        cnnBDCntAdi.ConnectionString = modstrcnnBDCnt
        ' The connection must be open before Leer_CtaContabAdi runs its command.
        cnnBDCntAdi.Open()
        Try

            'LEE SI EXISTE ASIGNACION PARA EL C.C Y LA CTA CONTABLE
            Leer_CtaContabAdi()

        Finally
            'SE CIERRA LA BASE DE DATOS
            cnnBDCntAdi.Close()
            cnnBDCntAdi.Dispose()
        End Try
    End Sub

End Class
End Namespace
