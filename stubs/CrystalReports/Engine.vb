' Stand-in for Crystal Reports (CrystalDecisions.CrystalReports.Engine). No layout engine and no .rpt reading:
' a report keeps the table and the parameter values it is given; the viewer shows them and PrintToPrinter prints them plainly.
Imports System.Drawing.Printing

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits System.ComponentModel.Component

        Private mDatos As DataTable
        Private ReadOnly mParametros As New System.Collections.Specialized.OrderedDictionary(StringComparer.OrdinalIgnoreCase)
        Private ReadOnly mReportDefinition As New ReportDefinition
        Private ReadOnly mDataDefinition As New DataDefinition

        ' The table given to SetDataSource (stand-in only).
        Public ReadOnly Property Datos() As DataTable
            Get
                Return mDatos
            End Get
        End Property

        ' Parameter names and values in the order first set; any name is kept (stand-in only).
        Public ReadOnly Property Parametros() As System.Collections.Specialized.OrderedDictionary
            Get
                Return mParametros
            End Get
        End Property

        Public ReadOnly Property ReportDefinition() As ReportDefinition
            Get
                Return mReportDefinition
            End Get
        End Property

        Public ReadOnly Property DataDefinition() As DataDefinition
            Get
                Return mDataDefinition
            End Get
        End Property

        Public Sub SetDataSource(ByVal dataTable As DataTable)
            mDatos = dataTable
        End Sub

        Public Sub SetParameterValue(ByVal name As String, ByVal val As Object)
            mParametros(name) = val
        End Sub

        ' Prints the report's name, its parameters and its rows, one line each with tab-separated columns, on the default printer.
        Public Sub PrintToPrinter(ByVal nCopies As Integer, ByVal collated As Boolean, ByVal startPageN As Integer, ByVal endPageN As Integer)
            Dim lineas As New List(Of String)
            Dim columnas As Integer = 2
            Dim sig As Integer = 0
            Dim doc As New PrintDocument

            lineas.Add(Me.GetType.Name)
            For Each nombre As String In mParametros.Keys
                lineas.Add(nombre & vbTab & Convert.ToString(mParametros(nombre)))
            Next
            If Not mDatos Is Nothing Then
                Dim celdas(mDatos.Columns.Count - 1) As String
                For i As Integer = 0 To celdas.Length - 1
                    celdas(i) = mDatos.Columns(i).ColumnName
                Next
                lineas.Add(String.Join(vbTab, celdas))
                For Each renglon As DataRow In mDatos.Rows
                    lineas.Add(String.Join(vbTab, Array.ConvertAll(renglon.ItemArray, Function(v) Convert.ToString(v))))
                Next
                columnas = Math.Max(columnas, celdas.Length)
            End If

            doc.DocumentName = Me.GetType.Name
            doc.PrinterSettings.Copies = CShort(nCopies)
            doc.PrinterSettings.Collate = collated
            AddHandler doc.PrintPage,
                Sub(sender As Object, e As PrintPageEventArgs)
                    Using fuente As New Font("Arial", 8), formato As New StringFormat
                        Dim alto As Single = fuente.GetHeight(e.Graphics)
                        Dim y As Single = e.MarginBounds.Top
                        Dim tabs(columnas - 1) As Single
                        For i As Integer = 0 To tabs.Length - 1
                            tabs(i) = e.MarginBounds.Width / columnas
                        Next
                        formato.SetTabStops(0, tabs)
                        Do While sig < lineas.Count AndAlso y + alto <= e.MarginBounds.Bottom
                            e.Graphics.DrawString(lineas(sig), fuente, Brushes.Black, e.MarginBounds.Left, y, formato)
                            y += alto
                            sig += 1
                        Loop
                    End Using
                    e.HasMorePages = sig < lineas.Count
                End Sub
            doc.Print()
        End Sub
    End Class

    Public Class ReportClass
        Inherits ReportDocument

        Public Overridable Property ResourceName() As String
        Public Overridable Property NewGenerator() As Boolean
        Public Overridable Property FullResourceName() As String
    End Class

    ' Sections are made on first use, so any index a typed report asks for exists.
    Public Class ReportDefinition
        Private ReadOnly mSecciones As New List(Of Section)

        Public ReadOnly Property Sections(ByVal index As Integer) As Section
            Get
                Do While mSecciones.Count <= index
                    mSecciones.Add(New Section)
                Loop
                Return mSecciones(index)
            End Get
        End Property
    End Class

    Public Class Section
    End Class

    ' Parameter fields are made on first use, so any index a typed report asks for exists.
    Public Class DataDefinition
        Private ReadOnly mCampos As New List(Of CrystalDecisions.Shared.IParameterField)

        Public ReadOnly Property ParameterFields(ByVal index As Integer) As CrystalDecisions.Shared.IParameterField
            Get
                Do While mCampos.Count <= index
                    mCampos.Add(New ParameterFieldDefinition)
                Loop
                Return mCampos(index)
            End Get
        End Property
    End Class

    Public Class ParameterFieldDefinition
        Implements CrystalDecisions.Shared.IParameterField
    End Class

End Namespace
