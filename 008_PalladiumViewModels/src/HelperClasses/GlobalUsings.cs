// InvalidUserOperationException, SMSGatewayException, NoDataFoundException, MailMailServerException,
// MailOutlookException, ImportArgumentException, InventoryNotFoundException, CentersAllocationException and DateOutOfRangeException stand in both Palladium.Common.Helpers and
// NorreLio.Palladium.Common.Settings (the Helpers ones derive from the Settings ones); files that import
// both namespaces mean the Helpers ones.
global using InvalidUserOperationException = Palladium.Common.Helpers.InvalidUserOperationException;
global using SMSGatewayException = Palladium.Common.Helpers.SMSGatewayException;
global using NoDataFoundException = Palladium.Common.Helpers.NoDataFoundException;
global using MailMailServerException = Palladium.Common.Helpers.MailMailServerException;
global using MailOutlookException = Palladium.Common.Helpers.MailOutlookException;
global using ImportArgumentException = Palladium.Common.Helpers.ImportArgumentException;
global using InventoryNotFoundException = Palladium.Common.Helpers.InventoryNotFoundException;
global using CentersAllocationException = Palladium.Common.Helpers.CentersAllocationException;
global using DateOutOfRangeException = Palladium.Common.Helpers.DateOutOfRangeException;
// Files that import Palladium.Common name the settings library's modules as Settings.mSysVariables and the
// like: that is the namespace declared as NorreLio.Palladium.Common.Settings.
global using Settings = NorreLio.Palladium.Common.Settings;
