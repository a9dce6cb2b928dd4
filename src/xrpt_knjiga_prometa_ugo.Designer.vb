<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xrpt_knjiga_prometa_ugo
    Inherits DevExpress.XtraReports.UI.XtraReport

    'XtraReport overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Report Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Report Designer
    'It can be modified using the Report Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim CustomSqlQuery1 As DevExpress.DataAccess.Sql.CustomSqlQuery = New DevExpress.DataAccess.Sql.CustomSqlQuery()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(xrpt_knjiga_prometa_ugo))
        Dim XrSummary1 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary2 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary3 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary4 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Dim XrSummary5 As DevExpress.XtraReports.UI.XRSummary = New DevExpress.XtraReports.UI.XRSummary()
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLine3 = New DevExpress.XtraReports.UI.XRLine()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel4 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel5 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel6 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel7 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel8 = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.napomena = New DevExpress.XtraReports.UI.XRLabel()
        Me.mMT = New DevExpress.XtraReports.UI.XRLabel()
        Me.MT = New DevExpress.XtraReports.UI.XRLabel()
        Me.NazivReporta = New DevExpress.XtraReports.UI.XRLabel()
        Me.AdresaKorisnika = New DevExpress.XtraReports.UI.XRLabel()
        Me.NazivKorisnika = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.mOIB = New DevExpress.XtraReports.UI.XRLabel()
        Me.OIB = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.lbl_Ukupno_naplaceno = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_Ostalo = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_Kartice = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_Naplaceno_u_cekovima = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_Gotovina = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_Temeljnica = New DevExpress.XtraReports.UI.XRLabel()
        Me.mDatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_rb = New DevExpress.XtraReports.UI.XRLabel()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.SqlDataSource1 = New DevExpress.DataAccess.Sql.SqlDataSource(Me.components)
        Me.XrLabel13 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel12 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel11 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel10 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel9 = New DevExpress.XtraReports.UI.XRLabel()
        Me.ReportFooter = New DevExpress.XtraReports.UI.ReportFooterBand()
        Me.rptInfo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        Me.opis = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrSubreport1 = New DevExpress.XtraReports.UI.XRSubreport()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLine3, Me.XrLabel1, Me.XrLabel2, Me.XrLabel3, Me.XrLabel4, Me.XrLabel5, Me.XrLabel6, Me.XrLabel7, Me.XrLabel8})
        Me.Detail.Dpi = 100.0!
        Me.Detail.HeightF = 21.77777!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLine3
        '
        Me.XrLine3.Dpi = 100.0!
        Me.XrLine3.LocationFloat = New DevExpress.Utils.PointFloat(29.54172!, 18.99999!)
        Me.XrLine3.Name = "XrLine3"
        Me.XrLine3.SizeF = New System.Drawing.SizeF(744.9164!, 2.083332!)
        '
        'XrLabel1
        '
        Me.XrLabel1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.RB")})
        Me.XrLabel1.Dpi = 100.0!
        Me.XrLabel1.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(29.54175!, 0.0!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(61.45824!, 18.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel2
        '
        Me.XrLabel2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.nadnevak")})
        Me.XrLabel2.Dpi = 100.0!
        Me.XrLabel2.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(107.4376!, 0.0!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(101.0416!, 18.0!)
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel3
        '
        Me.XrLabel3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.Temeljnica")})
        Me.XrLabel3.Dpi = 100.0!
        Me.XrLabel3.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(224.1252!, 0.0!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(135.4166!, 18.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel4
        '
        Me.XrLabel4.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.gotovina", "{0:#0.00}")})
        Me.XrLabel4.Dpi = 100.0!
        Me.XrLabel4.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel4.LocationFloat = New DevExpress.Utils.PointFloat(373.2918!, 0.0!)
        Me.XrLabel4.Name = "XrLabel4"
        Me.XrLabel4.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel4.SizeF = New System.Drawing.SizeF(61.45822!, 18.0!)
        Me.XrLabel4.StylePriority.UseFont = False
        Me.XrLabel4.StylePriority.UseTextAlignment = False
        Me.XrLabel4.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel5
        '
        Me.XrLabel5.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.cekovi", "{0:#0.00}")})
        Me.XrLabel5.Dpi = 100.0!
        Me.XrLabel5.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel5.LocationFloat = New DevExpress.Utils.PointFloat(453.5001!, 0.0!)
        Me.XrLabel5.Name = "XrLabel5"
        Me.XrLabel5.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel5.SizeF = New System.Drawing.SizeF(67.70819!, 18.0!)
        Me.XrLabel5.StylePriority.UseFont = False
        Me.XrLabel5.StylePriority.UseTextAlignment = False
        Me.XrLabel5.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel6
        '
        Me.XrLabel6.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.kartice", "{0:#0.00}")})
        Me.XrLabel6.Dpi = 100.0!
        Me.XrLabel6.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel6.LocationFloat = New DevExpress.Utils.PointFloat(535.7917!, 0.0!)
        Me.XrLabel6.Name = "XrLabel6"
        Me.XrLabel6.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel6.SizeF = New System.Drawing.SizeF(66.66656!, 18.0!)
        Me.XrLabel6.StylePriority.UseFont = False
        Me.XrLabel6.StylePriority.UseTextAlignment = False
        Me.XrLabel6.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel7
        '
        Me.XrLabel7.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.ostalo", "{0:#0.00}")})
        Me.XrLabel7.Dpi = 100.0!
        Me.XrLabel7.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel7.LocationFloat = New DevExpress.Utils.PointFloat(613.75!, 0.0!)
        Me.XrLabel7.Name = "XrLabel7"
        Me.XrLabel7.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel7.SizeF = New System.Drawing.SizeF(69.79156!, 18.0!)
        Me.XrLabel7.StylePriority.UseFont = False
        Me.XrLabel7.StylePriority.UseTextAlignment = False
        Me.XrLabel7.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'XrLabel8
        '
        Me.XrLabel8.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.Ukupno", "{0:#0.00}")})
        Me.XrLabel8.Dpi = 100.0!
        Me.XrLabel8.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel8.LocationFloat = New DevExpress.Utils.PointFloat(700.4999!, 0.0!)
        Me.XrLabel8.Name = "XrLabel8"
        Me.XrLabel8.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel8.SizeF = New System.Drawing.SizeF(73.95819!, 18.0!)
        Me.XrLabel8.StylePriority.UseFont = False
        Me.XrLabel8.StylePriority.UseTextAlignment = False
        Me.XrLabel8.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopRight
        '
        'TopMargin
        '
        Me.TopMargin.Dpi = 100.0!
        Me.TopMargin.HeightF = 13.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.Dpi = 100.0!
        Me.BottomMargin.HeightF = 7.666651!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.napomena, Me.mMT, Me.MT, Me.NazivReporta, Me.AdresaKorisnika, Me.NazivKorisnika, Me.XrLine2, Me.mOIB, Me.OIB})
        Me.ReportHeader.Dpi = 100.0!
        Me.ReportHeader.HeightF = 220.1249!
        Me.ReportHeader.Name = "ReportHeader"
        '
        'napomena
        '
        Me.napomena.Dpi = 100.0!
        Me.napomena.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.napomena.LocationFloat = New DevExpress.Utils.PointFloat(278.3958!, 45.4375!)
        Me.napomena.Name = "napomena"
        Me.napomena.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.napomena.SizeF = New System.Drawing.SizeF(239.5833!, 23.0!)
        Me.napomena.StylePriority.UseFont = False
        Me.napomena.StylePriority.UseTextAlignment = False
        Me.napomena.Text = "Period :"
        Me.napomena.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'mMT
        '
        Me.mMT.Dpi = 100.0!
        Me.mMT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mMT.LocationFloat = New DevExpress.Utils.PointFloat(16.2083!, 181.0417!)
        Me.mMT.Name = "mMT"
        Me.mMT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mMT.SizeF = New System.Drawing.SizeF(90.41666!, 23.0!)
        Me.mMT.StylePriority.UseFont = False
        Me.mMT.StylePriority.UseTextAlignment = False
        Me.mMT.Text = "MT:"
        Me.mMT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'MT
        '
        Me.MT.Dpi = 100.0!
        Me.MT.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.MT.LocationFloat = New DevExpress.Utils.PointFloat(106.625!, 181.0417!)
        Me.MT.Name = "MT"
        Me.MT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.MT.SizeF = New System.Drawing.SizeF(667.8333!, 39.08321!)
        Me.MT.StylePriority.UseFont = False
        Me.MT.StylePriority.UseTextAlignment = False
        Me.MT.Text = "MT"
        Me.MT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'NazivReporta
        '
        Me.NazivReporta.BackColor = System.Drawing.Color.Transparent
        Me.NazivReporta.BorderDashStyle = DevExpress.XtraPrinting.BorderDashStyle.[Double]
        Me.NazivReporta.Borders = DevExpress.XtraPrinting.BorderSide.None
        Me.NazivReporta.BorderWidth = 2.0!
        Me.NazivReporta.Dpi = 100.0!
        Me.NazivReporta.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NazivReporta.ForeColor = System.Drawing.Color.Black
        Me.NazivReporta.LocationFloat = New DevExpress.Utils.PointFloat(251.3958!, 10.33335!)
        Me.NazivReporta.Name = "NazivReporta"
        Me.NazivReporta.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.NazivReporta.SizeF = New System.Drawing.SizeF(297.7084!, 23.0!)
        Me.NazivReporta.StylePriority.UseBackColor = False
        Me.NazivReporta.StylePriority.UseBorderDashStyle = False
        Me.NazivReporta.StylePriority.UseBorders = False
        Me.NazivReporta.StylePriority.UseBorderWidth = False
        Me.NazivReporta.StylePriority.UseFont = False
        Me.NazivReporta.StylePriority.UseForeColor = False
        Me.NazivReporta.StylePriority.UseTextAlignment = False
        Me.NazivReporta.Text = "NazivReporta"
        Me.NazivReporta.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'AdresaKorisnika
        '
        Me.AdresaKorisnika.Dpi = 100.0!
        Me.AdresaKorisnika.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.AdresaKorisnika.LocationFloat = New DevExpress.Utils.PointFloat(15.58332!, 110.625!)
        Me.AdresaKorisnika.Name = "AdresaKorisnika"
        Me.AdresaKorisnika.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.AdresaKorisnika.SizeF = New System.Drawing.SizeF(330.0!, 23.0!)
        Me.AdresaKorisnika.StylePriority.UseFont = False
        Me.AdresaKorisnika.StylePriority.UseTextAlignment = False
        Me.AdresaKorisnika.Text = "AdresaKorisnika"
        Me.AdresaKorisnika.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'NazivKorisnika
        '
        Me.NazivKorisnika.Dpi = 100.0!
        Me.NazivKorisnika.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NazivKorisnika.LocationFloat = New DevExpress.Utils.PointFloat(15.58332!, 87.62502!)
        Me.NazivKorisnika.Name = "NazivKorisnika"
        Me.NazivKorisnika.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.NazivKorisnika.SizeF = New System.Drawing.SizeF(330.0!, 23.0!)
        Me.NazivKorisnika.StylePriority.UseFont = False
        Me.NazivKorisnika.StylePriority.UseTextAlignment = False
        Me.NazivKorisnika.Text = "NazivKorisnika"
        Me.NazivKorisnika.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine2
        '
        Me.XrLine2.Dpi = 100.0!
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(15.99998!, 160.7083!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(330.2083!, 10.41667!)
        '
        'mOIB
        '
        Me.mOIB.Dpi = 100.0!
        Me.mOIB.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mOIB.LocationFloat = New DevExpress.Utils.PointFloat(15.58332!, 133.625!)
        Me.mOIB.Name = "mOIB"
        Me.mOIB.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mOIB.SizeF = New System.Drawing.SizeF(90.41666!, 23.0!)
        Me.mOIB.StylePriority.UseFont = False
        Me.mOIB.StylePriority.UseTextAlignment = False
        Me.mOIB.Text = "mOIB"
        Me.mOIB.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'OIB
        '
        Me.OIB.Dpi = 100.0!
        Me.OIB.Font = New System.Drawing.Font("Arial Narrow", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.OIB.LocationFloat = New DevExpress.Utils.PointFloat(105.9999!, 133.625!)
        Me.OIB.Name = "OIB"
        Me.OIB.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.OIB.SizeF = New System.Drawing.SizeF(239.5833!, 23.0!)
        Me.OIB.StylePriority.UseFont = False
        Me.OIB.StylePriority.UseTextAlignment = False
        Me.OIB.Text = "OIB"
        Me.OIB.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLine1, Me.lbl_Ukupno_naplaceno, Me.lbl_Ostalo, Me.lbl_Kartice, Me.lbl_Naplaceno_u_cekovima, Me.lbl_Gotovina, Me.lbl_Temeljnica, Me.mDatum, Me.lbl_rb})
        Me.PageHeader.Dpi = 100.0!
        Me.PageHeader.HeightF = 55.5!
        Me.PageHeader.Name = "PageHeader"
        '
        'XrLine1
        '
        Me.XrLine1.BorderWidth = 4.0!
        Me.XrLine1.Dpi = 100.0!
        Me.XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(29.54175!, 45.08332!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(744.9165!, 10.41667!)
        Me.XrLine1.StylePriority.UseBorderWidth = False
        '
        'lbl_Ukupno_naplaceno
        '
        Me.lbl_Ukupno_naplaceno.Dpi = 100.0!
        Me.lbl_Ukupno_naplaceno.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Ukupno_naplaceno.LocationFloat = New DevExpress.Utils.PointFloat(700.4999!, 10.00001!)
        Me.lbl_Ukupno_naplaceno.Name = "lbl_Ukupno_naplaceno"
        Me.lbl_Ukupno_naplaceno.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Ukupno_naplaceno.SizeF = New System.Drawing.SizeF(73.95819!, 30.54168!)
        Me.lbl_Ukupno_naplaceno.StylePriority.UseFont = False
        Me.lbl_Ukupno_naplaceno.StylePriority.UseTextAlignment = False
        Me.lbl_Ukupno_naplaceno.Text = "Ukupno naplaćeno"
        Me.lbl_Ukupno_naplaceno.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lbl_Ostalo
        '
        Me.lbl_Ostalo.Dpi = 100.0!
        Me.lbl_Ostalo.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Ostalo.LocationFloat = New DevExpress.Utils.PointFloat(613.75!, 11.54165!)
        Me.lbl_Ostalo.Name = "lbl_Ostalo"
        Me.lbl_Ostalo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Ostalo.SizeF = New System.Drawing.SizeF(69.79156!, 30.54168!)
        Me.lbl_Ostalo.StylePriority.UseFont = False
        Me.lbl_Ostalo.StylePriority.UseTextAlignment = False
        Me.lbl_Ostalo.Text = "Ostalo"
        Me.lbl_Ostalo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lbl_Kartice
        '
        Me.lbl_Kartice.Dpi = 100.0!
        Me.lbl_Kartice.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Kartice.LocationFloat = New DevExpress.Utils.PointFloat(535.7917!, 11.54165!)
        Me.lbl_Kartice.Name = "lbl_Kartice"
        Me.lbl_Kartice.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Kartice.SizeF = New System.Drawing.SizeF(66.66656!, 30.54168!)
        Me.lbl_Kartice.StylePriority.UseFont = False
        Me.lbl_Kartice.StylePriority.UseTextAlignment = False
        Me.lbl_Kartice.Text = "Kartice"
        Me.lbl_Kartice.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lbl_Naplaceno_u_cekovima
        '
        Me.lbl_Naplaceno_u_cekovima.Dpi = 100.0!
        Me.lbl_Naplaceno_u_cekovima.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Naplaceno_u_cekovima.LocationFloat = New DevExpress.Utils.PointFloat(453.5001!, 11.54165!)
        Me.lbl_Naplaceno_u_cekovima.Name = "lbl_Naplaceno_u_cekovima"
        Me.lbl_Naplaceno_u_cekovima.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Naplaceno_u_cekovima.SizeF = New System.Drawing.SizeF(67.70819!, 30.54168!)
        Me.lbl_Naplaceno_u_cekovima.StylePriority.UseFont = False
        Me.lbl_Naplaceno_u_cekovima.StylePriority.UseTextAlignment = False
        Me.lbl_Naplaceno_u_cekovima.Text = "Naplaćeno u čekovima"
        Me.lbl_Naplaceno_u_cekovima.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lbl_Gotovina
        '
        Me.lbl_Gotovina.Dpi = 100.0!
        Me.lbl_Gotovina.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Gotovina.LocationFloat = New DevExpress.Utils.PointFloat(373.2918!, 11.54165!)
        Me.lbl_Gotovina.Name = "lbl_Gotovina"
        Me.lbl_Gotovina.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Gotovina.SizeF = New System.Drawing.SizeF(61.45822!, 30.54168!)
        Me.lbl_Gotovina.StylePriority.UseFont = False
        Me.lbl_Gotovina.StylePriority.UseTextAlignment = False
        Me.lbl_Gotovina.Text = "Gotovina"
        Me.lbl_Gotovina.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'lbl_Temeljnica
        '
        Me.lbl_Temeljnica.Dpi = 100.0!
        Me.lbl_Temeljnica.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Temeljnica.LocationFloat = New DevExpress.Utils.PointFloat(224.1252!, 11.54165!)
        Me.lbl_Temeljnica.Name = "lbl_Temeljnica"
        Me.lbl_Temeljnica.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Temeljnica.SizeF = New System.Drawing.SizeF(135.4166!, 30.54168!)
        Me.lbl_Temeljnica.StylePriority.UseFont = False
        Me.lbl_Temeljnica.StylePriority.UseTextAlignment = False
        Me.lbl_Temeljnica.Text = "Temeljnica"
        Me.lbl_Temeljnica.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'mDatum
        '
        Me.mDatum.Dpi = 100.0!
        Me.mDatum.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.mDatum.LocationFloat = New DevExpress.Utils.PointFloat(107.4376!, 11.54165!)
        Me.mDatum.Name = "mDatum"
        Me.mDatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mDatum.SizeF = New System.Drawing.SizeF(101.0416!, 30.54168!)
        Me.mDatum.StylePriority.UseFont = False
        Me.mDatum.StylePriority.UseTextAlignment = False
        Me.mDatum.Text = "Datum"
        Me.mDatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lbl_rb
        '
        Me.lbl_rb.Dpi = 100.0!
        Me.lbl_rb.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_rb.LocationFloat = New DevExpress.Utils.PointFloat(29.54175!, 11.54165!)
        Me.lbl_rb.Name = "lbl_rb"
        Me.lbl_rb.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_rb.SizeF = New System.Drawing.SizeF(61.45824!, 30.54168!)
        Me.lbl_rb.StylePriority.UseFont = False
        Me.lbl_rb.StylePriority.UseTextAlignment = False
        Me.lbl_rb.Text = "RB"
        Me.lbl_rb.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.rptInfo, Me.XrPageInfo1})
        Me.PageFooter.Dpi = 100.0!
        Me.PageFooter.HeightF = 29.16667!
        Me.PageFooter.Name = "PageFooter"
        '
        'SqlDataSource1
        '
        Me.SqlDataSource1.ConnectionName = "report-host\MSSQL2014_Midetia_Connection"
        Me.SqlDataSource1.Name = "SqlDataSource1"
        CustomSqlQuery1.Name = "Query"
        CustomSqlQuery1.Sql = "select 1 RB, convert(DateTime, '2017-01-01',120) nadnevak, '' Temeljnica, 1.5 Ukup" & _
    "no, 10.5 gotovina, 3.3 cekovi,4.1 kartice,1.1 ostalo"
        Me.SqlDataSource1.Queries.AddRange(New DevExpress.DataAccess.Sql.SqlQuery() {CustomSqlQuery1})
        Me.SqlDataSource1.ResultSchemaSerializable = resources.GetString("SqlDataSource1.ResultSchemaSerializable")
        '
        'XrLabel13
        '
        Me.XrLabel13.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.Ukupno")})
        Me.XrLabel13.Dpi = 100.0!
        Me.XrLabel13.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrLabel13.LocationFloat = New DevExpress.Utils.PointFloat(699.9165!, 7.0!)
        Me.XrLabel13.Name = "XrLabel13"
        Me.XrLabel13.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel13.SizeF = New System.Drawing.SizeF(73.95819!, 18.04167!)
        Me.XrLabel13.StylePriority.UseFont = False
        Me.XrLabel13.StylePriority.UseTextAlignment = False
        XrSummary1.FormatString = "{0:#0.00}"
        XrSummary1.IgnoreNullValues = True
        XrSummary1.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.XrLabel13.Summary = XrSummary1
        Me.XrLabel13.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel12
        '
        Me.XrLabel12.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.ostalo")})
        Me.XrLabel12.Dpi = 100.0!
        Me.XrLabel12.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrLabel12.LocationFloat = New DevExpress.Utils.PointFloat(613.1667!, 7.0!)
        Me.XrLabel12.Name = "XrLabel12"
        Me.XrLabel12.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel12.SizeF = New System.Drawing.SizeF(69.79156!, 18.04168!)
        Me.XrLabel12.StylePriority.UseFont = False
        Me.XrLabel12.StylePriority.UseTextAlignment = False
        XrSummary2.FormatString = "{0:#0.00}"
        XrSummary2.IgnoreNullValues = True
        XrSummary2.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.XrLabel12.Summary = XrSummary2
        Me.XrLabel12.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel11
        '
        Me.XrLabel11.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.kartice")})
        Me.XrLabel11.Dpi = 100.0!
        Me.XrLabel11.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrLabel11.LocationFloat = New DevExpress.Utils.PointFloat(535.2084!, 7.0!)
        Me.XrLabel11.Name = "XrLabel11"
        Me.XrLabel11.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel11.SizeF = New System.Drawing.SizeF(66.66656!, 18.04168!)
        Me.XrLabel11.StylePriority.UseFont = False
        Me.XrLabel11.StylePriority.UseTextAlignment = False
        XrSummary3.FormatString = "{0:#0.00}"
        XrSummary3.IgnoreNullValues = True
        XrSummary3.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.XrLabel11.Summary = XrSummary3
        Me.XrLabel11.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel10
        '
        Me.XrLabel10.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.cekovi")})
        Me.XrLabel10.Dpi = 100.0!
        Me.XrLabel10.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrLabel10.LocationFloat = New DevExpress.Utils.PointFloat(452.9167!, 7.0!)
        Me.XrLabel10.Name = "XrLabel10"
        Me.XrLabel10.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel10.SizeF = New System.Drawing.SizeF(67.70819!, 18.04168!)
        Me.XrLabel10.StylePriority.UseFont = False
        Me.XrLabel10.StylePriority.UseTextAlignment = False
        XrSummary4.FormatString = "{0:#0.00}"
        XrSummary4.IgnoreNullValues = True
        XrSummary4.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.XrLabel10.Summary = XrSummary4
        Me.XrLabel10.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLabel9
        '
        Me.XrLabel9.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Query.gotovina")})
        Me.XrLabel9.Dpi = 100.0!
        Me.XrLabel9.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrLabel9.LocationFloat = New DevExpress.Utils.PointFloat(372.7085!, 7.0!)
        Me.XrLabel9.Name = "XrLabel9"
        Me.XrLabel9.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel9.SizeF = New System.Drawing.SizeF(61.45822!, 18.04168!)
        Me.XrLabel9.StylePriority.UseFont = False
        Me.XrLabel9.StylePriority.UseTextAlignment = False
        XrSummary5.FormatString = "{0:#0.00}"
        XrSummary5.IgnoreNullValues = True
        XrSummary5.Running = DevExpress.XtraReports.UI.SummaryRunning.Report
        Me.XrLabel9.Summary = XrSummary5
        Me.XrLabel9.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'ReportFooter
        '
        Me.ReportFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.opis, Me.XrLabel9, Me.XrLabel12, Me.XrLabel11, Me.XrLabel10, Me.XrLabel13, Me.XrSubreport1})
        Me.ReportFooter.Dpi = 100.0!
        Me.ReportFooter.HeightF = 130.2083!
        Me.ReportFooter.Name = "ReportFooter"
        '
        'rptInfo
        '
        Me.rptInfo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.rptInfo.Dpi = 100.0!
        Me.rptInfo.Font = New System.Drawing.Font("Arial Narrow", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.rptInfo.LocationFloat = New DevExpress.Utils.PointFloat(16.2083!, 9.999974!)
        Me.rptInfo.Name = "rptInfo"
        Me.rptInfo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.rptInfo.SizeF = New System.Drawing.SizeF(708.5416!, 13.0!)
        Me.rptInfo.StylePriority.UseBackColor = False
        Me.rptInfo.StylePriority.UseFont = False
        Me.rptInfo.StylePriority.UseTextAlignment = False
        Me.rptInfo.Text = "rptInfo"
        Me.rptInfo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.XrPageInfo1.Dpi = 100.0!
        Me.XrPageInfo1.Font = New System.Drawing.Font("Arial Narrow", 6.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(724.7499!, 9.999974!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(58.25!, 13.0!)
        Me.XrPageInfo1.StylePriority.UseBackColor = False
        Me.XrPageInfo1.StylePriority.UseFont = False
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        Me.XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'opis
        '
        Me.opis.Dpi = 100.0!
        Me.opis.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.opis.LocationFloat = New DevExpress.Utils.PointFloat(9.770891!, 38.79166!)
        Me.opis.Name = "opis"
        Me.opis.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.opis.SizeF = New System.Drawing.SizeF(413.6598!, 19.08334!)
        Me.opis.StylePriority.UseFont = False
        Me.opis.StylePriority.UseTextAlignment = False
        Me.opis.Text = "Opis"
        Me.opis.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrSubreport1
        '
        Me.XrSubreport1.Dpi = 100.0!
        Me.XrSubreport1.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 57.87498!)
        Me.XrSubreport1.Name = "XrSubreport1"
        Me.XrSubreport1.ParameterBindings.Add(New DevExpress.XtraReports.UI.ParameterBinding(Nothing, Nothing, Nothing))
        Me.XrSubreport1.ReportSource = New SmartPOS.xrpt_knjiga_prometa_ugo_sub()
        Me.XrSubreport1.SizeF = New System.Drawing.SizeF(796.9998!, 72.33334!)
        '
        'xrpt_knjiga_prometa_ugo
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageHeader, Me.PageFooter, Me.ReportFooter})
        Me.ComponentStorage.AddRange(New System.ComponentModel.IComponent() {Me.SqlDataSource1})
        Me.DataMember = "Query_1"
        Me.DataSource = Me.SqlDataSource1
        Me.Margins = New System.Drawing.Printing.Margins(14, 19, 13, 8)
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "16.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents AdresaKorisnika As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents mOIB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents OIB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NazivReporta As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents mMT As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents MT As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents napomena As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NazivKorisnika As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents lbl_Temeljnica As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents mDatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_rb As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_Gotovina As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_Naplaceno_u_cekovima As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_Kartice As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_Ukupno_naplaceno As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_Ostalo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel4 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel5 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel6 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel7 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel8 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents XrLine3 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents SqlDataSource1 As DevExpress.DataAccess.Sql.SqlDataSource
    Friend WithEvents XrSubreport1 As DevExpress.XtraReports.UI.XRSubreport
    Friend WithEvents XrLabel13 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel12 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel11 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel10 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel9 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents ReportFooter As DevExpress.XtraReports.UI.ReportFooterBand
    Friend WithEvents rptInfo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
    Friend WithEvents opis As DevExpress.XtraReports.UI.XRLabel
End Class
