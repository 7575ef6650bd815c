// Stand-in for DevExpress.XtraEditors.Repository (DevExpress.XtraEditors.v18.1): the editor settings
// a grid column can carry. Designers wrap their set-up in BeginInit/EndInit, as for the real items.
namespace DevExpress.XtraEditors.Repository
{
    public class RepositoryItem : System.ComponentModel.Component, System.ComponentModel.ISupportInitialize
    {
        public void BeginInit() { }
        public void EndInit() { }
        public string Name { get; set; }
        public bool ReadOnly { get; set; }
        public object Tag { get; set; }
    }
}
