' A menu form that shows two images when it loads and opens one dialog per menu item. Each menu
' handler shows a wait cursor, opens its form modally, disposes the form once it closes, and then
' restores the default cursor.
Option Strict On
Option Explicit On 
Namespace TeldeLio
Partial Public Class frmCnt_InterfaseVentas

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' The Load handler calls clase_ExhibeLogo before it reads clase_imgLogo and clase_imgSierra,
    ''' and it keeps that order.
    ''' </summary>
    Dim claExhibeLogo As New claseExhibeLogo()

    Private Sub frmCnt_InterfaseVentas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        claExhibeLogo.clase_ExhibeLogo()
        PicLogo.Image = claExhibeLogo.clase_imgLogo
        PicSierra.Image = claExhibeLogo.clase_imgSierra
    End Sub

    Private Sub mnuDefConIntVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDefConIntVta.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim MiFecha As New frmCnt_DefPluVta()
        ' ShowDialog blocks until the user closes the dialog, and a form closed this way is not
        ' disposed automatically, so Dispose follows.
        MiFecha.ShowDialog()
        MiFecha.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuCarVta_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCarVta.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Each handler creates a new instance, so no state from an earlier opening is carried
        ' over.
        Dim MiFecha As New frmCnt_ManCarVta()
        MiFecha.ShowDialog()
        MiFecha.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuConConIntVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConConIntVta.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Same pattern as the other handlers: the cursor changes, the dialog runs modally, and its
        ' resources are released right after it closes.
        Dim MiFecha As New frmCnt_ConsultarConcPolVta()
        MiFecha.ShowDialog()
        MiFecha.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuIva_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuIva.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim MiFecha As New frmCnt_Parametros()
        MiFecha.ShowDialog()
        MiFecha.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub mnuConIntVta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuConIntVta.Click
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Only one of these dialogs can be open at a time, because each one blocks this form until
        ' it is closed.
        Dim MiFecha As New frmCnt_IntVta()
        MiFecha.ShowDialog()
        MiFecha.Dispose()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub


End Class
End Namespace
