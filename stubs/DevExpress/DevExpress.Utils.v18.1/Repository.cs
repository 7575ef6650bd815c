// Stand-in for DevExpress.XtraEditors.Repository (DevExpress.XtraEditors.v18.1): the editor settings
// a grid column can carry.
namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItem : System.ComponentModel.Component
    {
        public string Name { get; set; }
        public bool ReadOnly { get; set; }
        public object Tag { get; set; }
    }
}
