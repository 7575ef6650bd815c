// InvalidUserOperationException, SMSGatewayException, NoDataFoundException, MailMailServerException and
// MailOutlookException stand in both Palladium.Common.Helpers and NorreLio.Palladium.Common.Settings
// (the Helpers ones derive from the Settings ones); files that import both namespaces mean the Helpers ones.
global using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
global using SMSGatewayException = Palladium.Common.Helpers.SMSGatewayException;
global using NoDataFoundException = Palladium.Common.Helpers.NoDataFoundException;
global using MailMailServerException = Palladium.Common.Helpers.MailMailServerException;
global using MailOutlookException = Palladium.Common.Helpers.MailOutlookException;
