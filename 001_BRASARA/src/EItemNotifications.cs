/*
 * Eight COM-visible notification codes, with None at 1, not 0. Bar at 5 sits between Kitchen3 and
 * Kitchen4, so Kitchen1 is 2 but Kitchen4 is 6.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EItemNotifications
    /// </summary>
    [Guid("13B6B0C7-016E-468B-929F-B393129AC814")]
    public enum EItemNotifications
    {
        None = 1,
        Kitchen1 = 2,
        Kitchen2 = 3,
        Kitchen3 = 4,
        Bar = 5,
        Kitchen4 = 6,
        Kitchen5 = 7,
        Kitchen6 = 8,
    }
}
