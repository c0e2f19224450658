/*
 * Two COM-visible notification states, 1 and 2. A value of 0 is not a defined state.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum ENotificationStatus
    /// </summary>
    [Guid("A8D1BC21-0A01-48B2-BE9B-36A82CFFF34C")]
    public enum ENotificationStatus
    {
        NotNotified = 1,
        PrepNotified = 2,
    }
}
