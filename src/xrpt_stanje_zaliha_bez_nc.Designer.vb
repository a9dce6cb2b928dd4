<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class xrpt_stanje_zaliha_bez_nc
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
        Me.Detail = New DevExpress.XtraReports.UI.DetailBand()
        Me.XrLabel1 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel2 = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLabel3 = New DevExpress.XtraReports.UI.XRLabel()
        Me.TopMargin = New DevExpress.XtraReports.UI.TopMarginBand()
        Me.BottomMargin = New DevExpress.XtraReports.UI.BottomMarginBand()
        Me.ReportHeader = New DevExpress.XtraReports.UI.ReportHeaderBand()
        Me.NazivKorisnika = New DevExpress.XtraReports.UI.XRLabel()
        Me.AdresaKorisnika = New DevExpress.XtraReports.UI.XRLabel()
        Me.mOIB = New DevExpress.XtraReports.UI.XRLabel()
        Me.OIB = New DevExpress.XtraReports.UI.XRLabel()
        Me.NazivReporta = New DevExpress.XtraReports.UI.XRLabel()
        Me.mMT = New DevExpress.XtraReports.UI.XRLabel()
        Me.MT = New DevExpress.XtraReports.UI.XRLabel()
        Me.mDatum = New DevExpress.XtraReports.UI.XRLabel()
        Me.datum = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine2 = New DevExpress.XtraReports.UI.XRLine()
        Me.PageHeader = New DevExpress.XtraReports.UI.PageHeaderBand()
        Me.lbl_Odjel = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_naziv_artikla = New DevExpress.XtraReports.UI.XRLabel()
        Me.lbl_zaliha = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrLine1 = New DevExpress.XtraReports.UI.XRLine()
        Me.PageFooter = New DevExpress.XtraReports.UI.PageFooterBand()
        Me.rptInfo = New DevExpress.XtraReports.UI.XRLabel()
        Me.XrPageInfo1 = New DevExpress.XtraReports.UI.XRPageInfo()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'Detail
        '
        Me.Detail.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.XrLabel1, Me.XrLabel2, Me.XrLabel3})
        Me.Detail.Dpi = 100.0!
        Me.Detail.HeightF = 18.0!
        Me.Detail.Name = "Detail"
        Me.Detail.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.Detail.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'XrLabel1
        '
        Me.XrLabel1.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "NazivOdjela")})
        Me.XrLabel1.Dpi = 100.0!
        Me.XrLabel1.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel1.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 0.0!)
        Me.XrLabel1.Name = "XrLabel1"
        Me.XrLabel1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel1.SizeF = New System.Drawing.SizeF(200.0!, 18.0!)
        Me.XrLabel1.StylePriority.UseFont = False
        Me.XrLabel1.StylePriority.UseTextAlignment = False
        Me.XrLabel1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel2
        '
        Me.XrLabel2.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "NazivArtikla")})
        Me.XrLabel2.Dpi = 100.0!
        Me.XrLabel2.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel2.LocationFloat = New DevExpress.Utils.PointFloat(210.0!, 0.0!)
        Me.XrLabel2.Name = "XrLabel2"
        Me.XrLabel2.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel2.SizeF = New System.Drawing.SizeF(420.0!, 18.0!)
        Me.XrLabel2.StylePriority.UseFont = False
        Me.XrLabel2.StylePriority.UseTextAlignment = False
        Me.XrLabel2.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLabel3
        '
        Me.XrLabel3.DataBindings.AddRange(New DevExpress.XtraReports.UI.XRBinding() {New DevExpress.XtraReports.UI.XRBinding("Text", Nothing, "Zaliha", "{0:#0.000}")})
        Me.XrLabel3.Dpi = 100.0!
        Me.XrLabel3.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.XrLabel3.LocationFloat = New DevExpress.Utils.PointFloat(630.0!, 0.0!)
        Me.XrLabel3.Name = "XrLabel3"
        Me.XrLabel3.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrLabel3.SizeF = New System.Drawing.SizeF(140.0!, 18.0!)
        Me.XrLabel3.StylePriority.UseFont = False
        Me.XrLabel3.StylePriority.UseTextAlignment = False
        Me.XrLabel3.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'TopMargin
        '
        Me.TopMargin.Dpi = 100.0!
        Me.TopMargin.HeightF = 20.0!
        Me.TopMargin.Name = "TopMargin"
        Me.TopMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.TopMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'BottomMargin
        '
        Me.BottomMargin.Dpi = 100.0!
        Me.BottomMargin.HeightF = 20.0!
        Me.BottomMargin.Name = "BottomMargin"
        Me.BottomMargin.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.BottomMargin.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'ReportHeader
        '
        Me.ReportHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.NazivKorisnika, Me.AdresaKorisnika, Me.mOIB, Me.OIB, Me.NazivReporta, Me.mMT, Me.MT, Me.mDatum, Me.datum, Me.XrLine2})
        Me.ReportHeader.Dpi = 100.0!
        Me.ReportHeader.HeightF = 112.0!
        Me.ReportHeader.Name = "ReportHeader"
        Me.ReportHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.ReportHeader.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'NazivKorisnika
        '
        Me.NazivKorisnika.Dpi = 100.0!
        Me.NazivKorisnika.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NazivKorisnika.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 0.0!)
        Me.NazivKorisnika.Name = "NazivKorisnika"
        Me.NazivKorisnika.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.NazivKorisnika.SizeF = New System.Drawing.SizeF(400.0!, 18.0!)
        Me.NazivKorisnika.StylePriority.UseFont = False
        Me.NazivKorisnika.StylePriority.UseTextAlignment = False
        Me.NazivKorisnika.Text = "NazivKorisnika"
        Me.NazivKorisnika.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'AdresaKorisnika
        '
        Me.AdresaKorisnika.Dpi = 100.0!
        Me.AdresaKorisnika.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.AdresaKorisnika.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 18.0!)
        Me.AdresaKorisnika.Name = "AdresaKorisnika"
        Me.AdresaKorisnika.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.AdresaKorisnika.SizeF = New System.Drawing.SizeF(400.0!, 18.0!)
        Me.AdresaKorisnika.StylePriority.UseFont = False
        Me.AdresaKorisnika.StylePriority.UseTextAlignment = False
        Me.AdresaKorisnika.Text = "AdresaKorisnika"
        Me.AdresaKorisnika.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'mOIB
        '
        Me.mOIB.Dpi = 100.0!
        Me.mOIB.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.mOIB.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 36.0!)
        Me.mOIB.Name = "mOIB"
        Me.mOIB.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mOIB.SizeF = New System.Drawing.SizeF(40.0!, 18.0!)
        Me.mOIB.StylePriority.UseFont = False
        Me.mOIB.StylePriority.UseTextAlignment = False
        Me.mOIB.Text = "OIB:"
        Me.mOIB.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'OIB
        '
        Me.OIB.Dpi = 100.0!
        Me.OIB.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.OIB.LocationFloat = New DevExpress.Utils.PointFloat(50.0!, 36.0!)
        Me.OIB.Name = "OIB"
        Me.OIB.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.OIB.SizeF = New System.Drawing.SizeF(360.0!, 18.0!)
        Me.OIB.StylePriority.UseFont = False
        Me.OIB.StylePriority.UseTextAlignment = False
        Me.OIB.Text = "OIB"
        Me.OIB.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'NazivReporta
        '
        Me.NazivReporta.Dpi = 100.0!
        Me.NazivReporta.Font = New System.Drawing.Font("Arial Narrow", 12!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.NazivReporta.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 62.0!)
        Me.NazivReporta.Name = "NazivReporta"
        Me.NazivReporta.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.NazivReporta.SizeF = New System.Drawing.SizeF(760.0!, 18.0!)
        Me.NazivReporta.StylePriority.UseFont = False
        Me.NazivReporta.StylePriority.UseTextAlignment = False
        Me.NazivReporta.Text = "STANJE ZALIHA"
        Me.NazivReporta.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleCenter
        '
        'mMT
        '
        Me.mMT.Dpi = 100.0!
        Me.mMT.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.mMT.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 86.0!)
        Me.mMT.Name = "mMT"
        Me.mMT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mMT.SizeF = New System.Drawing.SizeF(90.0!, 18.0!)
        Me.mMT.StylePriority.UseFont = False
        Me.mMT.StylePriority.UseTextAlignment = False
        Me.mMT.Text = "Mjesto troška:"
        Me.mMT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'MT
        '
        Me.MT.Dpi = 100.0!
        Me.MT.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.MT.LocationFloat = New DevExpress.Utils.PointFloat(100.0!, 86.0!)
        Me.MT.Name = "MT"
        Me.MT.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.MT.SizeF = New System.Drawing.SizeF(400.0!, 18.0!)
        Me.MT.StylePriority.UseFont = False
        Me.MT.StylePriority.UseTextAlignment = False
        Me.MT.Text = "MT"
        Me.MT.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'mDatum
        '
        Me.mDatum.Dpi = 100.0!
        Me.mDatum.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.mDatum.LocationFloat = New DevExpress.Utils.PointFloat(520.0!, 86.0!)
        Me.mDatum.Name = "mDatum"
        Me.mDatum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.mDatum.SizeF = New System.Drawing.SizeF(60.0!, 18.0!)
        Me.mDatum.StylePriority.UseFont = False
        Me.mDatum.StylePriority.UseTextAlignment = False
        Me.mDatum.Text = "Datum:"
        Me.mDatum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'datum
        '
        Me.datum.Dpi = 100.0!
        Me.datum.Font = New System.Drawing.Font("Arial Narrow", 8.25!)
        Me.datum.LocationFloat = New DevExpress.Utils.PointFloat(580.0!, 86.0!)
        Me.datum.Name = "datum"
        Me.datum.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.datum.SizeF = New System.Drawing.SizeF(190.0!, 18.0!)
        Me.datum.StylePriority.UseFont = False
        Me.datum.StylePriority.UseTextAlignment = False
        Me.datum.Text = "datum"
        Me.datum.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrLine2
        '
        Me.XrLine2.Dpi = 100.0!
        Me.XrLine2.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 108.0!)
        Me.XrLine2.Name = "XrLine2"
        Me.XrLine2.SizeF = New System.Drawing.SizeF(760.0!, 2.083333!)
        '
        'PageHeader
        '
        Me.PageHeader.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.lbl_Odjel, Me.lbl_naziv_artikla, Me.lbl_zaliha, Me.XrLine1})
        Me.PageHeader.Dpi = 100.0!
        Me.PageHeader.HeightF = 22.0!
        Me.PageHeader.Name = "PageHeader"
        Me.PageHeader.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageHeader.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'lbl_Odjel
        '
        Me.lbl_Odjel.Dpi = 100.0!
        Me.lbl_Odjel.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_Odjel.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 0.0!)
        Me.lbl_Odjel.Name = "lbl_Odjel"
        Me.lbl_Odjel.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_Odjel.SizeF = New System.Drawing.SizeF(200.0!, 18.0!)
        Me.lbl_Odjel.StylePriority.UseFont = False
        Me.lbl_Odjel.StylePriority.UseTextAlignment = False
        Me.lbl_Odjel.Text = "Odjel"
        Me.lbl_Odjel.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lbl_naziv_artikla
        '
        Me.lbl_naziv_artikla.Dpi = 100.0!
        Me.lbl_naziv_artikla.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_naziv_artikla.LocationFloat = New DevExpress.Utils.PointFloat(210.0!, 0.0!)
        Me.lbl_naziv_artikla.Name = "lbl_naziv_artikla"
        Me.lbl_naziv_artikla.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_naziv_artikla.SizeF = New System.Drawing.SizeF(420.0!, 18.0!)
        Me.lbl_naziv_artikla.StylePriority.UseFont = False
        Me.lbl_naziv_artikla.StylePriority.UseTextAlignment = False
        Me.lbl_naziv_artikla.Text = "Naziv artikla"
        Me.lbl_naziv_artikla.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'lbl_zaliha
        '
        Me.lbl_zaliha.Dpi = 100.0!
        Me.lbl_zaliha.Font = New System.Drawing.Font("Arial Narrow", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(238, Byte))
        Me.lbl_zaliha.LocationFloat = New DevExpress.Utils.PointFloat(630.0!, 0.0!)
        Me.lbl_zaliha.Name = "lbl_zaliha"
        Me.lbl_zaliha.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.lbl_zaliha.SizeF = New System.Drawing.SizeF(140.0!, 18.0!)
        Me.lbl_zaliha.StylePriority.UseFont = False
        Me.lbl_zaliha.StylePriority.UseTextAlignment = False
        Me.lbl_zaliha.Text = "Zaliha"
        Me.lbl_zaliha.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'XrLine1
        '
        Me.XrLine1.Dpi = 100.0!
        Me.XrLine1.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 19.0!)
        Me.XrLine1.Name = "XrLine1"
        Me.XrLine1.SizeF = New System.Drawing.SizeF(760.0!, 2.083333!)
        '
        'PageFooter
        '
        Me.PageFooter.Controls.AddRange(New DevExpress.XtraReports.UI.XRControl() {Me.rptInfo, Me.XrPageInfo1})
        Me.PageFooter.Dpi = 100.0!
        Me.PageFooter.HeightF = 22.0!
        Me.PageFooter.Name = "PageFooter"
        Me.PageFooter.Padding = New DevExpress.XtraPrinting.PaddingInfo(0, 0, 0, 0, 100.0!)
        Me.PageFooter.TextAlignment = DevExpress.XtraPrinting.TextAlignment.TopLeft
        '
        'rptInfo
        '
        Me.rptInfo.Dpi = 100.0!
        Me.rptInfo.Font = New System.Drawing.Font("Arial Narrow", 6.0!)
        Me.rptInfo.LocationFloat = New DevExpress.Utils.PointFloat(10.0!, 6.0!)
        Me.rptInfo.Name = "rptInfo"
        Me.rptInfo.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.rptInfo.SizeF = New System.Drawing.SizeF(680.0!, 13.0!)
        Me.rptInfo.StylePriority.UseFont = False
        Me.rptInfo.StylePriority.UseTextAlignment = False
        Me.rptInfo.Text = "rptInfo"
        Me.rptInfo.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleLeft
        '
        'XrPageInfo1
        '
        Me.XrPageInfo1.Dpi = 100.0!
        Me.XrPageInfo1.Font = New System.Drawing.Font("Arial Narrow", 6.0!)
        Me.XrPageInfo1.LocationFloat = New DevExpress.Utils.PointFloat(700.0!, 6.0!)
        Me.XrPageInfo1.Name = "XrPageInfo1"
        Me.XrPageInfo1.Padding = New DevExpress.XtraPrinting.PaddingInfo(2, 2, 0, 0, 100.0!)
        Me.XrPageInfo1.SizeF = New System.Drawing.SizeF(70.0!, 13.0!)
        Me.XrPageInfo1.StylePriority.UseFont = False
        Me.XrPageInfo1.StylePriority.UseTextAlignment = False
        Me.XrPageInfo1.TextAlignment = DevExpress.XtraPrinting.TextAlignment.MiddleRight
        '
        'xrpt_stanje_zaliha_bez_nc
        '
        Me.Bands.AddRange(New DevExpress.XtraReports.UI.Band() {Me.Detail, Me.TopMargin, Me.BottomMargin, Me.ReportHeader, Me.PageHeader, Me.PageFooter})
        Me.Margins = New System.Drawing.Printing.Margins(20, 20, 20, 20)
        Me.ScriptLanguage = DevExpress.XtraReports.ScriptLanguage.VisualBasic
        Me.Version = "16.2"
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents Detail As DevExpress.XtraReports.UI.DetailBand
    Friend WithEvents XrLabel1 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel2 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLabel3 As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents TopMargin As DevExpress.XtraReports.UI.TopMarginBand
    Friend WithEvents BottomMargin As DevExpress.XtraReports.UI.BottomMarginBand
    Friend WithEvents ReportHeader As DevExpress.XtraReports.UI.ReportHeaderBand
    Friend WithEvents NazivKorisnika As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents AdresaKorisnika As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents mOIB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents OIB As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents NazivReporta As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents mMT As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents MT As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents mDatum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents datum As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine2 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents PageHeader As DevExpress.XtraReports.UI.PageHeaderBand
    Friend WithEvents lbl_Odjel As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_naziv_artikla As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents lbl_zaliha As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrLine1 As DevExpress.XtraReports.UI.XRLine
    Friend WithEvents PageFooter As DevExpress.XtraReports.UI.PageFooterBand
    Friend WithEvents rptInfo As DevExpress.XtraReports.UI.XRLabel
    Friend WithEvents XrPageInfo1 As DevExpress.XtraReports.UI.XRPageInfo
End Class
