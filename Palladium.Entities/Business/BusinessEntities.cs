/*
 * Describes a saved import layout: a layout name, an integer file type and a collection of
 * mappings. Each mapping pairs a source field with a destination field, by name and by numeric id.
 * Every property raises PropertyChanged through BaseEntity.Set. The mapping collection is an
 * ObservableCollection, so adding or removing a mapping raises CollectionChanged without replacing
 * the property.
 */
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
        public string LayoutName { get => _layoutName; set => Set(ref _layoutName, value); }
        /// <summary>
        /// Null until assigned. Replacing the collection raises PropertyChanged for
        /// ImportLayoutMappings, while an edit inside one mapping raises events only on that
        /// mapping. Clone shares this collection with the copy.
        /// </summary>
        private ObservableCollection<ImportLayoutMapping> _importLayoutMappings;
        public ObservableCollection<ImportLayoutMapping> ImportLayoutMappings { get => _importLayoutMappings; set => Set(ref _importLayoutMappings, value); }
        /// <summary>
        /// A plain int with no range check, so any value is stored; it reads 0 until set.
        /// </summary>
        private int _importFileType;
        public int ImportFileType { get => _importFileType; set => Set(ref _importFileType, value); }
    }

    public partial class ImportLayoutMapping : BaseEntity
    {
        /// <summary>
        /// Each side has a name and an id as separate properties that are not kept in step. For
        /// example, changing SourceField leaves SourceFieldId as it was.
        /// </summary>
        private string _destField;
        public string DestField { get => _destField; set => Set(ref _destField, value); }
        private string _sourceField;
        public string SourceField { get => _sourceField; set => Set(ref _sourceField, value); }
        private int _sourceFieldId;
        public int SourceFieldId { get => _sourceFieldId; set => Set(ref _sourceFieldId, value); }
        private int _destFieldId;
        public int DestFieldId { get => _destFieldId; set => Set(ref _destFieldId, value); }
    }
}
