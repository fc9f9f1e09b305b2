Partial Class FRMMGVAL2
Inherits FRM__CHIL

    <System.Diagnostics.DebuggerStepThrough()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public WithEvents grMulti As SytaVan.NTSGrid
    Public WithEvents grvMulti As SytaVan.NTSGridView
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents pnBottom As SytaVan.NTSPanel
    Public WithEvents alv_ncampo As SytaVan.NTSGridColumn
    Public WithEvents alv_index As SytaVan.NTSGridColumn
    Public WithEvents alv_valtext As SytaVan.NTSGridColumn
    Public WithEvents alv_valdata As SytaVan.NTSGridColumn
    Public WithEvents xx_valore2 As SytaVan.NTSGridColumn
    Public WithEvents alv_valvari As SytaVan.NTSGridColumn
    Public WithEvents alv_desvvar As SytaVan.NTSGridColumn
    Public WithEvents alv_codvari As SytaVan.NTSGridColumn
    Public WithEvents xx_codvari As SytaVan.NTSGridColumn
    Public WithEvents alv_codling As SytaVan.NTSGridColumn
    Public WithEvents xx_codling As SytaVan.NTSGridColumn
    Public WithEvents alv_codartl As SytaVan.NTSGridColumn
    Public WithEvents xx_codartl As SytaVan.NTSGridColumn
    Public WithEvents alv_codart As SytaVan.NTSGridColumn
    Public WithEvents alv_multi As SytaVan.NTSGridColumn
    Public WithEvents alv_linkpr As SytaVan.NTSGridColumn
    Public WithEvents alv_linkric As SytaVan.NTSGridColumn
    Public WithEvents alv_gestling As SytaVan.NTSGridColumn
    Public WithEvents alv_codtipa As SytaVan.NTSGridColumn
    Public WithEvents alv_descamp As SytaVan.NTSGridColumn
    Public WithEvents alv_tipcamp As SytaVan.NTSGridColumn
    Public WithEvents alv_flcamporic As SytaVan.NTSGridColumn
    Public WithEvents alv_flurl As SytaVan.NTSGridColumn
    Public WithEvents codditt As SytaVan.NTSGridColumn
    Public WithEvents alv_valdouble As SytaVan.NTSGridColumn

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FRMMGVAL2))
        Me.grMulti = New SytaVan.NTSGrid
        Me.grvMulti = New SytaVan.NTSGridView
        Me.alv_ncampo = New SytaVan.NTSGridColumn
        Me.alv_index = New SytaVan.NTSGridColumn
        Me.alv_valdouble = New SytaVan.NTSGridColumn
        Me.alv_valtext = New SytaVan.NTSGridColumn
        Me.alv_valdata = New SytaVan.NTSGridColumn
        Me.xx_valore2 = New SytaVan.NTSGridColumn
        Me.alv_valvari = New SytaVan.NTSGridColumn
        Me.alv_desvvar = New SytaVan.NTSGridColumn
        Me.alv_codvari = New SytaVan.NTSGridColumn
        Me.xx_codvari = New SytaVan.NTSGridColumn
        Me.alv_codling = New SytaVan.NTSGridColumn
        Me.xx_codling = New SytaVan.NTSGridColumn
        Me.alv_codartl = New SytaVan.NTSGridColumn
        Me.xx_codartl = New SytaVan.NTSGridColumn
        Me.alv_codart = New SytaVan.NTSGridColumn
        Me.alv_multi = New SytaVan.NTSGridColumn
        Me.alv_linkpr = New SytaVan.NTSGridColumn
        Me.alv_linkric = New SytaVan.NTSGridColumn
        Me.alv_gestling = New SytaVan.NTSGridColumn
        Me.alv_codtipa = New SytaVan.NTSGridColumn
        Me.alv_descamp = New SytaVan.NTSGridColumn
        Me.alv_tipcamp = New SytaVan.NTSGridColumn
        Me.alv_flcamporic = New SytaVan.NTSGridColumn
        Me.alv_flurl = New SytaVan.NTSGridColumn
        Me.codditt = New SytaVan.NTSGridColumn
        Me.NtsBarManager1 = New SytaVan.NTSBarManager
        Me.tlbMain = New SytaVan.NTSBar
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem
        Me.tlbSalva = New SytaVan.NTSBarButtonItem
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem
        Me.tlbCancella = New SytaVan.NTSBarButtonItem
        Me.tlbZoom = New SytaVan.NTSBarButtonItem
        Me.tlbGuida = New SytaVan.NTSBarButtonItem
        Me.tlbEsci = New SytaVan.NTSBarButtonItem
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl
        Me.pnBottom = New SytaVan.NTSPanel
        CType(Me.grMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grvMulti, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnBottom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'frmPopup
        '
        Me.frmPopup.Appearance.BackColor = System.Drawing.Color.Red
        Me.frmPopup.Appearance.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.frmPopup.Appearance.Image = CType(resources.GetObject("frmPopup.Appearance.Image"), System.Drawing.Image)
        Me.frmPopup.Appearance.Options.UseBackColor = True
        Me.frmPopup.Appearance.Options.UseImage = True
        Me.frmPopup.ClientSize = New System.Drawing.Size(77, 21)
        '
        'grMulti
        '
        Me.grMulti.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grMulti.EmbeddedNavigator.Name = ""
        Me.grMulti.Location = New System.Drawing.Point(0, 0)
        Me.grMulti.MainView = Me.grvMulti
        Me.grMulti.Name = "grMulti"
        Me.grMulti.Size = New System.Drawing.Size(667, 212)
        Me.grMulti.TabIndex = 0
        Me.grMulti.ViewCollection.AddRange(New DevExpress.XtraGrid.Views.Base.BaseView() {Me.grvMulti})
        '
        'grvMulti
        '
        Me.grvMulti.ActiveFilterEnabled = False
        Me.grvMulti.Columns.AddRange(New DevExpress.XtraGrid.Columns.GridColumn() {Me.alv_ncampo, Me.alv_index, Me.alv_valdouble, Me.alv_valtext, Me.alv_valdata, Me.xx_valore2, Me.alv_valvari, Me.alv_desvvar, Me.alv_codvari, Me.xx_codvari, Me.alv_codling, Me.xx_codling, Me.alv_codartl, Me.xx_codartl, Me.alv_codart, Me.alv_multi, Me.alv_linkpr, Me.alv_linkric, Me.alv_gestling, Me.alv_codtipa, Me.alv_descamp, Me.alv_tipcamp, Me.alv_flcamporic, Me.alv_flurl, Me.codditt})
        Me.grvMulti.CustomizationFormBounds = New System.Drawing.Rectangle(680, 326, 208, 170)
        Me.grvMulti.Enabled = True
        Me.grvMulti.GridControl = Me.grMulti
        Me.grvMulti.GroupFooterShowMode = DevExpress.XtraGrid.Views.Grid.GroupFooterShowMode.Hidden
        Me.grvMulti.Name = "grvMulti"
        Me.grvMulti.NTSAllowDelete = True
        Me.grvMulti.NTSAllowInsert = True
        Me.grvMulti.NTSAllowUpdate = True
        Me.grvMulti.NTSMenuContext = Nothing
        Me.grvMulti.OptionsCustomization.AllowRowSizing = True
        Me.grvMulti.OptionsNavigation.EnterMoveNextColumn = True
        Me.grvMulti.OptionsNavigation.UseTabKey = False
        Me.grvMulti.OptionsSelection.EnableAppearanceFocusedRow = False
        Me.grvMulti.OptionsView.ColumnAutoWidth = False
        Me.grvMulti.OptionsView.EnableAppearanceEvenRow = True
        Me.grvMulti.OptionsView.NewItemRowPosition = DevExpress.XtraGrid.Views.Grid.NewItemRowPosition.Bottom
        Me.grvMulti.OptionsView.ShowFilterPanelMode = DevExpress.XtraGrid.Views.Base.ShowFilterPanelMode.Never
        Me.grvMulti.OptionsView.ShowGroupPanel = False
        Me.grvMulti.RowHeight = 16
        '
        'alv_ncampo
        '
        Me.alv_ncampo.AppearanceCell.Options.UseBackColor = True
        Me.alv_ncampo.AppearanceCell.Options.UseTextOptions = True
        Me.alv_ncampo.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_ncampo.Caption = "N. campo"
        Me.alv_ncampo.Enabled = False
        Me.alv_ncampo.FieldName = "alv_ncampo"
        Me.alv_ncampo.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_ncampo.Name = "alv_ncampo"
        Me.alv_ncampo.NTSRepositoryComboBox = Nothing
        Me.alv_ncampo.NTSRepositoryItemCheck = Nothing
        Me.alv_ncampo.NTSRepositoryItemText = Nothing
        Me.alv_ncampo.OptionsColumn.AllowEdit = False
        Me.alv_ncampo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_ncampo.OptionsColumn.ReadOnly = True
        Me.alv_ncampo.OptionsFilter.AllowFilter = False
        '
        'alv_index
        '
        Me.alv_index.AppearanceCell.Options.UseBackColor = True
        Me.alv_index.AppearanceCell.Options.UseTextOptions = True
        Me.alv_index.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_index.Caption = "Index"
        Me.alv_index.Enabled = False
        Me.alv_index.FieldName = "alv_index"
        Me.alv_index.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_index.Name = "alv_index"
        Me.alv_index.NTSRepositoryComboBox = Nothing
        Me.alv_index.NTSRepositoryItemCheck = Nothing
        Me.alv_index.NTSRepositoryItemText = Nothing
        Me.alv_index.OptionsColumn.AllowEdit = False
        Me.alv_index.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_index.OptionsColumn.ReadOnly = True
        Me.alv_index.OptionsFilter.AllowFilter = False
        Me.alv_index.Visible = True
        Me.alv_index.VisibleIndex = 0
        '
        'alv_valdouble
        '
        Me.alv_valdouble.AppearanceCell.Options.UseBackColor = True
        Me.alv_valdouble.AppearanceCell.Options.UseTextOptions = True
        Me.alv_valdouble.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_valdouble.Caption = "Valdouble"
        Me.alv_valdouble.Enabled = False
        Me.alv_valdouble.FieldName = "alv_valdouble"
        Me.alv_valdouble.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_valdouble.Name = "alv_valdouble"
        Me.alv_valdouble.NTSRepositoryComboBox = Nothing
        Me.alv_valdouble.NTSRepositoryItemCheck = Nothing
        Me.alv_valdouble.NTSRepositoryItemText = Nothing
        Me.alv_valdouble.OptionsColumn.AllowEdit = False
        Me.alv_valdouble.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_valdouble.OptionsColumn.ReadOnly = True
        Me.alv_valdouble.OptionsFilter.AllowFilter = False
        '
        'alv_valtext
        '
        Me.alv_valtext.AppearanceCell.Options.UseBackColor = True
        Me.alv_valtext.AppearanceCell.Options.UseTextOptions = True
        Me.alv_valtext.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_valtext.Caption = "Valtext"
        Me.alv_valtext.Enabled = False
        Me.alv_valtext.FieldName = "alv_valtext"
        Me.alv_valtext.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_valtext.Name = "alv_valtext"
        Me.alv_valtext.NTSRepositoryComboBox = Nothing
        Me.alv_valtext.NTSRepositoryItemCheck = Nothing
        Me.alv_valtext.NTSRepositoryItemText = Nothing
        Me.alv_valtext.OptionsColumn.AllowEdit = False
        Me.alv_valtext.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_valtext.OptionsColumn.ReadOnly = True
        Me.alv_valtext.OptionsFilter.AllowFilter = False
        '
        'alv_valdata
        '
        Me.alv_valdata.AppearanceCell.Options.UseBackColor = True
        Me.alv_valdata.AppearanceCell.Options.UseTextOptions = True
        Me.alv_valdata.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_valdata.Caption = "Valdata"
        Me.alv_valdata.Enabled = False
        Me.alv_valdata.FieldName = "alv_valdata"
        Me.alv_valdata.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_valdata.Name = "alv_valdata"
        Me.alv_valdata.NTSRepositoryComboBox = Nothing
        Me.alv_valdata.NTSRepositoryItemCheck = Nothing
        Me.alv_valdata.NTSRepositoryItemText = Nothing
        Me.alv_valdata.OptionsColumn.AllowEdit = False
        Me.alv_valdata.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_valdata.OptionsColumn.ReadOnly = True
        Me.alv_valdata.OptionsFilter.AllowFilter = False
        '
        'xx_valore2
        '
        Me.xx_valore2.AppearanceCell.Options.UseBackColor = True
        Me.xx_valore2.AppearanceCell.Options.UseTextOptions = True
        Me.xx_valore2.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_valore2.Caption = "Valore"
        Me.xx_valore2.Enabled = True
        Me.xx_valore2.FieldName = "xx_valore2"
        Me.xx_valore2.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_valore2.Name = "xx_valore2"
        Me.xx_valore2.NTSRepositoryComboBox = Nothing
        Me.xx_valore2.NTSRepositoryItemCheck = Nothing
        Me.xx_valore2.NTSRepositoryItemText = Nothing
        Me.xx_valore2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_valore2.OptionsFilter.AllowFilter = False
        Me.xx_valore2.Visible = True
        Me.xx_valore2.VisibleIndex = 1
        '
        'alv_valvari
        '
        Me.alv_valvari.AppearanceCell.Options.UseBackColor = True
        Me.alv_valvari.AppearanceCell.Options.UseTextOptions = True
        Me.alv_valvari.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_valvari.Caption = "Valore variante"
        Me.alv_valvari.Enabled = True
        Me.alv_valvari.FieldName = "alv_valvari"
        Me.alv_valvari.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_valvari.Name = "alv_valvari"
        Me.alv_valvari.Visible = True
        Me.alv_valvari.VisibleIndex = 2
        Me.alv_valvari.NTSRepositoryComboBox = Nothing
        Me.alv_valvari.NTSRepositoryItemCheck = Nothing
        Me.alv_valvari.NTSRepositoryItemText = Nothing
        Me.alv_valvari.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_valvari.OptionsFilter.AllowFilter = False
        '
        'alv_desvvar
        '
        Me.alv_desvvar.AppearanceCell.Options.UseBackColor = True
        Me.alv_desvvar.AppearanceCell.Options.UseTextOptions = True
        Me.alv_desvvar.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_desvvar.Caption = "Desc. valore variante"
        Me.alv_desvvar.Enabled = False
        Me.alv_desvvar.FieldName = "alv_desvvar"
        Me.alv_desvvar.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_desvvar.Name = "alv_desvvar"
        Me.alv_desvvar.NTSRepositoryComboBox = Nothing
        Me.alv_desvvar.NTSRepositoryItemCheck = Nothing
        Me.alv_desvvar.NTSRepositoryItemText = Nothing
        Me.alv_desvvar.OptionsColumn.AllowEdit = False
        Me.alv_desvvar.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_desvvar.OptionsColumn.ReadOnly = True
        Me.alv_desvvar.OptionsFilter.AllowFilter = False
        Me.alv_desvvar.Visible = True
        Me.alv_desvvar.VisibleIndex = 2
        '
        'alv_codvari
        '
        Me.alv_codvari.AppearanceCell.Options.UseBackColor = True
        Me.alv_codvari.AppearanceCell.Options.UseTextOptions = True
        Me.alv_codvari.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_codvari.Caption = "Cod. variante"
        Me.alv_codvari.Enabled = False
        Me.alv_codvari.FieldName = "alv_codvari"
        Me.alv_codvari.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_codvari.Name = "alv_codvari"
        Me.alv_codvari.NTSRepositoryComboBox = Nothing
        Me.alv_codvari.NTSRepositoryItemCheck = Nothing
        Me.alv_codvari.NTSRepositoryItemText = Nothing
        Me.alv_codvari.OptionsColumn.AllowEdit = False
        Me.alv_codvari.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_codvari.OptionsColumn.ReadOnly = True
        Me.alv_codvari.OptionsFilter.AllowFilter = False
        '
        'xx_codvari
        '
        Me.xx_codvari.AppearanceCell.Options.UseBackColor = True
        Me.xx_codvari.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codvari.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codvari.Caption = "Desc. variante"
        Me.xx_codvari.Enabled = False
        Me.xx_codvari.FieldName = "xx_codvari"
        Me.xx_codvari.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codvari.Name = "xx_codvari"
        Me.xx_codvari.NTSRepositoryComboBox = Nothing
        Me.xx_codvari.NTSRepositoryItemCheck = Nothing
        Me.xx_codvari.NTSRepositoryItemText = Nothing
        Me.xx_codvari.OptionsColumn.AllowEdit = False
        Me.xx_codvari.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codvari.OptionsColumn.ReadOnly = True
        Me.xx_codvari.OptionsFilter.AllowFilter = False
        '
        'alv_codling
        '
        Me.alv_codling.AppearanceCell.Options.UseBackColor = True
        Me.alv_codling.AppearanceCell.Options.UseTextOptions = True
        Me.alv_codling.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_codling.Caption = "Cod. lingua"
        Me.alv_codling.Enabled = True
        Me.alv_codling.FieldName = "alv_codling"
        Me.alv_codling.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_codling.Name = "alv_codling"
        Me.alv_codling.NTSRepositoryComboBox = Nothing
        Me.alv_codling.NTSRepositoryItemCheck = Nothing
        Me.alv_codling.NTSRepositoryItemText = Nothing
        Me.alv_codling.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_codling.OptionsFilter.AllowFilter = False
        Me.alv_codling.Visible = True
        Me.alv_codling.VisibleIndex = 3
        '
        'xx_codling
        '
        Me.xx_codling.AppearanceCell.Options.UseBackColor = True
        Me.xx_codling.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codling.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codling.Caption = "Desc. lingua"
        Me.xx_codling.Enabled = False
        Me.xx_codling.FieldName = "xx_codling"
        Me.xx_codling.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codling.Name = "xx_codling"
        Me.xx_codling.NTSRepositoryComboBox = Nothing
        Me.xx_codling.NTSRepositoryItemCheck = Nothing
        Me.xx_codling.NTSRepositoryItemText = Nothing
        Me.xx_codling.OptionsColumn.AllowEdit = False
        Me.xx_codling.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codling.OptionsColumn.ReadOnly = True
        Me.xx_codling.OptionsFilter.AllowFilter = False
        Me.xx_codling.Visible = True
        Me.xx_codling.VisibleIndex = 4
        '
        'alv_codartl
        '
        Me.alv_codartl.AppearanceCell.Options.UseBackColor = True
        Me.alv_codartl.AppearanceCell.Options.UseTextOptions = True
        Me.alv_codartl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_codartl.Caption = "Cod. articolo (link)"
        Me.alv_codartl.Enabled = True
        Me.alv_codartl.FieldName = "alv_codartl"
        Me.alv_codartl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_codartl.Name = "alv_codartl"
        Me.alv_codartl.NTSRepositoryComboBox = Nothing
        Me.alv_codartl.NTSRepositoryItemCheck = Nothing
        Me.alv_codartl.NTSRepositoryItemText = Nothing
        Me.alv_codartl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_codartl.OptionsFilter.AllowFilter = False
        Me.alv_codartl.Visible = True
        Me.alv_codartl.VisibleIndex = 5
        '
        'xx_codartl
        '
        Me.xx_codartl.AppearanceCell.Options.UseBackColor = True
        Me.xx_codartl.AppearanceCell.Options.UseTextOptions = True
        Me.xx_codartl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.xx_codartl.Caption = "Desc. articolo"
        Me.xx_codartl.Enabled = False
        Me.xx_codartl.FieldName = "xx_codartl"
        Me.xx_codartl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.xx_codartl.Name = "xx_codartl"
        Me.xx_codartl.NTSRepositoryComboBox = Nothing
        Me.xx_codartl.NTSRepositoryItemCheck = Nothing
        Me.xx_codartl.NTSRepositoryItemText = Nothing
        Me.xx_codartl.OptionsColumn.AllowEdit = False
        Me.xx_codartl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.xx_codartl.OptionsColumn.ReadOnly = True
        Me.xx_codartl.OptionsFilter.AllowFilter = False
        Me.xx_codartl.Visible = True
        Me.xx_codartl.VisibleIndex = 6
        '
        'alv_codart
        '
        Me.alv_codart.AppearanceCell.Options.UseBackColor = True
        Me.alv_codart.AppearanceCell.Options.UseTextOptions = True
        Me.alv_codart.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_codart.Caption = "Cod. articolo"
        Me.alv_codart.Enabled = False
        Me.alv_codart.FieldName = "alv_codart"
        Me.alv_codart.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_codart.Name = "alv_codart"
        Me.alv_codart.NTSRepositoryComboBox = Nothing
        Me.alv_codart.NTSRepositoryItemCheck = Nothing
        Me.alv_codart.NTSRepositoryItemText = Nothing
        Me.alv_codart.OptionsColumn.AllowEdit = False
        Me.alv_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_codart.OptionsColumn.ReadOnly = True
        Me.alv_codart.OptionsFilter.AllowFilter = False
        '
        'alv_multi
        '
        Me.alv_multi.AppearanceCell.Options.UseBackColor = True
        Me.alv_multi.AppearanceCell.Options.UseTextOptions = True
        Me.alv_multi.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_multi.Caption = "Att. multi"
        Me.alv_multi.Enabled = False
        Me.alv_multi.FieldName = "alv_multi"
        Me.alv_multi.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_multi.Name = "alv_multi"
        Me.alv_multi.NTSRepositoryComboBox = Nothing
        Me.alv_multi.NTSRepositoryItemCheck = Nothing
        Me.alv_multi.NTSRepositoryItemText = Nothing
        Me.alv_multi.OptionsColumn.AllowEdit = False
        Me.alv_multi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_multi.OptionsColumn.ReadOnly = True
        Me.alv_multi.OptionsFilter.AllowFilter = False
        '
        'alv_linkpr
        '
        Me.alv_linkpr.AppearanceCell.Options.UseBackColor = True
        Me.alv_linkpr.AppearanceCell.Options.UseTextOptions = True
        Me.alv_linkpr.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_linkpr.Caption = "Linkpr"
        Me.alv_linkpr.Enabled = False
        Me.alv_linkpr.FieldName = "alv_linkpr"
        Me.alv_linkpr.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_linkpr.Name = "alv_linkpr"
        Me.alv_linkpr.NTSRepositoryComboBox = Nothing
        Me.alv_linkpr.NTSRepositoryItemCheck = Nothing
        Me.alv_linkpr.NTSRepositoryItemText = Nothing
        Me.alv_linkpr.OptionsColumn.AllowEdit = False
        Me.alv_linkpr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_linkpr.OptionsColumn.ReadOnly = True
        Me.alv_linkpr.OptionsFilter.AllowFilter = False
        '
        'alv_linkric
        '
        Me.alv_linkric.AppearanceCell.Options.UseBackColor = True
        Me.alv_linkric.AppearanceCell.Options.UseTextOptions = True
        Me.alv_linkric.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_linkric.Caption = "Link ric"
        Me.alv_linkric.Enabled = False
        Me.alv_linkric.FieldName = "alv_linkric"
        Me.alv_linkric.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_linkric.Name = "alv_linkric"
        Me.alv_linkric.NTSRepositoryComboBox = Nothing
        Me.alv_linkric.NTSRepositoryItemCheck = Nothing
        Me.alv_linkric.NTSRepositoryItemText = Nothing
        Me.alv_linkric.OptionsColumn.AllowEdit = False
        Me.alv_linkric.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_linkric.OptionsColumn.ReadOnly = True
        Me.alv_linkric.OptionsFilter.AllowFilter = False
        '
        'alv_gestling
        '
        Me.alv_gestling.AppearanceCell.Options.UseBackColor = True
        Me.alv_gestling.AppearanceCell.Options.UseTextOptions = True
        Me.alv_gestling.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_gestling.Caption = "Gest. ling"
        Me.alv_gestling.Enabled = False
        Me.alv_gestling.FieldName = "alv_gestling"
        Me.alv_gestling.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_gestling.Name = "alv_gestling"
        Me.alv_gestling.NTSRepositoryComboBox = Nothing
        Me.alv_gestling.NTSRepositoryItemCheck = Nothing
        Me.alv_gestling.NTSRepositoryItemText = Nothing
        Me.alv_gestling.OptionsColumn.AllowEdit = False
        Me.alv_gestling.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_gestling.OptionsColumn.ReadOnly = True
        Me.alv_gestling.OptionsFilter.AllowFilter = False
        '
        'alv_codtipa
        '
        Me.alv_codtipa.AppearanceCell.Options.UseBackColor = True
        Me.alv_codtipa.AppearanceCell.Options.UseTextOptions = True
        Me.alv_codtipa.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_codtipa.Caption = "Cod. tip. articolo"
        Me.alv_codtipa.Enabled = False
        Me.alv_codtipa.FieldName = "alv_codtipa"
        Me.alv_codtipa.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_codtipa.Name = "alv_codtipa"
        Me.alv_codtipa.NTSRepositoryComboBox = Nothing
        Me.alv_codtipa.NTSRepositoryItemCheck = Nothing
        Me.alv_codtipa.NTSRepositoryItemText = Nothing
        Me.alv_codtipa.OptionsColumn.AllowEdit = False
        Me.alv_codtipa.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_codtipa.OptionsColumn.ReadOnly = True
        Me.alv_codtipa.OptionsFilter.AllowFilter = False
        '
        'alv_descamp
        '
        Me.alv_descamp.AppearanceCell.Options.UseBackColor = True
        Me.alv_descamp.AppearanceCell.Options.UseTextOptions = True
        Me.alv_descamp.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_descamp.Caption = "Descamp"
        Me.alv_descamp.Enabled = False
        Me.alv_descamp.FieldName = "alv_descamp"
        Me.alv_descamp.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_descamp.Name = "alv_descamp"
        Me.alv_descamp.NTSRepositoryComboBox = Nothing
        Me.alv_descamp.NTSRepositoryItemCheck = Nothing
        Me.alv_descamp.NTSRepositoryItemText = Nothing
        Me.alv_descamp.OptionsColumn.AllowEdit = False
        Me.alv_descamp.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_descamp.OptionsColumn.ReadOnly = True
        Me.alv_descamp.OptionsFilter.AllowFilter = False
        '
        'alv_tipcamp
        '
        Me.alv_tipcamp.AppearanceCell.Options.UseBackColor = True
        Me.alv_tipcamp.AppearanceCell.Options.UseTextOptions = True
        Me.alv_tipcamp.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_tipcamp.Caption = "Tipo campo"
        Me.alv_tipcamp.Enabled = False
        Me.alv_tipcamp.FieldName = "alv_tipcamp"
        Me.alv_tipcamp.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_tipcamp.Name = "alv_tipcamp"
        Me.alv_tipcamp.NTSRepositoryComboBox = Nothing
        Me.alv_tipcamp.NTSRepositoryItemCheck = Nothing
        Me.alv_tipcamp.NTSRepositoryItemText = Nothing
        Me.alv_tipcamp.OptionsColumn.AllowEdit = False
        Me.alv_tipcamp.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_tipcamp.OptionsColumn.ReadOnly = True
        Me.alv_tipcamp.OptionsFilter.AllowFilter = False
        '
        'alv_flcamporic
        '
        Me.alv_flcamporic.AppearanceCell.Options.UseBackColor = True
        Me.alv_flcamporic.AppearanceCell.Options.UseTextOptions = True
        Me.alv_flcamporic.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_flcamporic.Caption = "Camp/att. di ricerca"
        Me.alv_flcamporic.Enabled = False
        Me.alv_flcamporic.FieldName = "alv_flcamporic"
        Me.alv_flcamporic.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_flcamporic.Name = "alv_flcamporic"
        Me.alv_flcamporic.NTSRepositoryComboBox = Nothing
        Me.alv_flcamporic.NTSRepositoryItemCheck = Nothing
        Me.alv_flcamporic.NTSRepositoryItemText = Nothing
        Me.alv_flcamporic.OptionsColumn.AllowEdit = False
        Me.alv_flcamporic.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_flcamporic.OptionsColumn.ReadOnly = True
        Me.alv_flcamporic.OptionsFilter.AllowFilter = False
        Me.alv_flcamporic.Visible = True
        Me.alv_flcamporic.VisibleIndex = 7
        '
        'alv_flurl
        '
        Me.alv_flurl.AppearanceCell.Options.UseBackColor = True
        Me.alv_flurl.AppearanceCell.Options.UseTextOptions = True
        Me.alv_flurl.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.alv_flurl.Caption = "Url"
        Me.alv_flurl.Enabled = False
        Me.alv_flurl.FieldName = "alv_flurl"
        Me.alv_flurl.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.alv_flurl.Name = "alv_flurl"
        Me.alv_flurl.NTSRepositoryComboBox = Nothing
        Me.alv_flurl.NTSRepositoryItemCheck = Nothing
        Me.alv_flurl.NTSRepositoryItemText = Nothing
        Me.alv_flurl.OptionsColumn.AllowEdit = False
        Me.alv_flurl.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.alv_flurl.OptionsColumn.ReadOnly = True
        Me.alv_flurl.OptionsFilter.AllowFilter = False
        Me.alv_flurl.Visible = True
        Me.alv_flurl.VisibleIndex = 8
        '
        'codditt
        '
        Me.codditt.AppearanceCell.Options.UseBackColor = True
        Me.codditt.AppearanceCell.Options.UseTextOptions = True
        Me.codditt.AppearanceCell.TextOptions.WordWrap = DevExpress.Utils.WordWrap.Wrap
        Me.codditt.Caption = "codditt"
        Me.codditt.Enabled = False
        Me.codditt.FieldName = "codditt"
        Me.codditt.FilterMode = DevExpress.XtraGrid.ColumnFilterMode.DisplayText
        Me.codditt.Name = "codditt"
        Me.codditt.NTSRepositoryComboBox = Nothing
        Me.codditt.NTSRepositoryItemCheck = Nothing
        Me.codditt.NTSRepositoryItemText = Nothing
        Me.codditt.OptionsColumn.AllowEdit = False
        Me.codditt.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.[False]
        Me.codditt.OptionsColumn.ReadOnly = True
        Me.codditt.OptionsFilter.AllowFilter = False
        '
        'NtsBarManager1
        '
        Me.NtsBarManager1.AllowCustomization = False
        Me.NtsBarManager1.Bars.AddRange(New DevExpress.XtraBars.Bar() {Me.tlbMain})
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlTop)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlBottom)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlLeft)
        Me.NtsBarManager1.DockControls.Add(Me.barDockControlRight)
        Me.NtsBarManager1.Form = Me
        Me.NtsBarManager1.Items.AddRange(New DevExpress.XtraBars.BarItem() {Me.tlbNuovo, Me.tlbSalva, Me.tlbCancella, Me.tlbRipristina, Me.tlbZoom, Me.tlbGuida, Me.tlbEsci})
        Me.NtsBarManager1.MaxItemId = 11
        '
        'tlbMain
        '
        Me.tlbMain.BarName = "tlbMain"
        Me.tlbMain.DockCol = 0
        Me.tlbMain.DockRow = 0
        Me.tlbMain.DockStyle = DevExpress.XtraBars.BarDockStyle.Top
        Me.tlbMain.LinksPersistInfo.AddRange(New DevExpress.XtraBars.LinkPersistInfo() {New DevExpress.XtraBars.LinkPersistInfo(Me.tlbNuovo), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbSalva), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbRipristina), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbCancella), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbZoom), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbGuida, True), New DevExpress.XtraBars.LinkPersistInfo(Me.tlbEsci)})
        Me.tlbMain.OptionsBar.AllowQuickCustomization = False
        Me.tlbMain.OptionsBar.DisableClose = True
        Me.tlbMain.OptionsBar.DrawDragBorder = False
        Me.tlbMain.OptionsBar.UseWholeRow = True
        Me.tlbMain.Text = "tlbMain"
        '
        'tlbNuovo
        '
        Me.tlbNuovo.Caption = "Nuovo"
        Me.tlbNuovo.Glyph = CType(resources.GetObject("tlbNuovo.Glyph"), System.Drawing.Image)
        Me.tlbNuovo.Id = 0
        Me.tlbNuovo.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F2)
        Me.tlbNuovo.Name = "tlbNuovo"
        Me.tlbNuovo.Visible = True
        '
        'tlbSalva
        '
        Me.tlbSalva.Caption = "Salva"
        Me.tlbSalva.Glyph = CType(resources.GetObject("tlbSalva.Glyph"), System.Drawing.Image)
        Me.tlbSalva.Id = 1
        Me.tlbSalva.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F9)
        Me.tlbSalva.Name = "tlbSalva"
        Me.tlbSalva.Visible = True
        '
        'tlbRipristina
        '
        Me.tlbRipristina.Caption = "Ripristina"
        Me.tlbRipristina.Glyph = CType(resources.GetObject("tlbRipristina.Glyph"), System.Drawing.Image)
        Me.tlbRipristina.Id = 3
        Me.tlbRipristina.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F8)
        Me.tlbRipristina.Name = "tlbRipristina"
        Me.tlbRipristina.Visible = True
        '
        'tlbCancella
        '
        Me.tlbCancella.Caption = "Cancella"
        Me.tlbCancella.Glyph = CType(resources.GetObject("tlbCancella.Glyph"), System.Drawing.Image)
        Me.tlbCancella.Id = 2
        Me.tlbCancella.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F4)
        Me.tlbCancella.Name = "tlbCancella"
        Me.tlbCancella.Visible = True
        '
        'tlbZoom
        '
        Me.tlbZoom.Caption = "Zoom"
        Me.tlbZoom.Glyph = CType(resources.GetObject("tlbZoom.Glyph"), System.Drawing.Image)
        Me.tlbZoom.Id = 4
        Me.tlbZoom.ItemShortcut = New DevExpress.XtraBars.BarShortcut(System.Windows.Forms.Keys.F5)
        Me.tlbZoom.Name = "tlbZoom"
        Me.tlbZoom.Visible = True
        '
        'tlbGuida
        '
        Me.tlbGuida.Caption = "Guida"
        Me.tlbGuida.Glyph = CType(resources.GetObject("tlbGuida.Glyph"), System.Drawing.Image)
        Me.tlbGuida.Id = 9
        Me.tlbGuida.Name = "tlbGuida"
        Me.tlbGuida.Visible = True
        '
        'tlbEsci
        '
        Me.tlbEsci.Caption = "Esci"
        Me.tlbEsci.Glyph = CType(resources.GetObject("tlbEsci.Glyph"), System.Drawing.Image)
        Me.tlbEsci.Id = 10
        Me.tlbEsci.Name = "tlbEsci"
        Me.tlbEsci.Visible = True
        '
        'pnBottom
        '
        Me.pnBottom.AllowDrop = True
        Me.pnBottom.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pnBottom.Appearance.Options.UseBackColor = True
        Me.pnBottom.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pnBottom.Controls.Add(Me.grMulti)
        Me.pnBottom.Cursor = System.Windows.Forms.Cursors.Default
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnBottom.Location = New System.Drawing.Point(0, 30)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(667, 212)
        Me.pnBottom.TabIndex = 5
        Me.pnBottom.Text = "NtsPanel1"
        '
        'FRMMGVAL2
        '
        Me.ClientSize = New System.Drawing.Size(667, 242)
        Me.Controls.Add(Me.pnBottom)
        Me.Controls.Add(Me.barDockControlLeft)
        Me.Controls.Add(Me.barDockControlRight)
        Me.Controls.Add(Me.barDockControlBottom)
        Me.Controls.Add(Me.barDockControlTop)
        Me.Name = "FRMMGVAL2"
        Me.NTSLastControlFocussed = Me.grMulti
        Me.Text = "Valori"
        CType(Me.grMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grvMulti, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnBottom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
