/*
 * Four COM-visible order states, 1 to 4. osXMLDelayedOrder is the only member that carries a
 * prefix.
 */
using System;
using System.Runtime.InteropServices;

namespace BRASARA
{
    /// <summary>
    /// Enum EOrderStatus
    /// </summary>
    [Guid("10977CD1-093A-49AB-A0EE-45DE40C35325")]
    public enum EOrderStatus
    {
        OpenOrder = 1,
        SettledOrder = 2,
        VoidedOrder = 3,
        osXMLDelayedOrder = 4,
    }
}
