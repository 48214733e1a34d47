namespace Elledex.Core
{
    public static partial class APIOI
    {
        public partial class PermissionSharepoint
        {
            /// <summary>The contact the share is for (011's SharepointPermissonForm picks it).</summary>
            public string OIContactID { get; set; }
            /// <summary>The master-data user the share is for.</summary>
            public string MDBUserName { get; set; }
        }
    }
}
