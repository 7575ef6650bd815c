using System.ComponentModel;

namespace Palladium.Common.Shared
{
    public enum HorzAlignment
    {
        Near = 0,
        Far = 1,
    }

}
