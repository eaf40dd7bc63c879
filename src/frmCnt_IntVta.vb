' Declares the class-level state of the Windows Forms form frmCnt_IntVta in the TeldeLio
' namespace. This state is made up of SqlClient data readers with String fields beside them,
' Decimal and Integer accumulators, many String fields, and the Friend WithEvents controls: a
' toolbar and its buttons, group boxes, labels, a tooltip, an error provider and an image list.
' Because the class is Partial, every field here is shared with the other parts of the same class.
' The Dim fields are private, so only those parts can reach them. No field is given an initial
' value, so each starts at its type's default: Nothing for references, 0 for numbers and False for
' Boolean.
Imports System.Media
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports TeldeLio.Win.Printing
Imports Microsoft.Win32
Imports ComponentAce.Compression
Imports ComponentAce.Compression.Archiver
Imports ComponentAce.Compression.ZipForge

Namespace TeldeLio
Partial Public Class frmCnt_IntVta
    Inherits System.Windows.Forms.Form

#Region " Declaraciones Generales "

    ''' <summary>
    ''' Holds Nothing until it is assigned, so any code that disposes it must test it first;
    ''' IContainer is the type the Windows Forms designer pattern uses to track components created
    ''' for a form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ' Clases


    ' Conexiones Bases de Datos

    ' Adaptador de Datos

    ' Lector de Datos
    Dim darCnt As SqlClient.SqlDataReader

    ' Objeto comando para Lotes Abiertos

    ' Paraetros Cuentas abiertas
    ''' <summary>
    ''' Close this reader before its connection runs any other command; the same holds for darPlu2,
    ''' darConIntVta and darCnt.
    ''' </summary>
    Dim darPlu As SqlClient.SqlDataReader
    Dim strPlu As String

    ' Paraetros Cuentas abiertas
    Dim darPlu2 As SqlClient.SqlDataReader
    ''' <summary>
    ''' SqlConnection allows only one open reader at a time unless MultipleActiveResultSets is
    ''' enabled in its connection string, which is the rule behind the note on darPlu; a second
    ''' reader field does not lift that limit.
    ''' </summary>
    Dim strPlu2 As String

    ' Paraetros Cuentas abiertas
    Dim strSum As String

    ' Datos de Camareros Activos
    Dim strTip As String

    Dim darConIntVta As SqlClient.SqlDataReader

    Dim strConIntVta As String
    Dim strPrm As String

    Dim strDatos As String
    ''' <summary>
    ''' Starts as False, so on a newly created form it reads as no error until some code sets it.
    ''' </summary>
    Dim bolError As Boolean

    Dim strTemporal As String
    Dim strI As String

    Dim strTit As String

    Dim intMax As Integer

    ''' <summary>
    ''' System.Int32 is the same type as Integer, so these three behave like the other Integer
    ''' fields; with VB's default overflow checking, arithmetic past 2,147,483,647 throws
    ''' OverflowException instead of wrapping.
    ''' </summary>
    Dim intP, intPR, intPM As System.Int32

    ''' <summary>
    ''' Declared with Private instead of Dim; at class level both give the same private access.
    ''' </summary>
    Private strRegTem As RegistroTem
    Dim strMensaje As String

    ''' <summary>
    ''' One As clause after several names gives every name that type, so strFue and strDes are both
    ''' String.
    ''' </summary>
    Dim strFue, strDes As String

    Dim strLinea As String
    Dim strClientes As String
    Dim strManual As String

    Dim strArch As String
    Dim strArchivo As String
    Dim strCuenta As String
    Dim strFolio As String
    Dim strFolioDe As String
    Dim strFolioA As String
    Dim strFolioSt As String

    Dim strIni As String
    Dim strFin As String
    Dim intLinea As Integer
    Dim intReg As Integer

    ''' <summary>
    ''' Decimal stores base-ten digits exactly, so 0.1D + 0.2D equals 0.3D with no binary rounding
    ''' left over; dividing any of these by a zero Decimal throws DivideByZeroException and does not
    ''' give infinity.
    ''' </summary>
    Dim decSubtotal, decTotal, decIva, decTotalIva, decPagos, decAbierto As Decimal
    Dim decSubtotalx, decTotalx As Decimal
    Dim decCambio, decPropina, decCancela As Decimal
    Dim decTem, decTem2, decTem3 As Decimal
    Dim intLoc, intHor As Integer

    Dim intTotClientes, intClientes, intTotCuentas, intTotPlus As Integer

    Dim strFechag As String

    Dim strFechaBk, strB10, strB40 As String
    Dim decB10, decP1, decP2, decP3, decP4 As Decimal
    Dim intI, intK, intJ, intR As Integer

    Dim strZip As String

    Dim strClaveFecha, strNombre As String

    Dim strUrl As String
    Dim strUrlVideo As String

    Dim strLoc, strTem As String

    Dim strCdx, strCat, strSistema As String
    ''' <summary>
    ''' Math.Round on a Decimal uses banker's rounding by default, so Math.Round(2.5D) gives 2 and
    ''' Math.Round(3.5D) gives 4; pass MidpointRounding.AwayFromZero where halves must always round
    ''' up.
    ''' </summary>
    Dim decIvaPor, decIva97, decIvaAnt As Decimal
    Dim decSum As Decimal
    Dim decEfeNet, decTarCre, decCorDsc, decCre, decCam As Decimal
    Dim intSup, intCla As Integer

    Dim strPF As String
    Dim strPathWget As String

    Dim strNum As String

    Dim strVecSup As String

    ''' <summary>
    ''' DataRow has no public constructor, so this field can only hold a row that came from a
    ''' DataTable, such as one from NewRow or from the Rows collection.
    ''' </summary>
    Dim dr1 As DataRow

    ''' <summary>
    ''' Each name on this line has its own As clause, and all four are String.
    ''' </summary>
    Dim strAno As String, strBDRFCt As String, strcnnBDRFCt As String, strBKaaaammdd As String
    Dim strBDPdv As String
    Dim strCnnBDm As String
    Dim strConecBD As String
    Dim strPathPdv As String
    Dim strCnnBD As String

#End Region

    Dim dec943 As Decimal

    ''' <summary>
    ''' WithEvents lets methods attach to these controls through a Handles clause, and assigning a
    ''' new instance to such a field detaches those handlers from the old object and attaches them
    ''' to the new one; Friend makes the fields visible to all code in the same assembly.
    ''' </summary>
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
    Friend WithEvents ToolBarButton1 As System.Windows.Forms.ToolBarButton
    Friend WithEvents ToolBarButton2 As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' A ToolBar raises a single ButtonClick event for all of its buttons, and
    ''' ToolBarButtonClickEventArgs.Button tells which one was pressed, so a handler tells buttons
    ''' apart by comparing it with fields such as Grabar and Limpiar.
    ''' </summary>
    Friend WithEvents Grabar As System.Windows.Forms.ToolBarButton
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' ToolTip.SetToolTip links hover text to one control at a time, so this one component can
    ''' serve every control on the form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolBarButton3 As System.Windows.Forms.ToolBarButton
    Friend WithEvents Limpiar As System.Windows.Forms.ToolBarButton
    ''' <summary>
    ''' ErrorProvider.SetError attaches a message and a blinking icon to the control it is given.
    ''' </summary>
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents tbaPrincipal As System.Windows.Forms.ToolBar
    ''' <summary>
    ''' A ToolBar takes its button images from the ImageList set in its ImageList property, and each
    ''' button's ImageIndex picks one image by position.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents lblSup8 As System.Windows.Forms.Label
    Friend WithEvents lblSup7 As System.Windows.Forms.Label
    Friend WithEvents lblSup6 As System.Windows.Forms.Label
    Friend WithEvents lblSup5 As System.Windows.Forms.Label
    Friend WithEvents lblSup4 As System.Windows.Forms.Label
    Friend WithEvents lblSup3 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblSup2 As System.Windows.Forms.Label
    Friend WithEvents lblSup1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lblIva As System.Windows.Forms.Label
    Friend WithEvents lbl97 As System.Windows.Forms.Label
    Friend WithEvents lbl96 As System.Windows.Forms.Label
    Friend WithEvents lbl95 As System.Windows.Forms.Label
    Friend WithEvents lbl99 As System.Windows.Forms.Label
    Friend WithEvents lbl98 As System.Windows.Forms.Label
    Friend WithEvents lbl94 As System.Windows.Forms.Label
    Friend WithEvents lbl93 As System.Windows.Forms.Label
    Friend WithEvents lbl92 As System.Windows.Forms.Label
    Friend WithEvents lbl91 As System.Windows.Forms.Label
    Friend WithEvents lblProp As System.Windows.Forms.Label
    ''' <summary>
    ''' Twenty labels, lblPlu01 through lblPlu20, are declared in two runs of ten; lblCamb sits
    ''' between lblPlu01 and lblPlu02, and declaration order has no effect on layout or tab order.
    ''' </summary>
    Friend WithEvents lblPlu01 As System.Windows.Forms.Label
    Friend WithEvents lblCamb As System.Windows.Forms.Label
    Friend WithEvents lblPlu02 As System.Windows.Forms.Label
    Friend WithEvents lblPlu03 As System.Windows.Forms.Label
    Friend WithEvents lblPlu04 As System.Windows.Forms.Label
    Friend WithEvents lblPlu05 As System.Windows.Forms.Label
    Friend WithEvents lblPlu06 As System.Windows.Forms.Label
    Friend WithEvents lblPlu07 As System.Windows.Forms.Label
    Friend WithEvents lblPlu08 As System.Windows.Forms.Label
    Friend WithEvents lblPlu09 As System.Windows.Forms.Label
    Friend WithEvents lblPlu10 As System.Windows.Forms.Label
    Friend WithEvents lblPlu20 As System.Windows.Forms.Label
    Friend WithEvents lblPlu19 As System.Windows.Forms.Label
    Friend WithEvents lblPlu18 As System.Windows.Forms.Label
    Friend WithEvents lblPlu17 As System.Windows.Forms.Label
    Friend WithEvents lblPlu16 As System.Windows.Forms.Label
    Friend WithEvents lblPlu15 As System.Windows.Forms.Label
    Friend WithEvents lblPlu14 As System.Windows.Forms.Label
    Friend WithEvents lblPlu13 As System.Windows.Forms.Label
    Friend WithEvents lblPlu12 As System.Windows.Forms.Label
    Friend WithEvents lblPlu11 As System.Windows.Forms.Label
    Friend WithEvents lblTotVta As System.Windows.Forms.Label
    ''' <summary>
    ''' The labels with a T suffix, from here down to lblPlu18T, form a second set whose stems match
    ''' the lblSup, lbl9x, lblIva, lblProp, lblCamb, lblTotVta and lblPlu labels above.
    ''' </summary>
    Friend WithEvents lblSup8T As System.Windows.Forms.Label
    Friend WithEvents lblSup7T As System.Windows.Forms.Label
    Friend WithEvents lblSup6T As System.Windows.Forms.Label
    Friend WithEvents lblSup5T As System.Windows.Forms.Label
    Friend WithEvents lblSup3T As System.Windows.Forms.Label
    Friend WithEvents lblSup2T As System.Windows.Forms.Label
    Friend WithEvents lblSup1T As System.Windows.Forms.Label
    Friend WithEvents lbl97T As System.Windows.Forms.Label
    Friend WithEvents lbl96T As System.Windows.Forms.Label
    Friend WithEvents lbl95T As System.Windows.Forms.Label
    Friend WithEvents lbl99T As System.Windows.Forms.Label
    Friend WithEvents lbl98T As System.Windows.Forms.Label
    Friend WithEvents lblPropT As System.Windows.Forms.Label
    Friend WithEvents lbl94T As System.Windows.Forms.Label
    Friend WithEvents lbl93T As System.Windows.Forms.Label
    Friend WithEvents lbl92T As System.Windows.Forms.Label
    Friend WithEvents lbl91T As System.Windows.Forms.Label
    Friend WithEvents lblIvaT As System.Windows.Forms.Label
    Friend WithEvents lblTotVtaT As System.Windows.Forms.Label
    Friend WithEvents lblCambT As System.Windows.Forms.Label
    Friend WithEvents lblPlu02T As System.Windows.Forms.Label
    Friend WithEvents lblPlu03T As System.Windows.Forms.Label
    Friend WithEvents lblPlu20T As System.Windows.Forms.Label
    Friend WithEvents lblPlu19T As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label's Text takes a String, so Decimal totals need converting first; for example,
    ''' 1234.5D.ToString("N2") gives "1,234.50" under an en-US culture, and the separators follow
    ''' the current culture.
    ''' </summary>
    Friend WithEvents lblPlu18T As System.Windows.Forms.Label

End Class
End Namespace
