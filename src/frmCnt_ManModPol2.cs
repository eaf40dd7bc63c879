/*
 * Runs the voucher (póliza) capture form: on load it reads settings, rejects work when the
 * operating month differs from the date picker's month or is already audited, and then sets up
 * controls, connections and document folders. Toolbar buttons and menu items mostly open modal
 * dialogs, which hand back their choice through static Module1 fields (modClavePol, modClaveCnt,
 * modClaveConc, modPolPro, modDataView) that this form reads once ShowDialog returns. Saving or
 * printing goes ahead only when the debit and credit total labels match. After a save,
 * Proceso_Diot may open a purchases or payments DIOT form, depending on the account read for the
 * voucher. The generation menus build a voucher from a prototype or from sales, cost, purchase or
 * invoicing data.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.Data.SqlClient;
using System.Drawing;
using System.Windows.Forms;

namespace TeldeLio
{
	public partial class frmCnt_ManModPol2 : System.Windows.Forms.Form
	{
		//Evento Load.
		private void frmCnt_Poliza_Load(object sender, System.EventArgs e)
		{
			// When the environment reports the AMD64 architecture, strPf takes the 32-bit Program
			// Files folder; otherwise it takes the plain Program Files folder.
			strPf = System.Environment.GetEnvironmentVariable("processor_architecture");
			if (string.Compare(strPf, "AMD64") == 0)
			{
				strPf = System.Environment.GetEnvironmentVariable("programfiles(x86)");
			}
			else
			{
				strPf = System.Environment.GetEnvironmentVariable("programfiles");
			}

			Module1.modCtaContab = "";

			strClaveParametros = "0001";
			Msg_Error();
			Inicializa_forma();
			Proceso_inicializar();
			// Left-pads the operating month to two digits, so "3" becomes "03" and can be compared
			// with the picker's month formatted as "00".
			Module1.modMesOpe = (Strings.StrDup(2 - Strings.Len(Module1.modMesOpe.Trim()), "0")) + Module1.modMesOpe.Trim();
			if ((Module1.modMesOpe ?? "") != (Strings.Format(dtpFecha.Value.Month, "00").ToString() ?? ""))
			{
				MessageBox.Show("Mes fuera del período de captura" + "\r" + "El mes actual de captura es " + Module1.modMesOpe + "\r" + "Modifique el período.", "Alta de pólizas no autorizado ", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				this.Close();
			}

			Carga_ParametrosImagenes();
			Timer2.Enabled = true;
			claExhibeLogo.clase_ExhibeLogo();
			PicLogo.Image = claExhibeLogo.clase_imgLogo;
			PicLogoF.Image = claExhibeLogo.clase_imgLogo;

			chkPoliza.Enabled = true;
			if (string.Compare(Module1.modExhPol, "1") == 0)
			{
				chkPoliza.Checked = true;
			}
			else
			{
				chkPoliza.Checked = false;
			}
			chkPoliza.Enabled = false;

			Leer_Parametros();

			// modVecAud holds one flag character per month, picked by the month's number: for
			// "04", Val gives 4 and the fourth character is read. A "1" means the month is audited
			// and the form closes.
			if (string.Compare(Strings.Mid(Module1.modVecAud, (int)Math.Round(Conversion.Val(Module1.modMesOpe)), 1), "1") == 0)
			{
				MessageBox.Show("Este mes ya fué auditado " + "\r" + "No se permite el alta de pólizas. ", "Alta de pólizas no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Information);
				this.Close();
				return;
			}

			Carga_controles();
			//carga opciones de botones
			
			Autoriza_Opciones();
			// se desactiva el botón de ajuste
			{
				var withBlock1 = tbaPrincipal;
				// Index 32 is the button that case 32 of tbaPrincipal_ButtonClick handles, the
				// balance adjustment, so it starts disabled.
				withBlock1.Buttons[32].Enabled = false;
			}

			Habilita_Polizas_Operacion();

			Module1.modMesOpe = (Strings.StrDup(2 - Strings.Len(Module1.modMesOpe.Trim()), "0")) + Module1.modMesOpe.Trim();
			lblMes.Text = Module1.modMesOpe;

			Autoriza_botones();

			// Only the tenth flag of modVecCnt decides whether the combo is loaded.
			if (string.Compare(Strings.Mid(Module1.modVecCnt, 10, 1), "1") == 0)
			{
				Carga_ComboCnt();
			}

			Conexion_a_Ope();
			Conexion_a_Act();

			bolImpPol = false;

			// The 36th character of modOpciones decides whether the period frame is shown.
			if (string.Compare(Strings.Mid(Module1.modOpciones, 36, 1), "1") == 0)
			{
				fraPeriodo.Visible = true;
			}
			else
			{
				fraPeriodo.Visible = false;
			}

			// The combo is zero-based while months start at 1, so "03" selects index 2.
			cmbPer.SelectedIndex = (int)Math.Round(Conversion.Val((Conversions.ToDouble(Module1.modMesOpe) - 1)));

			// For modCnx "0" or "2", the folders sit on the drive of the current directory: its
			// first two characters, e.g. "D:", followed by the folder chain and the year. For "1"
			// they are built as a network path on the SQL server name. Any other value leaves both
			// paths as they were.
			if (Module1.modCnx == Conversions.ToString(0) | Module1.modCnx == Conversions.ToString(2))
			{
				strPathCfdCom = Strings.Mid(FileSystem.CurDir(), 1, 2) + "\\" + "SierraDocs" + "\\" + "FE" + "\\" + "Compras" + "\\" + "Cfd" + "\\" + Module1.modAno;
				strPathCfdVta = Strings.Mid(FileSystem.CurDir(), 1, 2) + "\\" + "SierraDocs" + "\\" + "FE" + "\\" + "Ventas" + "\\" + "Cfd" + "\\" + Module1.modAno;
			}
			else if (Module1.modCnx == Conversions.ToString(1))
			{
				strPathCfdCom = @"\\" + Module1.modNomSvrSql + "\\" + "c" + "\\" + "\\" + "SierraDocs" + "\\" + "FE" + "\\" + "Compras" + "\\" + "Cfd" + "\\" + Module1.modAno;
				strPathCfdVta = @"\\" + Module1.modNomSvrSql + "\\" + "c" + "\\" + "\\" + "SierraDocs" + "\\" + "FE" + "\\" + "Ventas" + "\\" + "Cfd" + "\\" + Module1.modAno;
			}

			// Runs after both folder paths have been assigned above.
			Verificar_CarpetaFE();
			txtTip.Focus();
		}

		//Evento FormClosed.
		private void frmCnt_Poliza_Closed(object sender, System.EventArgs e)
		{
			// On close, the fields are reset, parameters are read again, the timer stops and the
			// accounting connection is closed.
			Inicializar_camposTxt();
			Leer_Parametros();
			Timer2.Enabled = false;
			cnnBDCnt.Close();
			this.Close();
		}

		//Seccion de menus (Eventos).
		private void tbaPrincipal_ButtonClick(System.Object sender, System.Windows.Forms.ToolBarButtonClickEventArgs e)
		{
			// Dispatch uses the button's position in the toolbar, so inserting or moving buttons
			// changes which case runs.
			switch (tbaPrincipal.Buttons.IndexOf(e.Button))
			{
				//Nueva póliza.
				case 2:
					Proceso_inicializar();
					txtUuid.Enabled = false;
					lblRfcBenef.Text = "Rfc del beneficiario";
					dtpFecha.Enabled = true;
					txtTip.Focus();
					break;
				//Consultar póliza.
				case 4:
					// The dialog returns the chosen voucher key in Module1.modClavePol; an empty
					// key means nothing was chosen.
					frmConPol.ShowDialog();
					if ((Module1.modClavePol ?? "") == "")
					{
						txtTip.Focus();
					}
					else
					{
						lblPol.Text = Module1.modClavePol;

						// The first two characters of the voucher key are its type, which is shown
						// in txtTip and then locked while the loaded voucher is edited.
						Module1.ModClaveTipPol = Strings.Mid(Module1.modClavePol, 1, 2);
						txtTip.Enabled = true;
						txtTip.Text = Module1.ModClaveTipPol.ToUpper();
						txtTip.Enabled = false;

						strClavePol = Module1.modClavePol;
						strClave = strClavePol;


						// The voucher is read before Exhibe_cdx shows its movements and before the
						// type, account and concept controls are reset for editing.
						Leer_poliza();


						Exhibe_cdx();

						Leer_TipPol();
						Activar_tipo(false);
						Activar_cuenta(true);
						Inicializar_cuenta();
						Inicializa_Movimiento();
						Activar_concepto(false);
						Activar_cancelar(true);

						dtpFecha.Enabled = true;

						txtCc1.Focus();

					}
					break;
				//Menu Alta de tipos de póliza.
				case 6:
					frmAltTipPol.ShowDialog();
					txtTip.Focus();
					break;
				//Menu Alta y consulta de catalogo de cuentas.
				case 8:
					Cursor.Current = Cursors.WaitCursor;
					try
					{
						// The catalog dialog returns the chosen account in Module1.modClaveCnt.
						// Verifica_Cc sets bolExisteNivInf when the account still has lower
						// levels; it is then rejected and account capture restarts.
						frmConCatCta.ShowDialog();
						if ((Module1.modClaveCnt ?? "") == "")
						{
							txtCc1.Focus();
						}
						else
						{
							Asigna_txtCC();
							Verifica_Cc();
							//si no existe el nivel de captura de subcuentas
							if (! bolExisteNivInf)
							{
								Activar_cancelar(false);
								txtConcPol.Focus();
							}
							else
							{
								Mensaje_ErrorCuenta();
								Activar_cuenta(true);
								Inicializar_cuenta();
								Inicializa_Movimiento();
								Activar_concepto(false);
								Activar_cancelar(true);
								txtCc1.Focus();
							}
						}
					}
					catch (Exception ex)
					{
						// The error is discarded, so the wait cursor is still reset below.
						ProjectData.SetProjectError(ex);
						ProjectData.ClearProjectError();
					}

					Cursor.Current = Cursors.Default;

					//Menu Agregar cuenta.
					break;
				case 10:
					frmAltCta.ShowDialog();
					txtCc1.Focus();
					//Menu Cosnultar y agregar de conceptos.
					break;
				case 12:
					Cursor.Current = Cursors.WaitCursor;
					frmConConc.ShowDialog();
					if ((Module1.modClaveConc ?? "") == "")
					{
						txtConc.Focus();
					}
					else
					{
						// The concept chosen in the dialog is read and then placed, selected, in
						// txtConc.
						strConc = Module1.modClaveConc;
						Leer_Conc();

						txtConc.Text = strConc;
						txtConc.SelectAll();
						txtConc.Focus();
					}



					Cursor.Current = Cursors.Default;

					//Menu Agregar Conceptos.
					break;
				case 14:
					frmAltConc.ShowDialog();
					txtConc.Focus();
					//Menu para grabar póliza.
					break;
				case 22:
					Cursor.Current = Cursors.WaitCursor;

					Proceso_GrabarPoliza_Boton();

					Cursor.Current = Cursors.Default;
					break;
				case 24:
					Cursor.Current = Cursors.WaitCursor;
					// The voucher data is validated only when the movements grid has rows.
					if (davCdx.Count > 0)
					{
						if (! Validar_InfoPol())
						{
							return;
						}
					}

					// The balance check compares the formatted label texts, so any difference in
					// the text, e.g. "1,500.00" against "1,200.00", blocks the save.
					if ((lblDebe.Text ?? "") == (lblHaber.Text ?? ""))
					{
						if ((txtTip.Text ?? "") == "PV")
						{
							// The day flag's position gives each month 31 slots: 5 March gives
							// 31*2+5 = 67. For a "PV" voucher, a "1" at that position in modVecDia
							// asks the user first, and only Yes saves, records the vector and
							// prints.
							intVec = (31 * (Conversions.ToInteger(dtpFecha.Value.Month.ToString()) - 1)) + Conversions.ToInteger(dtpFecha.Value.Day.ToString());
							if (string.Compare(Strings.Mid(Module1.modVecDia, intVec, 1), "1") == 0)
							{
								intMensaje = 1;
								Exhibe_mensaje();
								if (Operators.ConditionalCompareObjectEqual(Respuesta, MsgBoxResult.Yes, false))
								{
									Grabar_strVec();
									Proceso_ImprimirPoliza();
								}
								else
								{
									Proceso_inicializar();
									dtpFecha.Enabled = true;
									txtTip.Focus();
								}
							}
							else
							{
								Grabar_strVec();
								Proceso_ImprimirPoliza();
							}
						}
						else
						{
							Proceso_ImprimirPoliza();
						}
					}
					else
					{
						MessageBox.Show("La póliza está descuadrada" + "\r" + "Debe cuadrarla para registrarla. ", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						// After a rejected save, the grid selection moves to its first row when a
						// row is current.
						if (grdCdx.CurrentRowIndex != - 1)
						{
							grdCdx.CurrentRowIndex = 0;
							grdCdx.Select(0);
						}
						txtCc1.Focus();
					}
					Cursor.Current = Cursors.Default;

					//Menu para cancelar póliza.
					break;
				case 26:
				{
					// Abandons the movement being captured. Then strTraSat "3" clears and disables
					// the reference, RFC and UUID fields, "4" relabels the RFC as Tax ID and
					// clears the reference and RFC, and any other value only restores the label.
					Activar_cuenta(true);
					Inicializar_cuenta();
					Inicializa_Movimiento();
					Activar_concepto(false);
					Activar_cancelar(true);
					string t0 = strTraSat;
					if ((t0 ?? "") == "3")
					{
						lblRfcBenef.Text = "Rfc del beneficiario";
						txtRef.Text = "";
						txtRef.Enabled = false;
						txtRfcBenef.Text = "";
						txtRfcBenef.Enabled = false;
						txtUuid.Text = "";
						txtUuid.Enabled = false;
					}
					else if ((t0 ?? "") == "4")
					{
						lblRfcBenef.Text = "Tax ID";
						txtRef.Text = "";
						txtRef.Enabled = false;
						txtRfcBenef.Text = "";
						txtRfcBenef.Enabled = false;
					}
					else
					{
						lblRfcBenef.Text = "Rfc del beneficiario";
					}

					txtUuid.Enabled = false;
					txtCc1.Focus();
				}
					break;
				//Menu de ajuste en balance.
				case 32:
					// Leer_NomCta runs this procedure call for the adjustment account and leaves
					// its name in strCtaM123; an empty name means the account does not exist.
					strNomCta = "EXEC sp_NomSub " + PreparaStr(Module1.modCtaAju.Trim());
					Leer_NomCta();
					if ((strCtaM123 ?? "") != "")
					{
						// Characters 1–4 and 6–9 of the account key fill the two account boxes,
						// skipping the fifth character.
						txtCc1.Text = Strings.Mid(Module1.modCtaAju, 1, 4);
						txtCc2.Text = Strings.Mid(Module1.modCtaAju, 6, 4);
						txtConc.Text = "-------------------------------------------------";
						lblDesc.Text = strCtaM123.Trim();
						decDeb = Conversions.ToDecimal(lblDebe.Text);
						decHab = Conversions.ToDecimal(lblHaber.Text);
						// The difference goes on the smaller side so the voucher balances. Debit
						// 1,500.00 and credit 1,200.00 give 300.00 in txtHaber and 0.00 in
						// txtDebe. Equal totals fall to the else branch and put 0.00 in both.
						if (decDeb > decHab)
						{
							decDif = decDeb - decHab;
							txtDebe.Text = "0";
							txtDebe.Text = Strings.Format(Conversions.ToDecimal(txtDebe.Text), "#,##0.00");
							txtHaber.Text = Strings.Format(decDif, "#,##0.00");
						}
						else
						{
							decDif = decHab - decDeb;
							txtHaber.Text = "0";
							txtHaber.Text = Strings.Format(Conversions.ToDecimal(txtHaber.Text), "#,##0.00");
							txtDebe.Text = Strings.Format(decDif, "#,##0.00");
						}
						Proceso_BorraModifica();
					}
					else
					{
						MessageBox.Show("No existe la cuenta de ajuste", "Error", MessageBoxButtons.OK, MessageBoxIcon.Stop);
						frmCtaAju.ShowDialog();
					}
					txtCc1.Focus();
					break;
				case 34:
					{
						Cursor.Current = Cursors.WaitCursor;

						// Each click creates a new purchases DIOT form and shows it modally.
						var withBlock2 = new frmCnt_DiotCompras2();
						withBlock2.ShowDialog();
						Cursor.Current = Cursors.Default;
						break;
					}
				case 36:
					{
						Cursor.Current = Cursors.WaitCursor;

						// Each click creates a new payments DIOT form and shows it modally.
						var withBlock3 = new frmCnt_DiotPagos2();
						withBlock3.ShowDialog();
						Cursor.Current = Cursors.Default;
						break;
					}
				case 42:
					Cursor.Current = Cursors.WaitCursor;
					frmBalCom.ShowDialog();
					Cursor.Current = Cursors.Default;
					break;
				case 44:
					Cursor.Current = Cursors.WaitCursor;
					frmUnaPol.ShowDialog();
					Cursor.Current = Cursors.Default;
					break;
				case 46:
					Cursor.Current = Cursors.WaitCursor;
					frmRelAux.ShowDialog();
					Cursor.Current = Cursors.Default;
					break;
				case 48:
					Cursor.Current = Cursors.WaitCursor;
					frmMovCta.ShowDialog();
					Cursor.Current = Cursors.Default;
					break;
				case 50:
					Cursor.Current = Cursors.WaitCursor;
					frmAuxTodo.ShowDialog();
					Cursor.Current = Cursors.Default;
					break;
			}

		}

		//Procesa el grabar póliza cuando se selecciona el botón.
		private void Proceso_GrabarPoliza_Boton()
		{
			// Follows the same checks as toolbar case 24 but saves without printing: validation
			// when the grid has rows, balanced totals, and the day-flag prompt for "PV" vouchers.
			if (davCdx.Count > 0)
			{
				if (! Validar_InfoPol())
				{
					return;
				}
			}

			if ((lblDebe.Text ?? "") == (lblHaber.Text ?? ""))
			{
				if ((txtTip.Text ?? "") == "PV")
				{
					intVec = (31 * (Conversions.ToInteger(dtpFecha.Value.Month.ToString()) - 1)) + Conversions.ToInteger(dtpFecha.Value.Day.ToString());
					if (string.Compare(Strings.Mid(Module1.modVecDia, intVec, 1), "1") == 0)
					{
						intMensaje = 1;
						Exhibe_mensaje();
						if (Operators.ConditionalCompareObjectEqual(Respuesta, MsgBoxResult.Yes, false))
						{
							Grabar_strVec();
							Proceso_GrabarPoliza();
						}
						else
						{
							Proceso_inicializar();
							dtpFecha.Enabled = true;
							txtTip.Focus();
						}
					}
					else
					{
						Grabar_strVec();
						Proceso_GrabarPoliza();
					}
				}
				else
				{
					Proceso_GrabarPoliza();
				}
			}
			else
			{
				MessageBox.Show("La póliza está descuadrada" + "\r" + "Debe cuadrarla para registrarla. ", "Alta no autorizada", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				if (grdCdx.CurrentRowIndex != - 1)
				{
					grdCdx.CurrentRowIndex = 0;
					grdCdx.Select(0);
				}
				txtCc1.Focus();
			}
		}

		/// <summary>
		/// Proceso_Diot runs before Proceso_inicializar, while the form still holds the saved
		/// voucher's date.
		/// </summary>
		private void Proceso_GrabarPoliza()
		{
			Grabar_poliza();

			Proceso_Diot();

			Proceso_inicializar();
			dtpFecha.Enabled = true;
			txtTip.Focus();
		}

		private void Proceso_ImprimirPoliza()
		{
			// Same order as Proceso_GrabarPoliza, with printing after the DIOT step and before the
			// form is reset.
			Grabar_poliza();

			Proceso_Diot();

			Imprimir_Poliza();
			
			Proceso_inicializar();
			dtpFecha.Enabled = true;
			txtTip.Focus();
		}

		/// <summary>
		/// Leer_CtaDiot sets bolExisteCta and strTip. Type "0" opens the purchases DIOT, type "1"
		/// first looks up the provider and then opens the payments DIOT, and other values open
		/// nothing. The voucher date reaches those forms through Module1.modDatFecDiot.
		/// </summary>
		private void Proceso_Diot()
		{
			Leer_CtaDiot();

			Module1.modDatFecDiot = dtpFecha.Value.Date;

			if (bolExisteCta)
			{
				string s0 = strTip;
				if ((s0 ?? "") == "0")
				{
					var withBlock = new frmCnt_DiotCompras2();
					withBlock.ShowDialog();
				}
				else if ((s0 ?? "") == "1")
				{
					Leer_PrvDiot();


					var withBlock1 = new frmCnt_DiotPagos2();
					withBlock1.ShowDialog();
				}
			}
		}

		private void Leer_PrvDiot()
		{
			// Cleared first, so a failed lookup or an empty result leaves no stale provider key.
			Module1.modStrCvePrvDiot = "";
			try
			{
				var withBlock = cnnBDOpe;
				withBlock.ConnectionString = Module1.modstrcnnBDOpe;
				withBlock.Open();
				strPrv = "SELECT * FROM OpePrv WHERE OpePrv_Cta = @Cta";
				cmdPrv = new SqlCommand(strPrv, cnnBDOpe);
				// The account is passed as a parameter, with null turned into an empty string.
				cmdPrv.Parameters.AddWithValue("@Cta", Module1.modCtaDot ?? "");

				dapPrv.SelectCommand = new SqlCommand(strPrv, cnnBDOpe);
				dapPrv.SelectCommand.Parameters.AddWithValue("@Cta", Module1.modCtaDot ?? "");
				darPrv = cmdPrv.ExecuteReader();

				if (darPrv.HasRows)
				{
					if (darPrv.Read())
					{
						try
						{
							// Only the first column of the first matching row is used, trimmed. A
							// null or non-string value throws, which the catch turns into an empty
							// key.
							Module1.modStrCvePrvDiot = darPrv.GetString(0).Trim();
						}
						catch (Exception ex)
						{
							ProjectData.SetProjectError(ex);
							Module1.modStrCvePrvDiot = "";
							ProjectData.ClearProjectError();
						}

					}
				}
			}
			catch (Exception ex)
			{
				ProjectData.SetProjectError(ex);
				MessageBox.Show(ex.Message.ToString());
				ProjectData.ClearProjectError();
			}
			finally
			{
				// The command and reader may not exist if opening the connection fails, so they
				// are released only when they were created.
				cmdPrv?.Dispose();
				// The connection is closed and disposed whether or not the lookup succeeded.
				dapPrv.Dispose();
				darPrv?.Close();
				cnnBDOpe.Close();
				cnnBDOpe.Dispose();
			}
		}

		//Manda llamar a otras formas.
		private void cmnuConTipPol_Click(System.Object sender, System.EventArgs e)
		{
			frmConTipPol.ShowDialog();
			if ((Module1.ModClaveTipPol ?? "") == "")
			{
				txtTip.Focus();
			}
			else
			{
				txtTip.Text = Module1.ModClaveTipPol;
				// Type "PA" is accepted only when the operating month is "01"; "CH" is always
				// refused here.
				if ((Module1.modMesOpe ?? "") != "01" & (txtTip.Text ?? "") == "PA")
				{
					txtTip.Text = "";
					txtTip.Focus();
					return;
				}
				if ((txtTip.Text ?? "") == "CH")
				{
					txtTip.Text = "";
					txtTip.Focus();
					return;
				}

				Leer_TipPol();
				Activar_tipo(false);
				Activar_cuenta(true);
				Activar_cancelar(true);
				txtCc1.Focus();
			}
		}
		//Modifica una póliza.
		private void mncModPol_Click(System.Object sender, System.EventArgs e)
		{
			// modBan is set to "0" before the modification dialog opens.
			Module1.modBan = Conversions.ToString(0);
			frmModPol.ShowDialog();
		}
		//Borra una póliza.
		private void mncBorPol_Click(System.Object sender, System.EventArgs e)
		{
			frmBorPol.ShowDialog();
		}

		//Modificar el mes de operación.
		private void mncModMes_Click(System.Object sender, System.EventArgs e)
		{
			frmModMes.ShowDialog();
			// The month dialog may change modMesOpe, so it is padded again, and the labels and the
			// date range are refreshed.
			Module1.modMesOpe = (Strings.StrDup(2 - Strings.Len(Module1.modMesOpe.Trim()), "0")) + Module1.modMesOpe.Trim();
			lblMes.Text = Module1.modMesOpe;
			lblNomMes.Text = Module1.modNomMes;
			Rango_Fecha();
		}

		private void mncPolPro_Click(System.Object sender, System.EventArgs e)
		{
			frmConPolPro.ShowDialog();
			// An empty modPolPro means no prototype voucher was chosen in the dialog.
			if ((Module1.modPolPro ?? "") == "")
			{
				txtTip.Focus();
			}
			else
			{
				Proceso_ExhibirPolizaProt();
			}
		}
		//Consultar pólizas 
		private void mnuAltConPol_Click(System.Object sender, System.EventArgs e)
		{
			frmConPol.ShowDialog();
			txtTip.Focus();
		}

		//Duplicar póliza.
		private void mncDupPol_Click(System.Object sender, System.EventArgs e)
		{
			frmConPol.ShowDialog();
			if ((Module1.modClavePol ?? "") == "")
			{
				txtTip.Focus();
			}
			else
			{
				//Para modulo de cheques.
				if ((Module1.modNomTipPolPro ?? "") == "CH")
				{
					MessageBox.Show("Este tipo, sólo se permite," + "\r" + "en el Sistema de Cheques Póliza." , "Tipo de póliza no autorizado", MessageBoxButtons.OK, MessageBoxIcon.Stop);
					txtTip.Focus();
					return;
				}
				Proceso_ExhibirPoliza();
			}
		}

		//Menus de generación de polizas (inicio){
		private void mnuGenPolVtaDia_Click(System.Object sender, System.EventArgs e)
		{
			Cursor.Current = Cursors.WaitCursor;

			frmConPolPro.ShowDialog();
			if ((Module1.modPolPro ?? "") == "")
			{
				txtTip.Focus();
				Cursor.Current = Cursors.Default;
				return;
			}

			// The prototype sets txtTip, and only a "PV" type continues to load the sales
			// interface and total it.
			Proceso_ExhibirPolizaProt();
			if ((txtTip.Text ?? "") == "PV")
			{
				Inicializar_Imp();
				frmCarIntVta.ShowDialog();
				Proceso_CargarInterfase();
				Calcula_total();

				try
				{
					// If modFecha has no value, reading it throws; the error is discarded and the
					// date is left unchanged.
					dtpFecha.Text = Module1.modFecha.Value.ToShortDateString();
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}
			}

			Cursor.Current = Cursors.Default;
		}

		private void mnuGenPolCtoVta_Click(System.Object sender, System.EventArgs e)
		{
			// modStaCnx "0" stops the generation before any dialog opens.
			if (string.Compare(Module1.modStaCnx, "0") == 0)
			{
				MessageBox.Show("No hay conexión con la" + "\r" + "Base de Datos de Inventarios.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				return;
			}

			Cursor.Current = Cursors.WaitCursor;

			frmConPolPro.ShowDialog();
			if ((Module1.modPolPro ?? "") == "")
			{
				txtTip.Focus();
				Cursor.Current = Cursors.Default;
				return;
			}

			Proceso_ExhibirPolizaProt();
			if ((txtTip.Text ?? "") == "CV")
			{
				Inicializar_Imp();
				frmCarIntCtoVta.ShowDialog();
				Proceso_CargarInterfase();
				try
				{
					dtpFecha.Text = Module1.modFecCtoVta.Date.ToShortDateString();
				}
				catch (Exception ex)
				{
					ProjectData.SetProjectError(ex);
					ProjectData.ClearProjectError();
				}

				Calcula_total();

				Interaction.Beep();

				// A warning appears only when both the debit and credit totals are zero after
				// loading.
				if (decDebe == 0 & decHaber == 0)
				{
					MessageBox.Show("No tiene costo de venta", "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				}
			}

			Cursor.Current = Cursors.Default;
		}

		private void mnuGenPolCom_Click(System.Object sender, System.EventArgs e)
		{
			if (string.Compare(Module1.modStaCnx, "0") == 0)
			{
				MessageBox.Show("No hay conexión con la" + "\r" + "Base de Datos de Compras.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				return;
			}

			// modBan "0" opens the shared interface dialog for purchases, and mnuGenPolFac uses
			// "1" for invoicing. The dialog returns its rows in Module1.modDataView.
			Module1.modBan = Conversions.ToString(0);
			frmCarIntCom.ShowDialog();
			Cursor.Current = Cursors.WaitCursor;

			davPoliza = Module1.modDataView;
			if (davPoliza.Count == 0)
			{
				MessageBox.Show("No hay compras en la fecha indicada " + Module1.modFecCom, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}

			// Converts the returned rows into the table that Proceso_ExhibePolizaCompras then
			// displays.
			Convierte_DataView_en_Tabla();

			Proceso_ExhibePolizaCompras();
			dtpFecha.Text = Module1.modFecCom;

			Cursor.Current = Cursors.Default;
		}


		private void mnuGenPolFac_Click(System.Object sender, System.EventArgs e)
		{
			if (string.Compare(Module1.modStaCnx, "0") == 0)
			{
				MessageBox.Show("No hay conexión con la" + "\r" + "Base de Datos de Facturación.", "Status", MessageBoxButtons.OK, MessageBoxIcon.Stop);
				return;
			}

			// modBan "1" opens the shared interface dialog for invoicing, which returns its rows
			// in Module1.modDataView.
			Module1.modBan = Conversions.ToString(1);
			frmCarIntCom.ShowDialog();
			Cursor.Current = Cursors.WaitCursor;

			davPoliza = Module1.modDataView;
			if (davPoliza.Count == 0)
			{
				MessageBox.Show("No hay facturas en la fecha indicada " + Module1.modFecCom, "Status", MessageBoxButtons.OK, MessageBoxIcon.Exclamation);
				return;
			}

			// Converts the returned rows into the table that Proceso_ExhibePolizaFacturacion then
			// displays.
			Convierte_DataView_en_Tabla();

			Proceso_ExhibePolizaFacturacion();
			dtpFecha.Text = Module1.modFecCom;

			Cursor.Current = Cursors.Default;
		}

		//}(fin)
	}
}
