/*
 * Three COM-visible platform codes, 1 to 3. The default value 0 matches none of them.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EDCPlatformEnum
    /// </summary>
    [Guid("17125277-47E3-43D4-9383-80538950F113")]
    public enum EDCPlatformEnum
    {
        pRetail = 1,
        pRestaurant = 2,
        pMOTO = 3,
    }
}
