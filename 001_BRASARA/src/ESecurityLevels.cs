/*
 * Six COM-visible access levels, 0 to 5, with higher values for more access. It is the only enum
 * here that starts at 0, so an unset value reads as NoAccess.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum ESecurityLevels
    /// </summary>
    [Guid("67C41812-9879-4D4E-992D-9F953C4149B2")]
    public enum ESecurityLevels
    {
        NoAccess = 0,
        MinimalAccess = 1,
        BelowAverageAccess = 2,
        AverageAccess = 3,
        AboveAverageAccess = 4,
        HighestAccess = 5,
    }
}
