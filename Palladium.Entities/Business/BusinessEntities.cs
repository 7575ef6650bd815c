using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Palladium.Entities;
using Palladium.Entities.AccountsPayable;
using Palladium.Entities.AccountsReceivable;
using Palladium.Entities.AutoComplete;
using Palladium.Entities.Business;
using Palladium.Entities.Commands;
using Palladium.Entities.CommonAccessTools;
using Palladium.Entities.CommonEntity;
using Palladium.Entities.CommonEntity.GAAP;
using Palladium.Entities.ControlPanel;
using Palladium.Entities.DataFields;
using Palladium.Entities.File;
using Palladium.Entities.HelperEntities;
using Palladium.Entities.Inventory;
using Palladium.Entities.LogIn;
using Palladium.Entities.PartialEntities;
using Palladium.Entities.PointOfSale;
using Palladium.Entities.Project;
using Palladium.Entities.Sales;
using Palladium.Entities.VisualAid;
using Palladium.Entities.Workshop;
using Palladium.Entities.Yodlee;
using Palladium.Entities.YodleeEntities;

namespace Palladium.Entities.Business
{
    public partial class ImportLayoutEntity : BaseEntity
    {
        private string _layoutName;
        public string LayoutName { get { return _layoutName; } set { _layoutName = value; OnPropertyChanged(nameof(LayoutName)); } }
        private ObservableCollection<ImportLayoutMapping> _importLayoutMappings;
        public ObservableCollection<ImportLayoutMapping> ImportLayoutMappings { get { return _importLayoutMappings; } set { _importLayoutMappings = value; OnPropertyChanged(nameof(ImportLayoutMappings)); } }
        private int _importFileType;
        public int ImportFileType { get { return _importFileType; } set { _importFileType = value; OnPropertyChanged(nameof(ImportFileType)); } }
    }

    public partial class ImportLayoutMapping : BaseEntity
    {
        private string _destField;
        public string DestField { get { return _destField; } set { _destField = value; OnPropertyChanged(nameof(DestField)); } }
        private string _sourceField;
        public string SourceField { get { return _sourceField; } set { _sourceField = value; OnPropertyChanged(nameof(SourceField)); } }
        private int _sourceFieldId;
        public int SourceFieldId { get { return _sourceFieldId; } set { _sourceFieldId = value; OnPropertyChanged(nameof(SourceFieldId)); } }
        private int _destFieldId;
        public int DestFieldId { get { return _destFieldId; } set { _destFieldId = value; OnPropertyChanged(nameof(DestFieldId)); } }
    }
}
