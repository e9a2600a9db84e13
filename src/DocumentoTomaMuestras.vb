' Declares the controls and private state of a Windows Forms form built on a shared base form,
' using Infragistics editors, grids, combos and tab controls alongside standard binding sources
' and typed datasets. The constructor builds the control tree through InitializeComponent before
' any field here is usable. Dispose releases the components container and then hands cleanup to
' the base form, so controls owned by that container are freed together with the form.
Imports MdlGeneralesEX
Imports System.Math
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class DocumentoTomaMuestras
    Inherits MdlGeneralesEX.DefaultForm
    Implements MdlGeneralesEX.MFB

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets Handles clauses bind to them, and assigning a new control
    ''' to one of these fields moves those handlers from the old instance to the new one.
    ''' </summary>
    Friend WithEvents txtReferenciaAduana As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents txtobservacionessupervisor As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblCometariosRecinto As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtDescripcion As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents lblDescripcion As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents grpEncabezado As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents lstCodigos As System.Windows.Forms.ListView
    Friend WithEvents codigo As System.Windows.Forms.ColumnHeader
    Friend WithEvents dtpFechaDeCreacion As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents txtEstado As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel26 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtEmisor As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel27 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel28 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtCodigo As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UltraLabel29 As Infragistics.Win.Misc.UltraLabel
    ''' <summary>
    ''' This field and DS_Auxiliar1 share one dataset type but are separate fields, so data bound to
    ''' one is not seen through the other unless both hold the same object.
    ''' </summary>
    Friend WithEvents DS_Auxiliar As AduanaTomaMuestras.DS_Auxiliar
    Friend WithEvents ARCHIVOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents RECINTOSBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents lblReferenciaAduana As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraTabControl1 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage1 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraTabPageControl1 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UltraTabPageControl2 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents GpoPeriodo As Infragistics.Win.Misc.UltraGroupBox
    Friend WithEvents fechaInicio As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraLabel10 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents gridRelacionEquipo As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents DS_Auxiliar1 As AduanaTomaMuestras.DS_Auxiliar
    Friend WithEvents UltraLabel11 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents UltraLabel9 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents fechaFin As Infragistics.Win.UltraWinEditors.UltraDateTimeEditor
    Friend WithEvents UltraLabel8 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents btnBuscarDocumento As Infragistics.Win.Misc.UltraButton
    Friend WithEvents RelacionVehiculosBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents UltraTabPageControl3 As Infragistics.Win.UltraWinTabControl.UltraTabPageControl
    Friend WithEvents UcArchivos1 As MdlGeneralesEX.ucArchivos
    Friend WithEvents UltraDataSource1 As Infragistics.Win.UltraWinDataSource.UltraDataSource
    Friend WithEvents cmbTipoMovimiento As Infragistics.Win.UltraWinEditors.UltraComboEditor
    Friend WithEvents txtNidDocEntrada As Infragistics.Win.UltraWinEditors.UltraTextEditor
    Friend WithEvents UcVehiculos1 As MdlGeneralesEX.ucVehiculos
    Friend WithEvents txtGridCantidad As Infragistics.Win.UltraWinEditors.UltraNumericEditor
    Friend WithEvents TomaMuestrasBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents UltraTabControl2 As Infragistics.Win.UltraWinTabControl.UltraTabControl
    Friend WithEvents UltraTabSharedControlsPage2 As Infragistics.Win.UltraWinTabControl.UltraTabSharedControlsPage
    Friend WithEvents UltraLabel4 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbRecintos As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents txtCodigoDocumentoEntrada As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents cmbUnidades As Infragistics.Win.UltraWinGrid.UltraCombo
    Friend WithEvents unidadMedidaBinding As System.Windows.Forms.BindingSource
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents txtPantente As Infragistics.Win.UltraWinEditors.UltraTextEditor

    ''' <summary>
    ''' Starts as a plain New Object rather than Nothing, so reading it before any assignment never
    ''' throws a null reference.
    ''' </summary>
    Private objLlamador As New Object
    ''' <summary>
    ''' These three integers default to 0 until assigned, so any code that relies on them must set
    ''' them first.
    ''' </summary>
    Private tipoEquipo As Integer 'Tipo de documento para la relacion equipo
    Private tipoMaterial As Integer
    Private tipoHerramienta As Integer

    ''' <summary>
    ''' InitializeComponent must run first, because every control field stays Nothing until it does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The debugger steps over this method rather than into it.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container may be Nothing when no container-owned components were created, and the
        ' disposing flag is False when called from finalization, when managed objects must not be
        ' touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whatever the disposing flag is, so the base form always gets its own cleanup.
        MyBase.Dispose(disposing)
    End Sub

End Class
