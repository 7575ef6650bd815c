Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class arEnt_ProdLabel
    Inherits GrapeCity.ActiveReports.SectionReport

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    'NOTE: The following procedure is required by the ActiveReports Designer
    'It can be modified using the ActiveReports Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(arEnt_ProdLabel))
        Me.PageHeader1 = New GrapeCity.ActiveReports.SectionReportModel.PageHeader()
        Me.TextBox2 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.CoName1 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox3 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox6 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox7 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox8 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox9 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox10 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox11 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Detail1 = New GrapeCity.ActiveReports.SectionReportModel.Detail()
        Me.TextBox4 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox5 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox12 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.TextBox13 = New GrapeCity.ActiveReports.SectionReportModel.TextBox()
        Me.Picture1 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Picture2 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Picture3 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.Picture4 = New GrapeCity.ActiveReports.SectionReportModel.Picture()
        Me.PageFooter1 = New GrapeCity.ActiveReports.SectionReportModel.PageFooter()
        Me.CoName = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoAddress2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCity = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoProvince = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoPhone1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoFax = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoEmail = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoCK = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CoVAT = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVDocNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.PONumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.ReqDate = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DeliveryNoteNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField1 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField2 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField3 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField4 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField5 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField6 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField7 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField8 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField9 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField10 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField11 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.GRVField12 = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.BarCode = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.CityProvincePostal = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strPartNumber = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strDesc = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.strCategory = New GrapeCity.ActiveReports.SectionReportModel.Parameter()
        Me.DsProdLabels1 = New Global.NorreLio.PalladiumEnterprise.dsProdLabels()
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DsProdLabels1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox2, Me.TextBox1, Me.CoName1, Me.TextBox3, Me.TextBox6, Me.TextBox7, Me.TextBox8, Me.TextBox9, Me.TextBox10, Me.TextBox11})
        Me.PageHeader1.Height = 1.219!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'TextBox2
        '
        Me.TextBox2.DataField = "param:CoAddress2"
        Me.TextBox2.Height = 0.2!
        Me.TextBox2.Left = 0.183!
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Text = "Address2"
        Me.TextBox2.Top = 0.419!
        Me.TextBox2.Width = 6.031!
        '
        'TextBox1
        '
        Me.TextBox1.DataField = "param:CoAddress1"
        Me.TextBox1.Height = 0.2!
        Me.TextBox1.Left = 0.183!
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Text = "Address1"
        Me.TextBox1.Top = 0.219!
        Me.TextBox1.Width = 6.031!
        '
        'CoName1
        '
        Me.CoName1.CanGrow = False
        Me.CoName1.DataField = "=param:CoName"
        Me.CoName1.Height = 0.21875!
        Me.CoName1.Left = 0.183!
        Me.CoName1.Name = "CoName1"
        Me.CoName1.Style = "background-color: White; color: Black; font-size: 14pt; font-weight: bold; text" &
    "-align: left"
        Me.CoName1.Text = "CompanyName"
        Me.CoName1.Top = 0.0!
        Me.CoName1.Width = 6.03125!
        '
        'TextBox3
        '
        Me.TextBox3.CanShrink = True
        Me.TextBox3.DataField = "param:CityProvincePostal"
        Me.TextBox3.Height = 0.2!
        Me.TextBox3.Left = 0.183!
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Text = "CityProvincePostal"
        Me.TextBox3.Top = 0.619!
        Me.TextBox3.Width = 4.396!
        '
        'TextBox6
        '
        Me.TextBox6.CanShrink = True
        Me.TextBox6.Height = 0.2!
        Me.TextBox6.Left = 0.183!
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Style = "font-weight: bold"
        Me.TextBox6.Text = "Ph"
        Me.TextBox6.Top = 0.8190001!
        Me.TextBox6.Width = 0.239!
        '
        'TextBox7
        '
        Me.TextBox7.CanShrink = True
        Me.TextBox7.DataField = "param:CoPhone1"
        Me.TextBox7.Height = 0.2!
        Me.TextBox7.Left = 0.4220001!
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Text = "PhoneNumber"
        Me.TextBox7.Top = 0.8190001!
        Me.TextBox7.Width = 1.812!
        '
        'TextBox8
        '
        Me.TextBox8.Height = 0.2!
        Me.TextBox8.Left = 2.465!
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Style = "font-weight: bold"
        Me.TextBox8.Text = "Fax"
        Me.TextBox8.Top = 0.8190001!
        Me.TextBox8.Width = 0.3120001!
        '
        'TextBox9
        '
        Me.TextBox9.CanShrink = True
        Me.TextBox9.DataField = "param:CoFax"
        Me.TextBox9.Height = 0.2!
        Me.TextBox9.Left = 2.777!
        Me.TextBox9.Name = "TextBox9"
        Me.TextBox9.Text = "FaxNumber"
        Me.TextBox9.Top = 0.8190001!
        Me.TextBox9.Width = 1.802!
        '
        'TextBox10
        '
        Me.TextBox10.Height = 0.2!
        Me.TextBox10.Left = 0.183!
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Style = "font-weight: bold"
        Me.TextBox10.Text = "Email"
        Me.TextBox10.Top = 1.019!
        Me.TextBox10.Width = 0.405!
        '
        'TextBox11
        '
        Me.TextBox11.CanShrink = True
        Me.TextBox11.DataField = "param:CoEmail"
        Me.TextBox11.Height = 0.2!
        Me.TextBox11.Left = 0.588!
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Text = "EmailVal"
        Me.TextBox11.Top = 1.019!
        Me.TextBox11.Width = 2.853!
        '
        'Detail1
        '
        Me.Detail1.Controls.AddRange(New GrapeCity.ActiveReports.SectionReportModel.ARControl() {Me.TextBox4, Me.TextBox5, Me.TextBox12, Me.TextBox13, Me.Picture1, Me.Picture2, Me.Picture3, Me.Picture4})
        Me.Detail1.Height = 3.78125!
        Me.Detail1.Name = "Detail1"
        '
        'TextBox4
        '
        Me.TextBox4.CanShrink = True
        Me.TextBox4.DataField = "param:GRVDocNumber"
        Me.TextBox4.Height = 0.2!
        Me.TextBox4.Left = 0.183!
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Text = "GRVDocNumber"
        Me.TextBox4.Top = 3.284!
        Me.TextBox4.Width = 4.396!
        '
        'TextBox5
        '
        Me.TextBox5.CanShrink = True
        Me.TextBox5.DataField = "param:strCategory"
        Me.TextBox5.Height = 0.2!
        Me.TextBox5.Left = 0.183!
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Text = "strCategory"
        Me.TextBox5.Top = 3.484!
        Me.TextBox5.Width = 4.396001!
        '
        'TextBox12
        '
        Me.TextBox12.CanShrink = True
        Me.TextBox12.DataField = "param:strDesc"
        Me.TextBox12.Height = 0.2!
        Me.TextBox12.Left = 0.183!
        Me.TextBox12.Name = "TextBox12"
        Me.TextBox12.Text = "strDesc"
        Me.TextBox12.Top = 0.282!
        Me.TextBox12.Width = 4.396001!
        '
        'TextBox13
        '
        Me.TextBox13.CanShrink = True
        Me.TextBox13.DataField = "param:strPartNumber"
        Me.TextBox13.Height = 0.2!
        Me.TextBox13.Left = 0.183!
        Me.TextBox13.Name = "TextBox13"
        Me.TextBox13.Text = "strPartNumber"
        Me.TextBox13.Top = 0.082!
        Me.TextBox13.Width = 4.396001!
        '
        'Picture1
        '
        Me.Picture1.DataField = "QrCode"
        Me.Picture1.Height = 1.0!
        Me.Picture1.ImageData = Nothing
        Me.Picture1.Left = 0.183!
        Me.Picture1.Name = "Picture1"
        Me.Picture1.Top = 0.562!
        Me.Picture1.Width = 1.0!
        '
        'Picture2
        '
        Me.Picture2.DataField = "QrCodeBCBreakdown"
        Me.Picture2.Height = 1.0!
        Me.Picture2.ImageData = Nothing
        Me.Picture2.Left = 1.777!
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Top = 0.562!
        Me.Picture2.Width = 1.0!
        '
        'Picture3
        '
        Me.Picture3.DataField = "QrCode2"
        Me.Picture3.Height = 1.0!
        Me.Picture3.HyperLink = Nothing
        Me.Picture3.ImageData = Nothing
        Me.Picture3.Left = 0.1830002!
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Top = 1.818!
        Me.Picture3.Width = 1.0!
        '
        'Picture4
        '
        Me.Picture4.DataField = "QrCode3"
        Me.Picture4.Height = 1.0!
        Me.Picture4.HyperLink = Nothing
        Me.Picture4.ImageData = Nothing
        Me.Picture4.Left = 1.777!
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Top = 1.818!
        Me.Picture4.Width = 1.0!
        '
        'PageFooter1
        '
        Me.PageFooter1.Name = "PageFooter1"
        '
        'CoName
        '
        Me.CoName.DefaultValue = ""
        Me.CoName.Key = "CoName"
        Me.CoName.Prompt = Nothing
        Me.CoName.PromptUser = False
        Me.CoName.QueryCreated = False
        Me.CoName.Tag = Nothing
        Me.CoName.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress1
        '
        Me.CoAddress1.DefaultValue = ""
        Me.CoAddress1.Key = "CoAddress1"
        Me.CoAddress1.Prompt = Nothing
        Me.CoAddress1.PromptUser = False
        Me.CoAddress1.QueryCreated = False
        Me.CoAddress1.Tag = Nothing
        Me.CoAddress1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoAddress2
        '
        Me.CoAddress2.DefaultValue = ""
        Me.CoAddress2.Key = "CoAddress2"
        Me.CoAddress2.Prompt = Nothing
        Me.CoAddress2.PromptUser = False
        Me.CoAddress2.QueryCreated = False
        Me.CoAddress2.Tag = Nothing
        Me.CoAddress2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCity
        '
        Me.CoCity.DefaultValue = ""
        Me.CoCity.Key = "CoCity"
        Me.CoCity.Prompt = Nothing
        Me.CoCity.PromptUser = False
        Me.CoCity.QueryCreated = False
        Me.CoCity.Tag = Nothing
        Me.CoCity.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoProvince
        '
        Me.CoProvince.DefaultValue = ""
        Me.CoProvince.Key = "CoProvince"
        Me.CoProvince.Prompt = Nothing
        Me.CoProvince.PromptUser = False
        Me.CoProvince.QueryCreated = False
        Me.CoProvince.Tag = Nothing
        Me.CoProvince.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPostal
        '
        Me.CoPostal.DefaultValue = ""
        Me.CoPostal.Key = "CoPostal"
        Me.CoPostal.Prompt = Nothing
        Me.CoPostal.PromptUser = False
        Me.CoPostal.QueryCreated = False
        Me.CoPostal.Tag = Nothing
        Me.CoPostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoPhone1
        '
        Me.CoPhone1.DefaultValue = ""
        Me.CoPhone1.Key = "CoPhone1"
        Me.CoPhone1.Prompt = Nothing
        Me.CoPhone1.PromptUser = False
        Me.CoPhone1.QueryCreated = False
        Me.CoPhone1.Tag = Nothing
        Me.CoPhone1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoFax
        '
        Me.CoFax.DefaultValue = ""
        Me.CoFax.Key = "CoFax"
        Me.CoFax.Prompt = Nothing
        Me.CoFax.PromptUser = False
        Me.CoFax.QueryCreated = False
        Me.CoFax.Tag = Nothing
        Me.CoFax.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoEmail
        '
        Me.CoEmail.DefaultValue = ""
        Me.CoEmail.Key = "CoEmail"
        Me.CoEmail.Prompt = Nothing
        Me.CoEmail.PromptUser = False
        Me.CoEmail.QueryCreated = False
        Me.CoEmail.Tag = Nothing
        Me.CoEmail.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoCK
        '
        Me.CoCK.DefaultValue = ""
        Me.CoCK.Key = "CoCK"
        Me.CoCK.Prompt = Nothing
        Me.CoCK.PromptUser = False
        Me.CoCK.QueryCreated = False
        Me.CoCK.Tag = Nothing
        Me.CoCK.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CoVAT
        '
        Me.CoVAT.DefaultValue = ""
        Me.CoVAT.Key = "CoVAT"
        Me.CoVAT.Prompt = Nothing
        Me.CoVAT.PromptUser = False
        Me.CoVAT.QueryCreated = False
        Me.CoVAT.Tag = Nothing
        Me.CoVAT.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVDocNumber
        '
        Me.GRVDocNumber.DefaultValue = ""
        Me.GRVDocNumber.Key = "GRVDocNumber"
        Me.GRVDocNumber.Prompt = Nothing
        Me.GRVDocNumber.PromptUser = False
        Me.GRVDocNumber.QueryCreated = False
        Me.GRVDocNumber.Tag = Nothing
        Me.GRVDocNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'PONumber
        '
        Me.PONumber.DefaultValue = ""
        Me.PONumber.Key = "PONumber"
        Me.PONumber.Prompt = Nothing
        Me.PONumber.PromptUser = False
        Me.PONumber.QueryCreated = False
        Me.PONumber.Tag = Nothing
        Me.PONumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVDate
        '
        Me.GRVDate.DefaultValue = ""
        Me.GRVDate.Key = "GRVDate"
        Me.GRVDate.Prompt = Nothing
        Me.GRVDate.PromptUser = False
        Me.GRVDate.QueryCreated = False
        Me.GRVDate.Tag = Nothing
        Me.GRVDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'ReqDate
        '
        Me.ReqDate.DefaultValue = ""
        Me.ReqDate.Key = "ReqDate"
        Me.ReqDate.Prompt = Nothing
        Me.ReqDate.PromptUser = False
        Me.ReqDate.QueryCreated = False
        Me.ReqDate.Tag = Nothing
        Me.ReqDate.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DeliveryNoteNumber
        '
        Me.DeliveryNoteNumber.DefaultValue = ""
        Me.DeliveryNoteNumber.Key = "DeliveryNoteNumber"
        Me.DeliveryNoteNumber.Prompt = Nothing
        Me.DeliveryNoteNumber.PromptUser = False
        Me.DeliveryNoteNumber.QueryCreated = False
        Me.DeliveryNoteNumber.Tag = Nothing
        Me.DeliveryNoteNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField1
        '
        Me.GRVField1.DefaultValue = ""
        Me.GRVField1.Key = "GRVField1"
        Me.GRVField1.Prompt = Nothing
        Me.GRVField1.PromptUser = False
        Me.GRVField1.QueryCreated = False
        Me.GRVField1.Tag = Nothing
        Me.GRVField1.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField2
        '
        Me.GRVField2.DefaultValue = ""
        Me.GRVField2.Key = "GRVField2"
        Me.GRVField2.Prompt = Nothing
        Me.GRVField2.PromptUser = False
        Me.GRVField2.QueryCreated = False
        Me.GRVField2.Tag = Nothing
        Me.GRVField2.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField3
        '
        Me.GRVField3.DefaultValue = ""
        Me.GRVField3.Key = "GRVField3"
        Me.GRVField3.Prompt = Nothing
        Me.GRVField3.PromptUser = False
        Me.GRVField3.QueryCreated = False
        Me.GRVField3.Tag = Nothing
        Me.GRVField3.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField4
        '
        Me.GRVField4.DefaultValue = ""
        Me.GRVField4.Key = "GRVField4"
        Me.GRVField4.Prompt = Nothing
        Me.GRVField4.PromptUser = False
        Me.GRVField4.QueryCreated = False
        Me.GRVField4.Tag = Nothing
        Me.GRVField4.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField5
        '
        Me.GRVField5.DefaultValue = ""
        Me.GRVField5.Key = "GRVField5"
        Me.GRVField5.Prompt = Nothing
        Me.GRVField5.PromptUser = False
        Me.GRVField5.QueryCreated = False
        Me.GRVField5.Tag = Nothing
        Me.GRVField5.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField6
        '
        Me.GRVField6.DefaultValue = ""
        Me.GRVField6.Key = "GRVField6"
        Me.GRVField6.Prompt = Nothing
        Me.GRVField6.PromptUser = False
        Me.GRVField6.QueryCreated = False
        Me.GRVField6.Tag = Nothing
        Me.GRVField6.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField7
        '
        Me.GRVField7.DefaultValue = ""
        Me.GRVField7.Key = "GRVField7"
        Me.GRVField7.Prompt = Nothing
        Me.GRVField7.PromptUser = False
        Me.GRVField7.QueryCreated = False
        Me.GRVField7.Tag = Nothing
        Me.GRVField7.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField8
        '
        Me.GRVField8.DefaultValue = ""
        Me.GRVField8.Key = "GRVField8"
        Me.GRVField8.Prompt = Nothing
        Me.GRVField8.PromptUser = False
        Me.GRVField8.QueryCreated = False
        Me.GRVField8.Tag = Nothing
        Me.GRVField8.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField9
        '
        Me.GRVField9.DefaultValue = ""
        Me.GRVField9.Key = "GRVField9"
        Me.GRVField9.Prompt = Nothing
        Me.GRVField9.PromptUser = False
        Me.GRVField9.QueryCreated = False
        Me.GRVField9.Tag = Nothing
        Me.GRVField9.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField10
        '
        Me.GRVField10.DefaultValue = ""
        Me.GRVField10.Key = "GRVField10"
        Me.GRVField10.Prompt = Nothing
        Me.GRVField10.PromptUser = False
        Me.GRVField10.QueryCreated = False
        Me.GRVField10.Tag = Nothing
        Me.GRVField10.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField11
        '
        Me.GRVField11.DefaultValue = ""
        Me.GRVField11.Key = "GRVField11"
        Me.GRVField11.Prompt = Nothing
        Me.GRVField11.PromptUser = False
        Me.GRVField11.QueryCreated = False
        Me.GRVField11.Tag = Nothing
        Me.GRVField11.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'GRVField12
        '
        Me.GRVField12.DefaultValue = ""
        Me.GRVField12.Key = "GRVField12"
        Me.GRVField12.Prompt = Nothing
        Me.GRVField12.PromptUser = False
        Me.GRVField12.QueryCreated = False
        Me.GRVField12.Tag = Nothing
        Me.GRVField12.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'BarCode
        '
        Me.BarCode.DefaultValue = ""
        Me.BarCode.Key = "BarCode"
        Me.BarCode.Prompt = Nothing
        Me.BarCode.PromptUser = False
        Me.BarCode.QueryCreated = False
        Me.BarCode.Tag = Nothing
        Me.BarCode.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'CityProvincePostal
        '
        Me.CityProvincePostal.DefaultValue = ""
        Me.CityProvincePostal.Key = "CityProvincePostal"
        Me.CityProvincePostal.Prompt = Nothing
        Me.CityProvincePostal.PromptUser = False
        Me.CityProvincePostal.QueryCreated = False
        Me.CityProvincePostal.Tag = Nothing
        Me.CityProvincePostal.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strPartNumber
        '
        Me.strPartNumber.DefaultValue = ""
        Me.strPartNumber.Key = "strPartNumber"
        Me.strPartNumber.Prompt = Nothing
        Me.strPartNumber.PromptUser = False
        Me.strPartNumber.QueryCreated = False
        Me.strPartNumber.Tag = Nothing
        Me.strPartNumber.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strDesc
        '
        Me.strDesc.DefaultValue = ""
        Me.strDesc.Key = "strDesc"
        Me.strDesc.Prompt = Nothing
        Me.strDesc.PromptUser = False
        Me.strDesc.QueryCreated = False
        Me.strDesc.Tag = Nothing
        Me.strDesc.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'strCategory
        '
        Me.strCategory.DefaultValue = ""
        Me.strCategory.Key = "strCategory"
        Me.strCategory.Prompt = Nothing
        Me.strCategory.PromptUser = False
        Me.strCategory.QueryCreated = False
        Me.strCategory.Tag = Nothing
        Me.strCategory.Type = GrapeCity.ActiveReports.SectionReportModel.Parameter.DataType.String
        '
        'DsProdLabels1
        '
        Me.DsProdLabels1.DataSetName = "dsProdLabels"
        Me.DsProdLabels1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'arEnt_ProdLabel
        '
        Me.MasterReport = False
        Me.DataMember = "tblOrderDocPGDTSerial"
        Me.DataSource = Me.DsProdLabels1
        Me.PageSettings.PaperHeight = 11.0!
        Me.PageSettings.PaperWidth = 8.5!
        Me.Parameters.AddRange(New GrapeCity.ActiveReports.SectionReportModel.Parameter() {Me.CoName, Me.CoAddress1, Me.CoAddress2, Me.CoCity, Me.CoProvince, Me.CoPostal, Me.CoPhone1, Me.CoFax, Me.CoEmail, Me.CoCK, Me.CoVAT, Me.GRVDocNumber, Me.PONumber, Me.GRVDate, Me.ReqDate, Me.DeliveryNoteNumber, Me.GRVField1, Me.GRVField2, Me.GRVField3, Me.GRVField4, Me.GRVField5, Me.GRVField6, Me.GRVField7, Me.GRVField8, Me.GRVField9, Me.GRVField10, Me.GRVField11, Me.GRVField12, Me.BarCode, Me.CityProvincePostal, Me.strPartNumber, Me.strDesc, Me.strCategory})
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.PageFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-si" &
                    "ze: 10pt; color: Black; ddo-char-set: 204", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"))
        CType(Me.TextBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CoName1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TextBox13, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DsProdLabels1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Private WithEvents PageHeader1 As GrapeCity.ActiveReports.SectionReportModel.PageHeader
    Private WithEvents Detail1 As GrapeCity.ActiveReports.SectionReportModel.Detail
    Private WithEvents PageFooter1 As GrapeCity.ActiveReports.SectionReportModel.PageFooter
    Private WithEvents CoName1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CoName As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoAddress2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCity As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoProvince As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoPhone1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoFax As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoEmail As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoCK As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents CoVAT As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVDocNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents PONumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents ReqDate As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents DeliveryNoteNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField1 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField2 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField3 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField4 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField5 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField6 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField7 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField8 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField9 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField10 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField11 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents GRVField12 As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents BarCode As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox1 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox2 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox3 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox6 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox7 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox8 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox9 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox10 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox11 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents CityProvincePostal As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox4 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents strPartNumber As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strDesc As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Friend WithEvents strCategory As GrapeCity.ActiveReports.SectionReportModel.Parameter
    Private WithEvents TextBox5 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox12 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Private WithEvents TextBox13 As GrapeCity.ActiveReports.SectionReportModel.TextBox
    Friend WithEvents DsProdLabels1 As NorreLio.PalladiumEnterprise.dsProdLabels
    Private WithEvents Picture1 As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents Picture2 As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents Picture3 As GrapeCity.ActiveReports.SectionReportModel.Picture
    Private WithEvents Picture4 As GrapeCity.ActiveReports.SectionReportModel.Picture
End Class
End Namespace
