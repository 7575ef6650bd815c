// Stand-in assembly DevExpress.Data.v18.1: lets the stand-in grids share the criteria helpers.
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("DevExpress.XtraGrid.v18.1")]
[assembly: System.Runtime.CompilerServices.InternalsVisibleTo("DevExpress.Xpf.Grid.v18.1")]
