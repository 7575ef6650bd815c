namespace Palladium.Entities
{
    /// <summary>One user's row for a BI cube (tblUsersCubes): whether the cube is available to that user.</summary>
    public partial class UserCube : BaseEntity
    {
        private string _userName;
        public string UserName { get => _userName; set => Set(ref _userName, value); }
        private string _cubeName;
        public string CubeName { get => _cubeName; set => Set(ref _cubeName, value); }
        private bool _isActive;
        public bool IsActive { get => _isActive; set => Set(ref _isActive, value); }
    }
}
